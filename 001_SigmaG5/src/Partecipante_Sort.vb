''' <summary>
''' Classe usata per l'ordinamento dei partecipanti
''' </summary>
''' <remarks></remarks>
Public Class Partecipante_Sort
    Implements IComparer(Of Partecipante_gara)

    ''' <summary>
    ''' posizione and prestazione are aliases for 0 and 5. Cartella and SortOrder reuse these same
    ''' integers, so a value from any of the three enums can be passed to the constructor.
    ''' </summary>
    Public Enum enuSortOrder
        Partenza = 0
        Classifica = 1
        Descrizione = 2
        IdentificativoGara = 3
        Classificaf = 4
        MigliorePrestazioneASC = 5
        MigliorePrestazioneDIsc = 6
        ClassificaIstantaneaCorsa = 7
        posizione = Partenza
        prestazione = MigliorePrestazioneASC
    End Enum
    Public Enum Cartella
        Presentazione = enuSortOrder.Partenza
        Risultato = enuSortOrder.MigliorePrestazioneASC
        RisultatoDesc = enuSortOrder.MigliorePrestazioneDIsc
        Classifica = enuSortOrder.Classifica
        Classifica11 = enuSortOrder.ClassificaIstantaneaCorsa
        ClassificaE = enuSortOrder.Classificaf
    End Enum
    Public Enum SortOrder
        PrestazioneEReazioneUmilianti = enuSortOrder.Classificaf
    End Enum

    ''' <summary>
    ''' Width to which text keys are left-padded with spaces, so numeric strings compare by length
    ''' first. For example, "9" becomes "         9" and sorts before "        10". Values longer
    ''' than 10 characters are left as they are.
    ''' </summary>
    Private Const PadChars As Integer = 10
    Private _TipoGara As String
    Private _lngCompType As Integer

    ''' <summary>
    ''' Iniitalize Sort
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal xlngCompType As Integer)
        _lngCompType = xlngCompType
    End Sub
    Public Function Compare(ByVal x As Partecipante_gara, ByVal y As Partecipante_gara) As Integer Implements IComparer(Of Partecipante_gara).Compare
        'Turno 
        Select Case _lngCompType
            Case enuSortOrder.MigliorePrestazioneDIsc
                ' The arguments are swapped to give descending order.
                Return String.Compare(y.Prestazione.prestazione.PadLeft(PadChars), x.Prestazione.prestazione.PadLeft(PadChars))
            Case enuSortOrder.MigliorePrestazioneASC
                Return String.Compare(x.Prestazione.prestazione.PadLeft(PadChars), y.Prestazione.prestazione.PadLeft(PadChars))
            Case enuSortOrder.Classificaf
                Return String.Compare(x.Classificaf.PadLeft(PadChars), y.Classificaf.PadLeft(PadChars))
            Case enuSortOrder.Classifica
                Return String.Compare(x.Classifica.PadLeft(PadChars), y.Classifica.PadLeft(PadChars))
            Case enuSortOrder.Descrizione
                ' Descrizione is the only key compared without padding.
                Return String.Compare(x.Descrizione, y.Descrizione)
            Case enuSortOrder.IdentificativoGara
                Return String.Compare(x.identificativoGara.PadLeft(PadChars), y.identificativoGara.PadLeft(PadChars))
            Case enuSortOrder.Partenza
                Return String.Compare(x.PosizioneTurno.PadLeft(PadChars), y.PosizioneTurno.PadLeft(PadChars))
            Case enuSortOrder.ClassificaIstantaneaCorsa
                ' Val turns the classification type into a number, so "10" follows "2". Text that
                ' does not start with a number yields 0.
                If Val(x.TipoCL) < Val(y.TipoCL) Then
                    Return -1
                ElseIf Val(x.TipoCL) > Val(y.TipoCL) Then
                    Return 1
                Else
                    'Se tipiclassifica sono uguali, controlla la prestazione
                    If x.Prestazione.prestazione.PadLeft(PadChars) < y.Prestazione.prestazione.PadLeft(PadChars) Then
                        Return -1
                    ElseIf x.Prestazione.prestazione.PadLeft(PadChars) > y.Prestazione.prestazione.PadLeft(PadChars) Then
                        Return 1
                    Else
                        Return (String.Compare(x.Piazzamento, y.Piazzamento))

                    End If
                End If
            ' Unknown values order by start position, the same as Partenza.
            Case Else
                Return String.Compare(x.PosizioneTurno.PadLeft(PadChars), y.PosizioneTurno.PadLeft(PadChars))
        End Select
    End Function

End Class

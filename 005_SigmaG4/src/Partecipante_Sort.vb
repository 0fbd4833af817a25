' Compares race participants for sorting, using the field chosen by the integer passed to the
' constructor. Most orders left-pad the text to ten characters, so numeric strings of different
' lengths compare by size, and the descending order swaps the operands. The live-ranking mode
' sorts by ranking type, then result, then placing. SortMode and OrdinamentoEnum give other names
' to the same integers, so they select the same branches.
Imports System.Windows.Forms

Public Class Partecipante_Sort
    Implements IComparer(Of Partecipante_gara)
    ' we will call this class with Array.Sort()
    Private Const PadChars As Integer = 10
    Private _TipoGara As String
    Private _lngCompType As Integer
    Public Enum enuSortOrder
        Partenza
        Classifica
        Descrizione
        IdentificativoGara
        Classificaf
        MigliorePrestazioneASC
        MigliorePrestazioneDIsc
        ClassificaIstantaneaCorsa
        ''' <summary>
        ''' Staffetta shares the value of ClassificaIstantaneaCorsa, so relays use the live-ranking
        ''' comparison.
        ''' </summary>
        Staffetta = ClassificaIstantaneaCorsa
    End Enum
    ''' <summary>
    ''' The names Fase and Gara use for the orders above.
    ''' </summary>
    Public Enum SortMode
        Partecipante_Corsia = enuSortOrder.Partenza
        Partecipante_Classifica = enuSortOrder.Classifica
        Partecipante_Classificaf = enuSortOrder.Classificaf
        Partecipante_Risultato = enuSortOrder.MigliorePrestazioneASC
        Partecipante_RisultatoDsc = enuSortOrder.MigliorePrestazioneDIsc
        Partecipante_Classifica_Corsa_Paralimpica = enuSortOrder.ClassificaIstantaneaCorsa
    End Enum
    Public Enum OrdinamentoEnum
        ClassificaF = enuSortOrder.Classificaf
    End Enum
    Public Sub New(xlngCompType As Integer)
        _lngCompType = xlngCompType
    End Sub
    Public Function Compare(x As Partecipante_gara, y As Partecipante_gara) As Integer Implements IComparer(Of Partecipante_gara).Compare
        Select Case _lngCompType
            Case enuSortOrder.MigliorePrestazioneASC
                ' Padding right-aligns the text: "9" gets nine leading spaces and "10" gets eight,
                ' so 9 sorts before 10, whereas unpadded "10" would come first. Values longer than
                ' ten characters are not padded.
                Return String.Compare(x.prestazione.prestazione.PadLeft(PadChars), y.prestazione.prestazione.PadLeft(PadChars))
            Case enuSortOrder.MigliorePrestazioneDisc
                ' Same as above with x and y swapped, giving descending order.
                Return String.Compare(y.prestazione.prestazione.PadLeft(PadChars), x.prestazione.prestazione.PadLeft(PadChars))
            Case enuSortOrder.Classificaf
                Return String.Compare(x.Classificaf.PadLeft(PadChars), y.Classificaf.PadLeft(PadChars))
            Case enuSortOrder.Classifica
                Return String.Compare(x.Classifica.PadLeft(PadChars), y.Classifica.PadLeft(PadChars))
            Case enuSortOrder.Descrizione
                Return String.Compare(x.descrizione, y.descrizione)
            Case enuSortOrder.IdentificativoGara
                Return String.Compare(x.identificativoGara.PadLeft(PadChars), y.identificativoGara.PadLeft(PadChars))
            Case enuSortOrder.Partenza
                Return String.Compare(x.PosizioneTurno.PadLeft(PadChars), y.PosizioneTurno.PadLeft(PadChars))
            Case enuSortOrder.ClassificaIstantaneaCorsa

                ' Val reads the leading number of TipoCL, giving 0 when there is none, and a lower
                ' ranking type always comes first.
                If Val(x.TipoCL) < Val(y.TipoCL) Then
                    Return -1
                ElseIf Val(x.tipocl) > Val(y.TipoCL) Then
                    Return 1
                Else

                    ' Within one type, padded results compare with < and >, and equal results fall
                    ' back to Piazzamento as plain text.
                    If x.prestazione.prestazione.PadLeft(PadChars) < y.prestazione.prestazione.PadLeft(PadChars) Then
                        Return -1
                    ElseIf x.prestazione.prestazione.PadLeft(PadChars) > y.prestazione.prestazione.PadLeft(PadChars) Then
                        Return 1
                    Else
                        Return String.Compare(x.Piazzamento, y.Piazzamento)
                    End If
                End If
            ' Unknown mode values sort by start position, the same as Partenza.
            Case Else
                ' default sorting
                Return String.Compare(x.PosizioneTurno.PadLeft(PadChars), y.PosizioneTurno.PadLeft(PadChars))
        End Select


    End Function
End Class

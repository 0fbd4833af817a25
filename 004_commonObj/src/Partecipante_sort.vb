''' <summary>
''' Orders race entrants by start position, ranking, phase ranking, description, race identifier or
''' best performance, using the integer passed at construction as the rule. It first builds a text
''' key for each entrant's performance, right-aligned to ten characters. Description, race
''' identifier and start position compare directly. Every other rule groups entrants by the numeric
''' value of TipoCL first and compares only within a group.
''' </summary>
Public Class Partecipante_Sort
	Implements System.Collections.Generic.IComparer(Of Partecipante_gara)

    ''' <summary>
    ''' Aliases share values, so Ordine_Chiamata and byOrdineEntrata both mean Partenza, and two
    ''' different aliases map to ClassificaIstantaneaCorsa.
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
        ' Names used by 006_SigmaG7
        Ordine_Chiamata = Partenza
        byOrdineEntrata = Partenza
        Ordine_Classifica = Classifica
        byPrestazione = MigliorePrestazioneASC
        Ordine_Classifica_Fase = Classificaf
        byClassifica_ChampionshipScore = ClassificaIstantaneaCorsa
        byPosizioneValidaPrestazione = ClassificaIstantaneaCorsa
    End Enum

    ' The keys that Fase asks for, joined by meaning to enuSortOrder.
    Public Enum sort_enum
        Start = enuSortOrder.Partenza
        Batteria = enuSortOrder.MigliorePrestazioneASC
        Batteria_reversed = enuSortOrder.MigliorePrestazioneDIsc
        ClassificaCorsa = enuSortOrder.ClassificaIstantaneaCorsa
        Classifica = enuSortOrder.Classifica
        ClassificaF = enuSortOrder.Classificaf
    End Enum

	Private Const PadChars As Integer = 10
    Private _TipoGara As String
	Private _lngCompType As Integer

	Sub New(ByVal xlngCompType As Integer)
		_lngCompType = xlngCompType
	End Sub

    Public Overloads Function Compare(ByVal x As Partecipante_gara, ByVal y As Partecipante_gara) As Integer Implements IComparer(Of Partecipante_gara).Compare
        Dim prx As String = StrDup(Partecipante_Sort.PadChars, "9")
        Dim pry As String = StrDup(Partecipante_Sort.PadChars, "9")

        ' An exception thrown while reading a performance, for example when the prestazione text
        ' is Nothing, is swallowed, and both keys keep the values set so far.
        Try
            ' An entrant without a Prestazione keeps the default key, so it goes after one that has a
            ' performance.
            If x.Prestazione IsNot Nothing Or y.Prestazione IsNot Nothing Then

                If x.Prestazione IsNot Nothing Then
                    ' A blank or "0" performance gets the same ten-nines key as a missing one.
                    If x.Prestazione.prestazione.Trim = "" Or x.Prestazione.prestazione.Trim = "0" Then

                        prx = StrDup(Partecipante_Sort.PadChars, "9")
                    Else
                        ' A performance such as "12.5" becomes six spaces followed by "12.5", so
                        ' shorter values line up on the right.
                        prx = x.Prestazione.prestazione.Trim.PadLeft(Partecipante_Sort.PadChars)
                    End If
                Else
                    prx = StrDup(Partecipante_Sort.PadChars, "9")
                End If
                If y.Prestazione IsNot Nothing Then
                    If y.Prestazione.prestazione.Trim = "" Or y.Prestazione.prestazione.Trim = "0" Then

                        pry = StrDup(Partecipante_Sort.PadChars, "9")
                    Else
                        pry = y.Prestazione.prestazione.Trim.PadLeft(Partecipante_Sort.PadChars)
                    End If
                Else
                    pry = StrDup(Partecipante_Sort.PadChars, "9")
                End If

            End If
        Catch ex As Exception

        End Try
        Select Case _lngCompType
            Case enuSortOrder.Descrizione
                Return String.Compare(x.Descrizione, y.Descrizione)

            Case enuSortOrder.IdentificativoGara
                Return String.Compare(x.identificativoGara.PadLeft(PadChars), y.identificativoGara.PadLeft(PadChars))

            Case enuSortOrder.Partenza
                ' Padding makes position "9" become nine spaces plus "9", which sorts before "10"
                ' padded to ten characters.
                Return String.Compare(x.PosizioneTurno.PadLeft(PadChars), y.PosizioneTurno.PadLeft(PadChars))
            Case Else
                ' Val reads the leading number of TipoCL and gives 0 for text that does not start
                ' with a number, so such entrants group with TipoCL "0".
                If Val(x.TipoCL) < Val(y.TipoCL) Then
                    Return -1
                ElseIf Val(x.TipoCL) > Val(y.TipoCL) Then
                    Return 1
                Else
                    Select Case _lngCompType
                        Case enuSortOrder.MigliorePrestazioneASC
                            Return String.Compare(prx, pry) 'migliore prestazione ascendente
                        Case enuSortOrder.MigliorePrestazioneDIsc
                            ' The arguments are swapped here for descending order, so entrants
                            ' with the ten-nines key come first.
                            Return String.Compare(pry, prx)
                        Case enuSortOrder.Classificaf
                            Return String.Compare(x.Classificaf.PadLeft(PadChars), y.Classificaf.PadLeft(PadChars))
                        Case enuSortOrder.Classifica
                            Return String.Compare(x.Classifica.PadLeft(PadChars), y.Classifica.PadLeft(PadChars))
                        Case enuSortOrder.Partenza
                            Return String.Compare(x.PosizioneTurno.PadLeft(PadChars), y.PosizioneTurno.PadLeft(PadChars))
                        Case enuSortOrder.ClassificaIstantaneaCorsa
                            ' TipoCL is already equal at this point, so the order comes from the
                            ' performance keys compared with < and >, and then from Piazzamento.
                            If Val(x.TipoCL) < Val(y.TipoCL) Then
                                Return -1
                            ElseIf Val(x.TipoCL) > Val(y.TipoCL) Then
                                Return 1
                            Else

                                If prx < pry Then
                                    Return -1
                                ElseIf prx > pry Then
                                    Return 1
                                Else
                                    ' Piazzamento is compared without padding, so "10" sorts
                                    ' before "9".
                                    Return String.Compare(x.Piazzamento, y.Piazzamento)

                                End If

                            End If
                        ' Mode values with no matching case sort by start position within the
                        ' TipoCL group.
                        Case Else
                            Return String.Compare(x.PosizioneTurno.PadLeft(PadChars), y.PosizioneTurno.PadLeft(PadChars))


                    End Select
                End If
        End Select

    End Function

End Class

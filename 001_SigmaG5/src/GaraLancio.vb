Imports commonObj

''' <summary>
''' GaraLancio adds no fields of its own; its constructor passes all seventeen arguments to Gara
''' unchanged and in the same order.
''' </summary>
Public Class GaraLancio
    Inherits Gara

    Sub New(ByVal pManifestazione As Manifestazione,
            ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pTipoGara As String,
            ByVal pTipoSt As String, ByVal pConcorsi As String, ByVal pCorseSerie As String,
            ByVal pTurno1 As String, ByVal pTurno2 As String, ByVal pTurno3 As String, ByVal pTurno4 As String, ByVal pTurno5 As String,
            ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String)

        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pvento, pcategorie)
    End Sub

    ''' <summary>
    ''' Builds one Atleta_Gara for each row of DettaglioGara that has a U3Ordine, keeping the row
    ''' order. Rows whose U3Ordine reads as empty are left out.
    ''' </summary>
    Public Function getu3partecipanti() As List(Of Atleta_Gara)
        Dim _datarowscoll As DataRowCollection = DettaglioGara
        Dim strU3Ordine As String
        Dim strNTotFasi As String
        Dim strrecord As String
        ' Each call builds a new list, so callers own what they get back. An empty DettaglioGara
        ' gives an empty list rather than Nothing.
        Dim result As New List(Of Atleta_Gara)
        ' Per-phase columns are read for the last phase only, using Fasi.Length - 1 as the suffix.
        ' With Fasi.Length = 3 the suffix is "2", so the columns read are Record2, Pettorale2 and
        ' Prestazione21 to Prestazione26.
        Dim itotfasi As Integer = Fasi.Length - 1
        ' The suffix is built once, outside the loop, and reused for every phase-specific column
        ' name in every row.
        strNTotFasi = itotfasi.ToString
        ' DataRow.Item throws ArgumentException for a column that is not present. Every row
        ' therefore needs all suffixed columns for the last phase, plus denominazione,
        ' Abbreviazione, CodRegione, CodProvincia and Nominativo.
        For Each datarow As DataRow In _datarowscoll

            ' The U3Ordine value is kept as text and is not checked as a number. Whatever string
            ' getFieldString returns is only compared with empty.
            strU3Ordine = AccessDb.getFieldString(datarow.Item("U3Ordine"))
            ' Record is read before the U3Ordine test, so this column lookup runs, and the column
            ' must exist, even for rows that are then skipped.
            strrecord = AccessDb.getFieldString(datarow.Item("Record" & strNTotFasi))
            ' A skipped row adds nothing to result, not even a placeholder, so the result can hold
            ' fewer items than DettaglioGara has rows.
            If strU3Ordine <> "" Then
                ' Atleta_Gara takes its arguments by position, so this order must match its
                ' constructor exactly. Pettorale, TipoCL, Classifica, Passaggio, Piazzamento,
                ' migliore, the six Prestazione and Vento values, VentoMigliore and ClassificaF
                ' all come from the last phase. nome, Cognome, NTessera, SocGara, DatNas, PuntiTot
                ' and Titolo are unsuffixed columns that apply to the row as a whole.
                result.Add(New Atleta_Gara(AccessDb.getFieldString(datarow.Item("nome")),
                               AccessDb.getFieldString(datarow.Item("Cognome")),
                               strU3Ordine,
                               AccessDb.getFieldString(datarow.Item("Pettorale" & strNTotFasi)),
                               AccessDb.getFieldString(datarow.Item("NTessera")),
                               AccessDb.getFieldString(datarow.Item("SocGara")),
                               AccessDb.getFieldString(datarow.Item("DatNas")),
                               AccessDb.getFieldString(datarow.Item("TipoCL" & strNTotFasi)),
                               AccessDb.getFieldString(datarow.Item("Classifica" & strNTotFasi)),
                               AccessDb.getFieldString(datarow.Item("Passaggio" & strNTotFasi)),
                               AccessDb.getFieldString(datarow.Item("Piazzamento" & strNTotFasi)),
                               AccessDb.getFieldString(datarow.Item("PuntiTot")),
                               AccessDb.getFieldString(datarow.Item("Titolo")),
                               New cPrestazioneLancioLungoPeso(AccessDb.getFieldString(datarow.Item("migliore" & strNTotFasi)),
                                                               AccessDb.getFieldString(datarow.Item("Prestazione" & strNTotFasi & "1")),
                                                               AccessDb.getFieldString(datarow.Item("Prestazione" & strNTotFasi & "2")),
                                                               AccessDb.getFieldString(datarow.Item("Prestazione" & strNTotFasi & "3")),
                                                               AccessDb.getFieldString(datarow.Item("Prestazione" & strNTotFasi & "4")),
                                                               AccessDb.getFieldString(datarow.Item("Prestazione" & strNTotFasi & "5")),
                                                               AccessDb.getFieldString(datarow.Item("Prestazione" & strNTotFasi & "6")),
                                                               AccessDb.getFieldString(datarow.Item("Vento" & strNTotFasi & "1")),
                                                               AccessDb.getFieldString(datarow.Item("Vento" & strNTotFasi & "2")),
                                                               AccessDb.getFieldString(datarow.Item("Vento" & strNTotFasi & "3")),
                                                               AccessDb.getFieldString(datarow.Item("Vento" & strNTotFasi & "4")),
                                                               AccessDb.getFieldString(datarow.Item("Vento" & strNTotFasi & "5")),
                                                               AccessDb.getFieldString(datarow.Item("Vento" & strNTotFasi & "6")),
                                                               AccessDb.getFieldString(datarow.Item("VentoMigliore" & strNTotFasi))),
                               AccessDb.getFieldString(datarow.Item("denominazione")),
                               AccessDb.getFieldString(datarow.Item("Abbreviazione")),
                               AccessDb.getFieldString(datarow.Item("CodRegione")),
                               AccessDb.getFieldString(datarow.Item("CodProvincia")),
                               AccessDb.getFieldString(datarow.Item("Nominativo")),
                               AccessDb.getFieldString(datarow.Item("ClassificaF" & strNTotFasi)),
                               strrecord
                               ))
            End If

        Next
        ' The list holds only the rows that passed the U3Ordine test, in the order the loop met
        ' them.
        Return result
    End Function
End Class

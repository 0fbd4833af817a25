''' <summary>
''' Builds the participant list of one group of the event from the gara's detail rows.
''' UpdateMeFromGara keeps the rows whose "Gruppo" column for this phase matches the event id.
''' getAtletaFromDataRow maps each kept row to an Atleta_Gara carrying a
''' cPrestazioneLancioLungoPeso, built from the best mark, six attempt marks, six wind readings and
''' the wind of the best mark. The new list replaces Partecipanti, whose getter sorts it on read.
''' </summary>
Public Class SingoloEventoLancio
    Inherits SingoloEvento
    Public Sub New(pManifestazione As Manifestazione, pdata As String, pora As String, pdescrizione As String, pTipo As SingoloEvento.TipoFaseEnum, pCodiceGara As String, pEventoId As String, pFaseId As String)
        MyBase.New(pManifestazione, pdata, pora, pdescrizione, pTipo, pCodiceGara, pEventoId, pFaseId)
    End Sub
    Public Overrides Sub UpdateMeFromGara()

        Dim clGara As DataRowCollection = GetGara.DettaglioGara
        Dim objAP As New List(Of Partecipante_gara)
        Dim Evfield As String

        ' With FaseId "2" the group is read from "Gruppo2"; every per-phase column follows this
        ' suffix pattern.
        Evfield = "Gruppo" & indiceEvento.FaseId
        For Each rowAtleta As DataRow In clGara

            ' ToString, unlike CStr, does not throw on DBNull, so no separate null check is
            ' needed; the cell is trimmed before matching EventoId.
            If Trim(rowAtleta(Evfield).ToString()) = indiceEvento.EventoId Then


                objAP.Add(getAtletaFromDataRow(rowAtleta))

            End If


        Next
        ' Assigning replaces any earlier list as a whole rather than merging into it.
        Partecipanti = objAP  'list of partecipante

    End Sub

    Private Function getAtletaFromDataRow(r As DataRow) As Atleta_Gara
        Dim Ap As Atleta_Gara
        Dim classificarecord As String
        ' When the records database is disabled the Record column is not read and an empty value
        ' is passed.
        If My.Settings.IsDBSigmaNoRecords Then
            classificarecord = ""
        Else

            classificarecord = AccessDbInterface.getFieldString(r("Record" & indiceEvento.FaseId))
        End If


        ' The third positional argument takes the Numero column here, where the running event
        ' passes Corsia; Classifica is used directly, with no campestre override. Attempt columns
        ' add an index after FaseId: with FaseId "2" marks come from "Prestazione21" to
        ' "Prestazione26", winds from "Vento21" to "Vento26", and the best from "migliore2" and
        ' "VentoMigliore2".
        Ap = New Atleta_Gara(AccessDbInterface.getFieldString(r("nome")),
                             AccessDbInterface.getFieldString(r("Cognome")),
                           AccessDbInterface.getFieldString(r("Numero" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("Pettorale" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("NTessera")),
                           AccessDbInterface.getFieldString(r("SocGara")),
                           AccessDbInterface.getFieldString(r("DatNas")),
                           AccessDbInterface.getFieldString(r("TipoCL" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("Classifica" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("Passaggio" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("Piazzamento" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("PuntiTot")),
                           AccessDbInterface.getFieldString(r("Titolo")),
                           New cPrestazioneLancioLungoPeso(AccessDbInterface.getFieldString(r("migliore" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("Prestazione" & indiceEvento.FaseId & "1")),
                           AccessDbInterface.getFieldString(r("Prestazione" & indiceEvento.FaseId & "2")),
                           AccessDbInterface.getFieldString(r("Prestazione" & indiceEvento.FaseId & "3")),
                           AccessDbInterface.getFieldString(r("Prestazione" & indiceEvento.FaseId & "4")),
                           AccessDbInterface.getFieldString(r("Prestazione" & indiceEvento.FaseId & "5")),
                           AccessDbInterface.getFieldString(r("Prestazione" & indiceEvento.FaseId & "6")),
                           AccessDbInterface.getFieldString(r("Vento" & indiceEvento.FaseId & "1")),
                           AccessDbInterface.getFieldString(r("Vento" & indiceEvento.FaseId & "2")),
                           AccessDbInterface.getFieldString(r("Vento" & indiceEvento.FaseId & "3")),
                           AccessDbInterface.getFieldString(r("Vento" & indiceEvento.FaseId & "4")),
                           AccessDbInterface.getFieldString(r("Vento" & indiceEvento.FaseId & "5")),
                           AccessDbInterface.getFieldString(r("Vento" & indiceEvento.FaseId & "6")),
                           AccessDbInterface.getFieldString(r("VentoMigliore" & indiceEvento.FaseId))),
                           AccessDbInterface.getFieldString(r("denominazione")),
                           AccessDbInterface.getFieldString(r("Abbreviazione")),
                           AccessDbInterface.getFieldString(r("CodRegione")),
                           AccessDbInterface.getFieldString(r("CodProvincia")),
                           AccessDbInterface.getFieldString(r("Nominativo")),
                           AccessDbInterface.getFieldString(r("ClassificaF" & indiceEvento.FaseId)), classificarecord)

        Return Ap
    End Function
End Class

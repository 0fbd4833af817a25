''' <summary>
''' Builds the participant list of one running heat from the gara's detail rows. UpdateMeFromGara
''' keeps the rows whose "Batteria" column for this phase holds this event's id.
''' getAtletaFromDataRow turns each kept row into an Atleta_Gara with a cPrestazioneCorsa, and the
''' result replaces Partecipanti. For Corsa and Staffetta gare it also fetches the wind reading for
''' the event.
''' </summary>
Public Class SingoloEventoCorsa
    Inherits SingoloEvento

    Private _Vento As String
    Public ReadOnly Property Vento As String
        Get
            Return _Vento
        End Get
    End Property

    Public Sub New(pManifestazione As Manifestazione, pdata As String, pora As String, pdescrizione As String, pTipo As SingoloEvento.TipoFaseEnum, pCodiceGara As String, pEventoId As String, pFaseId As String)
        MyBase.New(pManifestazione, pdata, pora, pdescrizione, pTipo, pCodiceGara, pEventoId, pFaseId)
        ' Vento stays empty until UpdateMeFromGara runs, and that method leaves it unchanged for
        ' other gara types.
        _Vento = ""
    End Sub
    Public Overrides Sub UpdateMeFromGara()
        Dim clGara As DataRowCollection = GetGara.DettaglioGara
        Dim objAP As New List(Of Partecipante_gara)
        Dim Evfield As String
        Dim Ap As Atleta_Gara
        If GetGara.TipoGaraE = Gara.TipoGaraEnum.Corsa Or GetGara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
            _Vento = Manifestazione.GetVentoForCorsa(indiceEvento)
        End If

        ' Per-phase columns are named by suffixing FaseId; with FaseId "1" the heat is read from
        ' "Batteria1" and the lane from "Corsia1".
        Evfield = "Batteria" & indiceEvento.FaseId
        For Each rowAtleta As DataRow In clGara

            ' The DBNull test comes first because CStr on a DBNull value throws; rows with no heat
            ' assigned are skipped.
            If Not IsDBNull(rowAtleta(Evfield)) AndAlso Trim(CStr(rowAtleta(Evfield))) = indiceEvento.EventoId Then
                Ap = getAtletaFromDataRow(rowAtleta)

                objAP.Add(Ap)
            End If


        Next
        ' The setter replaces the whole list; the Partecipanti getter sorts it with
        ' Partecipante_Sort(0) when read.
        Partecipanti = objAP  'list of partecipante

    End Sub
    Private Function getAtletaFromDataRow(r As DataRow) As Atleta_Gara
        Dim Ap As Atleta_Gara
        Dim classificaFinale As String = ""
        Dim classificarecord As String

        ' With records disabled the Record column is not read and the record classification passed
        ' on is empty.
        If My.Settings.IsDBSigmaNoRecords Then
            classificarecord = ""
        Else

            classificarecord = AccessDbInterface.getFieldString(r("Record" & indiceEvento.FaseId))
        End If

        classificaFinale = AccessDbInterface.getFieldString(r("Classifica" & indiceEvento.FaseId))
        ' For a GaraCorsa flagged isCampestreStrada the final placing comes from the trimmed
        ' ClassificaF column instead of Classifica; the isGaraCorsa test guards the DirectCast.
        If Manifestazione.getgara(indiceEvento.GaraId).isGaraCorsa Then    'campestre
            If DirectCast(Manifestazione.getgara(indiceEvento.GaraId), GaraCorsa).isCampestreStrada Then

                classificaFinale = (AccessDbInterface.getFieldString(r("Classificaf" & indiceEvento.FaseId))).Trim

            End If
        End If
        ' Arguments are positional: the third slot takes the Corsia column here, where the
        ' throwing event passes Numero instead.
        Ap = New Atleta_Gara(AccessDbInterface.getFieldString(r("nome")),
                             AccessDbInterface.getFieldString(r("Cognome")),
                           AccessDbInterface.getFieldString(r("Corsia" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("Pettorale" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("NTessera")),
                           AccessDbInterface.getFieldString(r("SocGara")),
                           AccessDbInterface.getFieldString(r("DatNas")),
                           AccessDbInterface.getFieldString(r("TipoCL" & indiceEvento.FaseId)),
                           classificaFinale,
                           AccessDbInterface.getFieldString(r("Passaggio" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("Piazzamento" & indiceEvento.FaseId)),
                           AccessDbInterface.getFieldString(r("PuntiTot")),
                           AccessDbInterface.getFieldString(r("Titolo")),
                           New cPrestazioneCorsa(AccessDbInterface.getFieldString(r("Prestazione" & indiceEvento.FaseId))),
                           AccessDbInterface.getFieldString(r("denominazione")),
                           AccessDbInterface.getFieldString(r("Abbreviazione")),
                           AccessDbInterface.getFieldString(r("CodRegione")),
                           AccessDbInterface.getFieldString(r("CodProvincia")),
                           AccessDbInterface.getFieldString(r("Nominativo")),
                           AccessDbInterface.getFieldString(r("ClassificaF" & indiceEvento.FaseId)), classificarecord)
        Return Ap
    End Function
End Class

''' <summary>
''' Two event types rebuild their participant list from the competition's detail table. Each
''' UpdateMeFromGara scans every row of GetGara().DettaglioGara and keeps the rows whose grouping
''' column for the phase, trimmed, equals the event id. It turns each kept row into a participant
''' through a private builder, which reads columns named by appending indiceEvento.FaseID.
''' SingoloEventoAlto groups by Gruppo columns and builds Atleta_Gara objects with a
''' cPrestazioneAlto. SingoloEventoStaffetta groups by Batteria columns and builds Partecipante_gara
''' objects with a cPrestazioneCorsa; for Corsa or Staffetta competitions it first refreshes its
''' wind value. Both replace Partecipanti as a whole, so the list matches the table only as of the
''' last call.
''' </summary>
Public Class SingoloEventoAlto
    Inherits SingoloEvento

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pdata As String, ByVal pora As String, pdescrizione As String, pTipo As TipoFaseEnum, pCodiceGara As String, pEventoId As String, ByVal pFaseId As String)
        MyBase.New(pManifestazione, pdata, pora, pdescrizione, pTipo, pCodiceGara, pEventoId, pFaseId)
    End Sub

    Public Overrides Sub UpdateMeFromGara()
        'copia i partecipanti tts o tsq o fin (o BS_?) nella lista della fase

        Dim GrTable As DataRowCollection = GetGara().DettaglioGara
        Dim ListaCorr As New List(Of Partecipante_gara)
        Dim colonnaFase As String
        ' With FaseID "2" the column read is "Gruppo2". The same suffix picks every per-phase
        ' column in getAtletaFromDataRow, so a FaseID with no matching columns makes DataRow.Item
        ' throw ArgumentException.
        colonnaFase = "Gruppo" & Me.indiceEvento.FaseID
        Dim gr As DataRow
        For Each gr In GrTable
            ' Trim removes padding stored in the cell, so a value of " 3" matches EventoID "3"; a
            ' DBNull cell becomes an empty string through ToString.
            If Trim(gr.Item(colonnaFase).ToString()) = Me.indiceEvento.EventoID Then
                ListaCorr.Add(Me.getAtletaFromDataRow(gr))
            End If
        Next
        ' A new list replaces Partecipanti, so rows that left the group disappear, and any
        ' reference to the previous list keeps its old contents.
        Me.Partecipanti = ListaCorr
    End Sub

    Private Function getAtletaFromDataRow(r As DataRow) As Atleta_Gara
        Dim ris As Atleta_Gara
        Dim record As String
        ' With the setting on, the Record column is never read and every athlete gets an empty
        ' record.
        If My.Settings.IsDBSigmaNoRecords Then
            record = ""
        Else
            record = AccessDbInterface.getFieldString(r.Item("Record" & Me.indiceEvento.FaseID))
        End If
        ' Per-phase fields come from columns with the FaseID suffix, while name, card, club and
        ' points columns are the same for every phase. ClassificaF is read twice: once inside
        ' cPrestazioneAlto and once as a direct argument.
        ris = New Atleta_Gara(AccessDbInterface.getFieldString(r.Item("nome")), AccessDbInterface.getFieldString(r.Item("Cognome")), AccessDbInterface.getFieldString(r.Item("Numero" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Pettorale" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("NTessera")), AccessDbInterface.getFieldString(r.Item("SocGara")), AccessDbInterface.getFieldString(r.Item("DatNas")), AccessDbInterface.getFieldString(r.Item("TipoCL" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Classifica" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Passaggio" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Piazzamento" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("PuntiTot")), AccessDbInterface.getFieldString(r.Item("Titolo")), New cPrestazioneAlto(AccessDbInterface.getFieldString(r.Item("Prestazione" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Tentativo" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("nulli" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Progressioni" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("ClassificaF" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Gruppo" & Me.indiceEvento.FaseID))), AccessDbInterface.getFieldString(r.Item("denominazione")), AccessDbInterface.getFieldString(r.Item("Abbreviazione")), AccessDbInterface.getFieldString(r.Item("CodRegione")), AccessDbInterface.getFieldString(r.Item("CodProvincia")), AccessDbInterface.getFieldString(r.Item("Nominativo")), AccessDbInterface.getFieldString(r.Item("ClassificaF" & Me.indiceEvento.FaseID)), record)
        Return ris
    End Function

End Class

Public Class SingoloEventoStaffetta
    Inherits SingoloEvento
    ''' <summary>
    ''' Holds the wind fetched by the last UpdateMeFromGara. It starts empty and keeps its previous
    ''' value when the competition is neither Corsa nor Staffetta.
    ''' </summary>
    Dim _Vento As String = ""
    ReadOnly Property Vento() As String
        Get
            Return (Me._Vento)
        End Get
    End Property
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pdata As String, ByVal pora As String, pdescrizione As String, pTipo As TipoFaseEnum, pCodiceGara As String, pEventoId As String, ByVal pFaseId As String)
        MyBase.New(pManifestazione, pdata, pora, pdescrizione, pTipo, pCodiceGara, pEventoId, pFaseId)

       
    End Sub

    Public Overrides Sub UpdateMeFromGara()
        'copia i partecipanti tts o tsq o fin (o BS_?) nella lista della fase

        Dim GrTable As DataRowCollection = GetGara().DettaglioGara
        Dim ListaCorr As New List(Of Partecipante_gara)
        ' The wind is fetched before the rows are scanned. Any other competition type leaves
        ' _Vento untouched.
        If Me.GetGara.TipoGaraE = Gara.TipoGaraEnum.Corsa Or Me.GetGara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
            _Vento = Manifestazione.GetVentoForCorsa(Me.indiceEvento)
        End If
        Dim colonnaFase As String
        ' Participants here are grouped by the phase's Batteria column, for example "Batteria1"
        ' for FaseID "1", instead of Gruppo.
        colonnaFase = "Batteria" & Me.indiceEvento.FaseID
        Dim gr As DataRow
        For Each gr In GrTable
            If Trim(gr.Item(colonnaFase).ToString()) = Me.indiceEvento.EventoID Then
                ListaCorr.Add(Me.getPartecipanteFromDataRow(gr))
            End If
        Next

        Me.Partecipanti = ListaCorr
    End Sub

    Private Function getPartecipanteFromDataRow(r As DataRow) As Partecipante_gara
        Dim ris As Partecipante_gara
        Dim record As String
        If My.Settings.IsDBSigmaNoRecords Then
            record = ""
        Else
            record = AccessDbInterface.getFieldString(r.Item("Record" & Me.indiceEvento.FaseID))
        End If

        ' CodSoci fills both the first and the fourth constructor argument, and Corsia gives the
        ' per-phase position. The performance is wrapped in cPrestazioneCorsa using only the
        ' Prestazione column.
        ris = New Partecipante_gara(AccessDbInterface.getFieldString(r.Item("CodSoci")), AccessDbInterface.getFieldString(r.Item("Corsia" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Pettorale" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("CodSoci")), AccessDbInterface.getFieldString(r.Item("TipoCL" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Classifica" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Passaggio" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("Piazzamento" & Me.indiceEvento.FaseID)), AccessDbInterface.getFieldString(r.Item("PuntiTot")), AccessDbInterface.getFieldString(r.Item("Titolo")), New cPrestazioneCorsa(AccessDbInterface.getFieldString(r.Item("Prestazione" & Me.indiceEvento.FaseID))), AccessDbInterface.getFieldString(r.Item("denominazione")), AccessDbInterface.getFieldString(r.Item("Abbreviazione")), AccessDbInterface.getFieldString(r.Item("CodRegione")), AccessDbInterface.getFieldString(r.Item("CodProvincia")), AccessDbInterface.getFieldString(r.Item("ClassificaF" & Me.indiceEvento.FaseID)), record)

        Return ris
    End Function

End Class

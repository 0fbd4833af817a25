''' <summary>
''' Two SingoloEvento subclasses rebuild their Partecipanti list from the race's DettaglioGara rows.
''' SingoloEventoAlto selects rows by the Gruppo column and builds cPrestazioneAlto results.
''' SingoloEventoStaffetta selects by the Batteria column, builds cPrestazioneCorsa results and can
''' also load a wind value. Each UpdateMeFromGara keeps the rows whose trimmed selector column
''' equals EventoID, maps them with a private helper, and assigns the finished list in one step.
''' Phase-specific column names are built by appending indiceEvento.FaseID, so phase 2 reads
''' Gruppo2, Classifica2, Prestazione2; shared columns such as PuntiTot, Titolo and denominazione
''' have no suffix.
''' </summary>
Public Class SingoloEventoAlto
    Inherits SingoloEvento

    Sub New(ByVal pManifestazione As Manifestazione,
            ByVal pdata As String,
            ByVal pora As String,
            ByVal pdescrizione As String,
            ByVal pTipo As TipoFaseEnum,
            ByVal pCodiceGara As String,
            ByVal pEventoId As String,
            ByVal pFaseId As String)

        MyBase.New(pManifestazione, pdata, pora, pdescrizione, pTipo, pCodiceGara, pEventoId, pFaseId)

    End Sub

    ''' <summary>
    ''' Builds a new list instead of editing the existing one, so Partecipanti is replaced as a
    ''' whole. When no row matches, it becomes an empty list rather than Nothing.
    ''' </summary>
    Public Overrides Sub UpdateMeFromGara()
        Dim r As DataRowCollection
        Dim c As String
        Dim pL As List(Of Partecipante_gara)

        r = GetGara.DettaglioGara
        pL = New List(Of Partecipante_gara)
        c = "Gruppo" & Me.indiceEvento.FaseID
        For Each dr As DataRow In r
            ' Trim removes padding from the stored value, so a cell holding " 3" matches EventoID
            ' "3". EventoID itself is compared untrimmed.
            If (Trim(dr(c)) = Me.indiceEvento.EventoID) Then


                pL.Add(Me.getAtletaFromDataRow(dr))
            End If
        Next

        Me.Partecipanti = pL
    End Sub

    ''' <summary>
    ''' Maps one row to an Atleta_Gara, reading every field through getFieldString. The ClassificaF
    ''' column for the phase is passed twice: once inside cPrestazioneAlto and once as a constructor
    ''' argument of its own.
    ''' </summary>
    Private Function getAtletaFromDataRow(ByVal r As System.Data.DataRow) As Atleta_Gara
        Dim passaggio As String

        ' The phase's Record column is read ahead of the constructor call and passed as its last
        ' argument.
        passaggio = commonObj.AccessDb.getFieldString(r.Item("Record" & Me.indiceEvento.FaseID))

        Return New Atleta_Gara(commonObj.AccessDb.getFieldString(r.Item("nome")),
                               commonObj.AccessDb.getFieldString(r.Item("Cognome")),
                               commonObj.AccessDb.getFieldString(r.Item("Numero" & Me.indiceEvento.FaseID)),
                               commonObj.AccessDb.getFieldString(r.Item("Pettorale" & Me.indiceEvento.FaseID)),
                               commonObj.AccessDb.getFieldString(r.Item("NTessera")),
                               commonObj.AccessDb.getFieldString(r.Item("SocGara")),
                               commonObj.AccessDb.getFieldString(r.Item("DatNas")),
                               commonObj.AccessDb.getFieldString(r.Item("TipoCL" & Me.indiceEvento.FaseID)),
                               commonObj.AccessDb.getFieldString(r.Item("Classifica" & Me.indiceEvento.FaseID)),
                               commonObj.AccessDb.getFieldString(r.Item("Passaggio" & Me.indiceEvento.FaseID)),
                               commonObj.AccessDb.getFieldString(r.Item("Piazzamento" & Me.indiceEvento.FaseID)),
                               commonObj.AccessDb.getFieldString(r.Item("PuntiTot")),
                               commonObj.AccessDb.getFieldString(r.Item("Titolo")),
                               New cPrestazioneAlto(commonObj.AccessDb.getFieldString(r.Item("Prestazione" & Me.indiceEvento.FaseID)),
                                                     commonObj.AccessDb.getFieldString(r.Item("Tentativo" & Me.indiceEvento.FaseID)),
                                                     commonObj.AccessDb.getFieldString(r.Item("nulli" & Me.indiceEvento.FaseID)),
                                                     commonObj.AccessDb.getFieldString(r.Item("Progressioni" & Me.indiceEvento.FaseID)),
                                                     commonObj.AccessDb.getFieldString(r.Item("ClassificaF" & Me.indiceEvento.FaseID)),
                                                     commonObj.AccessDb.getFieldString(r.Item("Gruppo" & Me.indiceEvento.FaseID))),
                             commonObj.AccessDb.getFieldString(r.Item("denominazione")),
                             commonObj.AccessDb.getFieldString(r.Item("Abbreviazione")),  'aggiungo soc abbreviazione soc
                             commonObj.AccessDb.getFieldString(r.Item("CodRegione")),
                             commonObj.AccessDb.getFieldString(r.Item("CodProvincia")),
                             commonObj.AccessDb.getFieldString(r.Item("Nominativo")),
                             commonObj.AccessDb.getFieldString(r.Item("ClassificaF" & Me.indiceEvento.FaseID)),
                             passaggio)
    End Function
End Class

''' <summary>
''' Participants here are built from the CodSoci, Corsia and Pettorale columns rather than from the
''' name columns used by SingoloEventoAlto.
''' </summary>
Public Class SingoloEventoStaffetta
    Inherits SingoloEvento

    ''' <summary>
    ''' Stays empty until an update runs on a Corsa or Staffetta race.
    ''' </summary>
    Private _Vento As String = ""
    Public ReadOnly Property Vento() As String
        Get
            Return _Vento
        End Get
    End Property

    Sub New(ByVal pManifestazione As Manifestazione,
            ByVal pdata As String,
            ByVal pora As String,
            ByVal pdescrizione As String,
            ByVal pTipo As TipoFaseEnum,
            ByVal pCodiceGara As String,
            ByVal pEventoId As String,
            ByVal pFaseId As String)

        MyBase.New(pManifestazione, pdata, pora, pdescrizione, pTipo, pCodiceGara, pEventoId, pFaseId)

    End Sub
    Public Overrides Sub UpdateMeFromGara()
        Dim r As DataRowCollection
        Dim c As String
        Dim pL As List(Of Partecipante_gara)
        r = GetGara.DettaglioGara
        pL = New List(Of Partecipante_gara)

        ' Only Corsa and Staffetta race types ask the Manifestazione for wind. For any other type,
        ' _Vento keeps its previous value. Or evaluates both sides, so GetGara is called twice
        ' here.
        If Me.GetGara.TipoGaraE = Gara.TipoGaraEnum.Corsa Or Me.GetGara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
            _Vento = Me.Manifestazione.GetVentoForCorsa(Me.indiceEvento)
        End If

        ' For phase 1 the selector column is Batteria1.
        c = "Batteria" & Me.indiceEvento.FaseID

        For Each dr As DataRow In r
            If (Trim(dr(c)) = Me.indiceEvento.EventoID) Then


                pL.Add(Me.getPartecipanteFromDataRow(dr))
            End If
        Next

        Me.Partecipanti = pL
    End Sub

    ''' <summary>
    ''' Going by the argument order that Staffetta's constructor names, CodSoci fills both the
    ''' description and the team argument, Corsia fills the turn position, and Pettorale fills the
    ''' race identifier.
    ''' </summary>
    Private Function getPartecipanteFromDataRow(ByVal r As System.Data.DataRow) As Partecipante_gara
        Dim passaggio As String

        passaggio = commonObj.AccessDb.getFieldString(r.Item("Record" & Me.indiceEvento.FaseID))
        Return New Partecipante_gara(commonObj.AccessDb.getFieldString(r.Item("CodSoci")),
                                 commonObj.AccessDb.getFieldString(r.Item("Corsia" & Me.indiceEvento.FaseID)),
                                 commonObj.AccessDb.getFieldString(r.Item("Pettorale" & Me.indiceEvento.FaseID)),
                                 commonObj.AccessDb.getFieldString(r.Item("CodSoci")),
                                  commonObj.AccessDb.getFieldString(r.Item("TipoCL" & Me.indiceEvento.FaseID)),
                                  commonObj.AccessDb.getFieldString(r.Item("Classifica" & Me.indiceEvento.FaseID)),
                                  commonObj.AccessDb.getFieldString(r.Item("Passaggio" & Me.indiceEvento.FaseID)),
                                  commonObj.AccessDb.getFieldString(r.Item("Piazzamento" & Me.indiceEvento.FaseID)),
                                  commonObj.AccessDb.getFieldString(r.Item("PuntiTot")),
                                  commonObj.AccessDb.getFieldString(r.Item("Titolo")),
                                  New cPrestazioneCorsa(commonObj.AccessDb.getFieldString(r.Item("Prestazione" & Me.indiceEvento.FaseID))),
                                  commonObj.AccessDb.getFieldString(r.Item("denominazione")),
                                  commonObj.AccessDb.getFieldString(r.Item("Abbreviazione")),
                                  commonObj.AccessDb.getFieldString(r.Item("CodRegione")),
                                  commonObj.AccessDb.getFieldString(r.Item("CodProvincia")),
                                  commonObj.AccessDb.getFieldString(r.Item("ClassificaF" & Me.indiceEvento.FaseID)),
                                  passaggio)
    End Function
End Class

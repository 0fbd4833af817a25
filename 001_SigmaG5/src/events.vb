' Loads official records for a competition from a separate Access database, and builds per-heat or
' per-group lists of entrants from a competition's detail rows. OfficialRecordsInterface opens the
' records database unless settings disable it; getRecord then runs one query for each of three
' configured record types and stores the result on the Gara. SingoloEvento fills its participant
' list lazily: refresh reloads the Gara, and UpdateAfterRefresh rebuilds the list through the
' overridable UpdateMeFromGara and then reapplies relay DNS flags. SingoloEventoCorsa picks rows
' by heat column and SingoloEventoLancio picks them by group column. Every sort works in place on
' the one shared list.
Imports System.Data.OleDb
Imports commonObj
Imports commonObj.AccessDb
Imports commonDbObj.Sigma

Public Class OfficialRecordsInterface
  Implements IDisposable

  ''' <summary>
  ''' Stays Nothing when the settings disable records.
  ''' </summary>
  Private _DB As AccessDbInterface
  ''' <summary>
  ''' Supplies the indoor flag and the three record-type codes that getRecord reads.
  ''' </summary>
  Private _Manifestazione As Manifestazione


  Public Sub New(pfilenameDBRecords As String, pmanifestazione As Manifestazione)
    If My.Settings.IsDBSigmaNoRecords Then
      MainForm.Prm_Record.IsRecordEnabled = False
    Else
      Try
        ' If opening fails, the catch disables records and raises the error again, so the
        ' constructor fails and the caller never gets an instance.
        _DB = New AccessDbInterface(True, pfilenameDBRecords)
        _Manifestazione = pmanifestazione

      Catch ex As Exception
        MsgBox("Error accessing Records DB ..Records is now Disabled .. path=" & pfilenameDBRecords)
        MainForm.Prm_Record.IsRecordEnabled = False

        'non posso chiudere .. pende il file attachato
        Err.Raise(Err.Number)
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Fills slots 0, 1 and 2 from the record-type codes 1, 2 and 3. A blank code gives an empty
  ''' OfficialRecord in its slot, not Nothing. The result is also stored on pgara._RK, so the Gara
  ''' holds the latest lookup.
  ''' </summary>
  Public Function getRecord(pgara As Gara) As commonObj.officialRecords
    Dim records As New commonObj.officialRecords
    ' costruisce una sottoselezione del records DB
    Dim sql As String = " select Tipo,Gara,Categoria,Prestazione,Vento,NazioneAtl,Atleta,data,luogo,peso,attivita from record " &
      "Where Attivita = '" & IIf(_Manifestazione.RK_IsIndoor, "I", "O") &
            "' and gara='" & Replace(pgara.CodiceFed, "'", "''") & "'"

    records.Records(0) = getRK(sql, getCondition(_Manifestazione._RK_TipoRecord1, pgara))
    records.Records(1) = getRK(sql, getCondition(_Manifestazione._RK_TipoRecord2, pgara))
    records.Records(2) = getRK(sql, getCondition(_Manifestazione._RK_TipoRecord3, pgara))

    pgara._RK = records
    Return records
  End Function

  Private Function getRK(sql As String, wherecondition As String) As commonObj.OfficialRecord
    Dim rk As commonObj.OfficialRecord
    ' An empty condition means no record type is configured, so no query runs.
    If wherecondition.Trim() <> "" Then
      Dim dr As DataRow
      ' getCondition already puts its text in brackets; the extra brackets keep it as one term
      ' after the base filter's "and".
      sql &= "  and (" & wherecondition & ")"
      ' Only one row is used. Nothing from the query gives an empty record.
      dr = _DB.data_Select1(sql)
      If dr IsNot Nothing Then
        Dim Tipo As String = getFieldString(dr("Tipo"))
        Dim Prestazione As String = getFieldString(dr("Prestazione"))
        Dim Vento As String = getFieldString(dr("Vento"))
        Dim NAzioneAtl As String = getFieldString(dr("NazioneAtl"))
        Dim Atleta As String = getFieldString(dr("Atleta"))
        Dim DataRecord As String = getFieldString(dr("Data"))
        Dim Luogo As String = getFieldString(dr("Luogo"))
        Dim peso As String = getFieldString(dr("Peso"))
        Dim GaraRecord As String = getFieldString(dr("gara"))
        Dim CategoriaRecord As String = getFieldString(dr("categoria"))
        Dim Attivitarecord As String = getFieldString(dr("attivita"))
        ' Every column is read through getFieldString before construction. The last argument is
        ' always passed as an empty string.
        rk = New commonObj.OfficialRecord(Tipo, Prestazione, Vento, NAzioneAtl, Atleta, DataRecord, Luogo, peso,
           GaraRecord, CategoriaRecord, Attivitarecord, "")
      Else
        rk = New commonObj.OfficialRecord
      End If
    Else
      rk = New commonObj.OfficialRecord
    End If
    Return rk

  End Function

  ''' <summary>
  ''' Decodes a record-type code: the first two characters are the Tipo value. If characters 3 and 4
  ''' are "MM", the category comes from RK_GetCategoriaorSessoFromCategorie(True). Otherwise the
  ''' third character is put in front of RK_GetCategoriaorSessoFromCategorie(False). For example,
  ''' "ABMM" gives " (Tipo = 'AB' and categoria = '&lt;value from True&gt;')". A non-blank code
  ''' shorter than four characters makes Substring throw.
  ''' </summary>
  Private Function getCondition(rk As String, pgara As Gara) As String
    ' costruisce la condizione di selezione per il record
    Dim ris As String = ""
    If rk.Trim <> "" Then
      ris = " (Tipo = '" & Replace(rk.Substring(0, 2), "'", "''") & "'"
      If rk.Substring(2, 2) = "MM" Then
        ris &= " and categoria = '" & Replace(pgara.RK_GetCategoriaorSessoFromCategorie(True), "'", "''") & "')"
      Else
        ris &= " and categoria = '" & Replace(rk.Substring(2, 1) & pgara.RK_GetCategoriaorSessoFromCategorie(False), "'", "''") & "')"
      End If
    End If
    Return ris
  End Function

#Region "IDisposable Support"
  Private disposedValue As Boolean ' Per rilevare chiamate ridondanti

  ' IDisposable
  Protected Overridable Sub Dispose(disposing As Boolean)
    If Not Me.disposedValue Then
      If disposing Then
        Try
          ' Errors raised while closing are swallowed, so Dispose itself never throws from here.
          _DB.Close_Db()
        Catch ex As Exception

        End Try
      End If
    End If
    ' Set even when disposing is False, so a later Dispose(True) does not close the database.
    Me.disposedValue = True
  End Sub

  ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(ByVal disposing As Boolean).
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub
#End Region

End Class

''' <summary>
''' Represents one heat or group of an event, identified by IndiceEvento. Its participants are
''' rebuilt from the parent Gara's detail rows when that Gara has been refreshed after this instance
''' last updated.
''' </summary>
Public Class SingoloEvento

  ''' <summary>
  ''' The values are set explicitly and do not follow declaration order: Serie is 9, Qualificazioni
  ''' is 8, and the others run from 0 to 5.
  ''' </summary>
  Public Enum TipoFaseEnum
    Serie = 9
    Qualificazioni = 8
    Batteria = 0
    Sedicesimi = 1
    Quarti = 2
    Semifinale = 3
    Finale = 4
    FinaleConsolazione = 5
  End Enum

  Private _Manifestazione As Manifestazione
  Private _Tipo As TipoFaseEnum

  ''' <summary>
  ''' Starts at Date.MinValue, so the first UpdateAfterRefresh rebuilds whenever the Gara has any
  ''' later refresh time.
  ''' </summary>
  Private _LastRefresh As Date  'viene aggiornato ogni volta dopo il refresh della gara nella sua gestione
  Private _Partecipanti As List(Of Partecipante_gara)

  Private _DataGenerali As TurnoDatiGenerali

  Private _IndiceEvento As IndiceEvento

  Private _TabGara As String

  ''' <summary>
  ''' Several phases share a letter: Quarti and Qualificazioni give "Q", Semifinale and Serie give
  ''' "S", and both finals give "F". An unmapped value gives a space here, while TipoChar gives an
  ''' empty string.
  ''' </summary>
  Public ReadOnly Property TipoFaseE As String
    Get
      Dim tipofasec As String
      Select Case _Tipo
        Case TipoFaseEnum.Batteria
          tipofasec = "B"
        Case TipoFaseEnum.Finale
          tipofasec = "F"
        Case TipoFaseEnum.FinaleConsolazione
          tipofasec = "F"
        Case TipoFaseEnum.Qualificazioni
          tipofasec = "Q"
        Case TipoFaseEnum.Quarti
          tipofasec = "Q"
        Case TipoFaseEnum.Sedicesimi
          tipofasec = "E"
        Case TipoFaseEnum.Semifinale
          tipofasec = "S"
        Case TipoFaseEnum.Serie
          tipofasec = "S"
        Case Else
          tipofasec = " "
      End Select
      Return tipofasec
    End Get
  End Property

  Protected ReadOnly Property TabGara As String
    Get
      ' Built in the constructor as "GARA" followed by the event code; GaraID "12" gives "GARA12".
      Return _TabGara
    End Get
  End Property


  Protected ReadOnly Property Manifestazione As Manifestazione
    Get
      Return _Manifestazione
    End Get
  End Property

  Public ReadOnly Property TipoChar As String
    Get
      Dim tipoc As String
      Select Case _Tipo
        Case TipoFaseEnum.Batteria
          tipoc = "B"
        Case TipoFaseEnum.Sedicesimi
          tipoc = "E"
        Case TipoFaseEnum.Quarti
          tipoc = "Q"
        Case TipoFaseEnum.Semifinale
          tipoc = "S"
        Case TipoFaseEnum.Finale
          tipoc = "F"
        Case TipoFaseEnum.FinaleConsolazione
          tipoc = "F"
        Case TipoFaseEnum.Serie
          tipoc = "S"
        Case TipoFaseEnum.Qualificazioni
          tipoc = "Q"
        Case Else
          tipoc = ""
      End Select
      Return tipoc
    End Get
  End Property

  Public ReadOnly Property EventoId As String
    Get
      Return _IndiceEvento.EventoID
    End Get
  End Property

  Public ReadOnly Property indiceEvento As IndiceEvento
    Get
      Return _IndiceEvento
    End Get
  End Property

  Public ReadOnly Property CodiceGara As String
    Get
      Return _IndiceEvento.GaraID
    End Get
  End Property

  Public ReadOnly Property FaseID As String
    Get
      Return _IndiceEvento.FaseID
    End Get
  End Property

  Public Property Descrizione As String
    Get
      Return _IndiceEvento.Descrizione
    End Get
    Set(value As String)
      _IndiceEvento.Descrizione = value
    End Set
  End Property

  Protected Function GetGara() As Gara
    Return _Manifestazione.getgara(CodiceGara)
  End Function

  Public Property Partecipanti As List(Of Partecipante_gara)
    Get
      ' refresh fills the list only when the Gara's refresh time is newer than _LastRefresh.
      ' Otherwise the list stays Nothing, the sort below fails, the message box is shown and
      ' Nothing is returned.
      If _Partecipanti Is Nothing Then
        refresh()
      End If
      Try
        ' The list is re-sorted in place by key 0 on every read. This overrides any order that one
        ' of the GetPartecipanti_ methods left behind.
        _Partecipanti.Sort(New Partecipante_Sort(0)) ' sort su ordine di partenza( pettorale))
      Catch ex As Exception
        MsgBox("unable to sort Partecipanti su ordine di partenza))")
      End Try
      Return _Partecipanti
    End Get
    Set(value As List(Of Partecipante_gara))
      _Partecipanti = value
    End Set
  End Property


  Public Sub New(pManifestazione As Manifestazione,
                                pdata As String, pora As String, pdescrizione As String,
                                pTipo As TipoFaseEnum, pCodiceGara As String, pEventoId As String, pFaseId As String)
    ' Phase and event IDs are trimmed here, so the later string comparisons against trimmed row
    ' values match.
    _IndiceEvento = New IndiceEvento(pCodiceGara, pFaseId.Trim(), pEventoId.Trim(), pdescrizione, pdata, pora)
    _Manifestazione = pManifestazione
    _Tipo = pTipo
    _LastRefresh = Date.MinValue
    _TabGara = "GARA" & _IndiceEvento.GaraID
  End Sub

  Public Overrides Function ToString() As String
    Return Descrizione
  End Function

  Public Function UpdateAfterRefresh() As Boolean

    ' A rebuild happens only when the Gara reports a refresh newer than this instance's own
    ' timestamp. The return value says whether a rebuild happened.
    If _Manifestazione.getgara(CodiceGara).Lastrefresh > _LastRefresh Then
      UpdateMeFromGara()
      ' N.B. leggo SEMPRE le staff
      updateFGDNS()
      ' Uses the local clock, not the Gara's time. Later comparisons are made against this value.
      _LastRefresh = Now()
      Return True
    End If
    Return False

  End Function
  ''' <summary>
  ''' Does nothing in the base class. Only subclasses fill the participant list.
  ''' </summary>
  Public Overridable Sub UpdateMeFromGara()

  End Sub

  Public Function refresh() As Boolean
    ' The Gara reloads first, so the check that follows sees its new refresh time.
    _Manifestazione.getgara(CodiceGara).Refresh()
    Return UpdateAfterRefresh()
  End Function

  Public Function GetPartecipanti_Presentazione() As List(Of Partecipante_gara)
    Dim lista As List(Of Partecipante_gara)
    lista = CType(Partecipanti, List(Of Partecipante_gara))
    ' Sorts the same list instance that Partecipanti returns, so other holders of that list also
    ' see it reordered.
    lista.Sort(New Partecipante_Sort(4)) ' pettorale
    Return lista
  End Function

  Public Function GetPartecipanti_Risultati(IsAscending As Boolean) As List(Of Partecipante_gara)

    Dim lista As List(Of Partecipante_gara)
    lista = CType(Partecipanti, List(Of Partecipante_gara))
    If IsAscending Then
      ' Keys 5 and 6 are the two result orders; the Boolean picks between them.
      lista.Sort(New Partecipante_Sort(5)) ' Ordine di arrivo
    Else
      lista.Sort(New Partecipante_Sort(6)) ' Ordine easy di arrivo
    End If
    Return lista
  End Function

  Public Function GetPartecipanti_ClassificaF() As List(Of Partecipante_gara)

    Dim lista As List(Of Partecipante_gara)
    lista = CType(Partecipanti, List(Of Partecipante_gara))
    ' Uses the same key 4 as GetPartecipanti_Presentazione, so both give the same order.
    lista.Sort(New Partecipante_Sort(4)) ' Ordine di classificaF
    Return lista
  End Function

  Public Function GetPartecipanteByPettorale(Pettorale As String) As Partecipante
    Dim res As Partecipante_gara = Nothing
    ' Reading Partecipanti may trigger a refresh and re-sort. Comparison uses trimmed bib values,
    ' only the first match is returned, and Nothing is returned when none matches.
    For Each par As Partecipante_gara In Partecipanti
      If par.identificativoGara.Trim() = Pettorale.Trim() Then
        res = par
        Exit For
      End If
    Next
    Return res
  End Function

#Region "Staffette_DNS"
  ''' <summary>
  ''' Runs after every rebuild. UpdateMeFromGara creates new participant objects, so earlier DNS
  ''' flags are lost and must be set again from FGDNS.
  ''' </summary>
  Private Sub updateFGDNS()
    ' aggiorna le staffette DNS se la gestione è attiva
    Dim rdns As DataRowCollection
    Dim sqlexpr As String
    If _Manifestazione.is_DNSEnabled Then
      Dim fase As String
      ' The phase letter stored in FGDNS is read from the Gara's phase at index nFaseID, not taken
      ' from TipoChar.
      fase = GetGara().Fasi(indiceEvento.nFaseID).TipoFase
      ' effettua la select da FGDNS e fa l'update
      sqlexpr = "select pettorale from FGDNS where gara = '" & Replace(CodiceGara, "'", "''") & "' and fase = '" & Replace(fase, "'", "''") & "'"
      rdns = _Manifestazione.DB.Data_Select(sqlexpr)
      If rdns IsNot Nothing Then
        For Each r As DataRow In rdns
          updatePartecipanti(CType(r(0), String))
        Next
      End If
    End If

  End Sub

  ''' <summary>
  ''' Blank bibs are ignored. Every participant with the matching bib is flagged, not just the
  ''' first. The flag is only ever set to True here.
  ''' </summary>
  Private Sub updatePartecipanti(Pettorale As String)
    Pettorale = Pettorale.Trim()
    If Pettorale <> "" Then
      For Each mypart As Partecipante_gara In Partecipanti
        If mypart.identificativoGara.Trim() = Pettorale Then
          mypart.is_RitiratoDNS = True
        End If
      Next

    End If

  End Sub

#End Region

End Class

Public Class SingoloEventoCorsa
  Inherits SingoloEvento

  ''' <summary>
  ''' Stays empty until UpdateMeFromGara runs for a running or relay Gara. For other types it keeps
  ''' its previous value.
  ''' </summary>
  Private _Vento As String

  Public ReadOnly Property Vento As String
    Get
      Return _Vento
    End Get

  End Property


  Public Sub New(
                pManifestazione As Manifestazione, pdata As String, pora As String, pdescrizione As String, pTipo As TipoFaseEnum, pCodiceGara As String, pEventoId As String, pFaseId As String)
    Call MyBase.New(pManifestazione, pdata, pora, pdescrizione, pTipo, pCodiceGara, pEventoId, pFaseId)
    _Vento = ""
  End Sub

  Public Overrides Sub UpdateMeFromGara()
    ' modifica questo evento in base a quanto contenuto nella gara presente nella gestoregara.gara collection
    Dim mydt As DataRowCollection = GetGara().DettaglioGara

    ' creo l'elenco di concorrente

    Dim sbatt As String

    ' This local list hides the inherited property. The finished list is assigned through
    ' Me.Partecipanti below.
    Dim Partecipanti As New List(Of Partecipante_gara)

    ' ricavo il vento se è una corsa
    If (GetGara().TipoGaraE = Gara.TipoGaraEnum.Corsa) Or (GetGara().TipoGaraE = Gara.TipoGaraEnum.Staffetta) Then
      _Vento = Manifestazione.GetVentoForCorsa(indiceEvento)

    End If
    ' Heat membership is stored in a per-phase column; FaseID "2" gives column "Batteria2". A row
    ' belongs to this event when that column, trimmed, equals the event ID.
    sbatt = "Batteria" & indiceEvento.FaseID
    For Each Row As DataRow In mydt
      If Trim(CStr(Row(sbatt))) = indiceEvento.EventoID Then
        Dim a As Atleta_Gara
        a = getAtletaFromDataRow(Row)
        Partecipanti.Add(a)

      End If
    Next
    ' Replaces the whole list through the setter, which does not sort; the next read of
    ' Partecipanti sorts it.
    Me.Partecipanti = Partecipanti

  End Sub

  'N.B. la _Partecipanti deve essere già stata creata
  '     in pratica questa deve ESSERE la parte dell'aggiornamento
  Private Function getAtletaFromDataRow(r As DataRow) As Atleta_Gara

    Dim recordAtleta_str As String
    Dim RisFin_str As String = ""

    ' Every per-phase column name has the phase ID appended, in the same way as the heat column.
    recordAtleta_str = getFieldString(r("Record" & indiceEvento.FaseID))
    ' Recupero la classifica e se presente la metto in risfinale
    RisFin_str = getFieldString(r("Classifica" & indiceEvento.FaseID))
    If Manifestazione.getgara(indiceEvento.GaraID).isGaraCorsa Then
      If CType(Manifestazione.getgara(indiceEvento.GaraID), GaraCorsa).isCampestreStrada Then
        'nel data_base accesso la colonna dove scrivo la classifica è ClassificaF<fase>
        'quella classifica è la finale,che in campestre/strada coincide con la classifica di gara
        RisFin_str = getFieldString(r("Classificaf" & indiceEvento.FaseID)).Trim()

      End If
    End If

    ' The lane column "Corsia<fase>" fills the position argument. A single performance string
    ' becomes a cPrestazioneCorsa.
    Return New Atleta_Gara(
          getFieldString((r("nome"))),
          getFieldString((r("Cognome"))),
          getFieldString((r("Corsia" & indiceEvento.FaseID))),
          getFieldString((r("Pettorale" & indiceEvento.FaseID))),
          getFieldString((r("NTessera"))),
          getFieldString((r("SocGara"))),
          getFieldString((r("DatNas"))),
          getFieldString((r("TipoCL" & indiceEvento.FaseID))),
          RisFin_str,
          getFieldString((r("Passaggio" & indiceEvento.FaseID))),
          getFieldString((r("Piazzamento" & indiceEvento.FaseID))),
          getFieldString((r("PuntiTot"))),
          getFieldString((r("Titolo"))),
          New cPrestazioneCorsa(getFieldString((r("Prestazione" & indiceEvento.FaseID)))),
          getFieldString((r("denominazione"))),
          getFieldString((r("Abbreviazione"))),
          getFieldString((r("CodRegione"))),
          getFieldString(r("CodProvincia")),
          getFieldString((r("Nominativo"))),
          getFieldString(r("ClassificaF" & indiceEvento.FaseID)),
          recordAtleta_str)

  End Function


End Class

Public Class SingoloEventoLancio
  Inherits SingoloEvento

  Public Sub New(
                pManifestazione As Manifestazione, pdata As String, pora As String, pdescrizione As String, pTipo As TipoFaseEnum, pCodiceGara As String, pEventoId As String, pFaseId As String)
    Call MyBase.New(pManifestazione, pdata, pora, pdescrizione, pTipo, pCodiceGara, pEventoId, pFaseId)
  End Sub

  ''' <summary>
  ''' Works like the running version, but membership is read from "Gruppo&lt;fase&gt;" and no wind
  ''' is taken for the event.
  ''' </summary>
  Public Overrides Sub UpdateMeFromGara()
    ' modifica questo evento in base a quanto contenuto nella gara presente nella gestoregara.gara collection
    Dim mydt As DataRowCollection = GetGara().DettaglioGara

    ' creo l'elenco di concorrente

    Dim Partecipanti As New List(Of Partecipante_gara)
    Dim sgruppo As String

    sgruppo = "Gruppo" & indiceEvento.FaseID
    For Each Row As DataRow In mydt
      If Trim(CStr(Row(sgruppo))) = indiceEvento.EventoID Then
        Partecipanti.Add(getAtletaFromDataRow(Row))

      End If
    Next
    Me.Partecipanti = Partecipanti
  End Sub

  'N.B. la _Partecipanti deve essere già stata creata
  '     in pratica questa deve ESSERE la parte dell'aggiornamento
  Private Function getAtletaFromDataRow(r As DataRow) As Atleta_Gara

    Dim recordAtleta_str As String

    recordAtleta_str = getFieldString((r("Record" & indiceEvento.FaseID)))
    ' The position argument comes from "Numero<fase>" instead of a lane. The six attempts and
    ' their winds use the phase ID followed by the attempt number; with FaseID "1", attempt 3
    ' reads "Prestazione13" and "Vento13", and the best values come from "migliore1" and
    ' "VentoMigliore1".
    Return New Atleta_Gara(
          getFieldString(r("nome")),
          getFieldString(r("Cognome")),
          getFieldString(r("Numero" & indiceEvento.FaseID)),
          getFieldString(r("Pettorale" & indiceEvento.FaseID)),
          getFieldString(r("NTessera")),
          getFieldString(r("SocGara")),
          getFieldString(r("DatNas")),
          getFieldString(r("TipoCL" & indiceEvento.FaseID)),
          getFieldString(r("Classifica" & indiceEvento.FaseID)),
          getFieldString(r("Passaggio" & indiceEvento.FaseID)),
          getFieldString(r("Piazzamento" & indiceEvento.FaseID)),
          getFieldString(r("PuntiTot")),
          getFieldString(r("Titolo")),
          New cPrestazioneLancioLungoPeso(
          getFieldString(r("migliore" & indiceEvento.FaseID)),
          getFieldString(r("Prestazione" & indiceEvento.FaseID & "1")),
          getFieldString(r("Prestazione" & indiceEvento.FaseID & "2")),
          getFieldString(r("Prestazione" & indiceEvento.FaseID & "3")),
          getFieldString(r("Prestazione" & indiceEvento.FaseID & "4")),
          getFieldString(r("Prestazione" & indiceEvento.FaseID & "5")),
          getFieldString(r("Prestazione" & indiceEvento.FaseID & "6")),
          getFieldString(r("Vento" & indiceEvento.FaseID & "1")),
          getFieldString(r("Vento" & indiceEvento.FaseID & "2")),
          getFieldString(r("Vento" & indiceEvento.FaseID & "3")),
          getFieldString(r("Vento" & indiceEvento.FaseID & "4")),
          getFieldString(r("Vento" & indiceEvento.FaseID & "5")),
          getFieldString(r("Vento" & indiceEvento.FaseID & "6")),
          getFieldString(r("VentoMigliore" & indiceEvento.FaseID))
          ),
          getFieldString(r("denominazione")),
          getFieldString(r("Abbreviazione")),
          getFieldString(r("CodRegione")),
          getFieldString(r("CodProvincia")),
          getFieldString(r("Nominativo")),
          getFieldString(r("ClassificaF" & indiceEvento.FaseID)),
          recordAtleta_str)


  End Function

End Class

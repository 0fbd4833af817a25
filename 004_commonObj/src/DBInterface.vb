' Provides a common base for database access over OLE DB. A shared factory picks a concrete
' subclass by database type, and the constructor opens one connection that stays in conn. Public
' query methods forward to protected Int_ members: the subclass supplies most of them, and three
' have overridable defaults here. Raw SQL goes through Data_Select, which reuses conn and, on
' failure, restarts it through RestartDb, Close_Db and Open_database and retries. Static helpers
' turn DBNull into empty defaults, and Dispose releases the connection once.
Imports System.Data.OleDb

Public MustInherit Class DBInterface
    Implements IDisposable
    Protected _ConnectionString As String
    ''' <summary>
    ''' The single connection opened by the constructor and replaced by each RestartDb; Data_Select
    ''' builds its adapters on it.
    ''' </summary>
    Protected conn As OleDbConnection
    Public _dbType As Integer
    Public _Manifestazione As Manifestazione
    ''' <summary>
    ''' An empty string means the constructor opened the connection; New_DBInterface discards any
    ''' instance where it is not empty.
    ''' </summary>
    Public ErrMsg As String = ""
    Private disposedValue As Boolean ' Per rilevare chiamate ridondanti
    ''' <summary>
    ''' Each Int_ member is supplied by a concrete subclass and is reached from outside through the
    ''' public wrapper of the same name further down.
    ''' </summary>
    Protected MustOverride Function Int_isFGDNSEnabled() As Boolean
    Protected MustOverride Function Int_GetGeneraleRK() As RK_DatiGenerali
    Protected MustOverride Function Int_getRecord(ByVal pgara As Gara) As OfficialRecords
    Protected MustOverride Function Int_getTurnoExtraData(ByVal garaid As String, ByVal faseidS As String, ByVal Turnoid As String) As TurnoDatiGenerali
    Protected MustOverride Function Int_get_Gare(ByVal def_Language As Integer) As Generic.List(Of Gara)
    Protected MustOverride Function Int_GetPettoralePedana(ByVal garaidx As IndiceEvento) As cPettoraliPedana
    Protected MustOverride Function Int_GetSocRegole() As Generic.List(Of SocRegole)
    Protected MustOverride Function Int_GetSocRegole_Classifica(ByVal socReg_Codice As String, ByRef sGareTot As String, ByRef sGareDone As String) As Generic.List(Of SocRegole_Classifica)
    Protected MustOverride Function Int_Get_ListaGareCombinate(ByVal CombinataId As String) As Generic.List(Of String)
    Protected MustOverride Function Int_Get_Combinate() As Generic.List(Of IndiceGara)
    Protected MustOverride Function Int_Get_Manifestazione_DatiGenerali(ByVal Manifestazione_Id As Integer, ByVal Federazione_Id As Integer) As Manifestazione_DatiGenerali
    Protected MustOverride Function Int_Get_Combinate_Classifica(ByVal pGaraID As String, ByRef sGareTot As String, ByRef sGareDone As String, ByVal formato_Nominativo As Integer) As Generic.List(Of Classifica_Combinate)
    Protected MustOverride Function Int_Get_Lista_Progressioni_Alto(ByVal p_Gara As Gara) As Generic.List(Of Progressione)
    Protected MustOverride Sub Int_Get_Refresh_Dati_Gara(ByVal pGara As Gara)
    Protected MustOverride Function Int_Get_updateFGDNS(ByVal g As Gara, ByVal nfaseId As Integer) As Generic.List(Of String)
    Protected MustOverride Function Int_GetMedagliere() As Generic.List(Of Medagliere_Item)

    ''' <summary>
    ''' Opens the connection during construction, so an instance is either connected or carries the
    ''' failure text in ErrMsg; a bad connection string throws nothing here.
    ''' </summary>
    Protected Sub New(ByVal ConnString As String, ByVal p_dbType As Integer)
        _ConnectionString = ConnString
        _dbType = p_dbType
        ErrMsg = Open_database()
    End Sub

    ''' <summary>
    ''' Returns Nothing both for an unknown type and for a connection that failed to open. For
    ''' example, MySql with an unreachable server builds an instance whose ErrMsg is set, and that
    ''' instance is disposed here before Nothing is returned, so callers must test for Nothing.
    ''' </summary>
    Public Shared Function New_DBInterface(ByVal ConnString As String, ByVal p_DBType As Integer) As DBInterface
        Dim rVal As DBInterface
        Select Case p_DBType
            Case PRM_DatabaseSettings.DatabaseTypeENUM.Access
                rVal = New AccessDb(ConnString)
            Case PRM_DatabaseSettings.DatabaseTypeENUM.MSSql
                rVal = New MSSqlDbInterface(ConnString)
            Case PRM_DatabaseSettings.DatabaseTypeENUM.MySql
                rVal = New MySqlDbInterface(ConnString)
            Case Else
                rVal = Nothing
        End Select
        If (rVal IsNot Nothing) AndAlso (rVal.ErrMsg <> "") Then
            rVal.Dispose()
            rVal = Nothing
        End If
        Return rVal
    End Function
    ''' <summary>
    ''' Only the explicit path (disposing True) releases the connection and drops the Manifestazione
    ''' reference; disposedValue turns repeated calls into no-ops.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                _Manifestazione = Nothing
                If conn IsNot Nothing Then
                    conn.Dispose()
                End If
            End If
            Me.disposedValue = True
        End If
    End Sub
#Region " IDisposable Support "
    ' Codice aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
    ''' <summary>
    ''' Maps the numeric code stored as text to the race type. "9" and any unknown or empty code
    ''' both fall back to Folder, so "7" yields Folder rather than an error.
    ''' </summary>
    Public Shared Function Get_TipoGaraE_From_TipoGara(ByVal p_TipoGara As String) As Gara.TipoGaraEnum
        Dim lTipoGaraE As Gara.TipoGaraEnum
        Select Case p_TipoGara
            Case "1"
                lTipoGaraE = Gara.TipoGaraEnum.Corsa
            Case "2"
                lTipoGaraE = Gara.TipoGaraEnum.Alto
            Case "3"
                lTipoGaraE = Gara.TipoGaraEnum.lungo
            Case "4"
                lTipoGaraE = Gara.TipoGaraEnum.disco
            Case "5"
                lTipoGaraE = Gara.TipoGaraEnum.peso
            Case "6"
                lTipoGaraE = Gara.TipoGaraEnum.Staffetta
            Case "9"
                lTipoGaraE = Gara.TipoGaraEnum.Folder
            Case Else
                lTipoGaraE = Gara.TipoGaraEnum.Folder
        End Select
        Return lTipoGaraE
    End Function

    Public Property ConnectionString() As String
        Get
            Return _ConnectionString
        End Get
        Set(ByVal Value As String)
            _ConnectionString = Value
        End Set
    End Property
    ''' <summary>
    ''' Converts the integer DBType to the enum, so an integer outside the enum comes back as that
    ''' raw value.
    ''' </summary>
    Public ReadOnly Property dbTypeE() As PRM_DatabaseSettings.DatabaseTypeENUM
        Get
            Return Me.DBType
        End Get
    End Property
    Public Property DBType() As Integer
        Get
            Return _dbType
        End Get
        Set(ByVal Value As Integer)
            _dbType = Value
        End Set
    End Property


    ''' <summary>
    ''' Each call builds a new, unopened connection from the current connection string, so changing
    ''' ConnectionString affects only later opens.
    ''' </summary>
    Protected Function GetConnection() As OleDbConnection
        Return (New OleDbConnection(_ConnectionString))
    End Function
    ''' <summary>
    ''' Replaces conn and returns "" on success, or a message naming the connection string on
    ''' failure; the exception detail is not kept.
    ''' </summary>
    Protected Function Open_database() As String
        Dim sErr As String = ""
        Try
            conn = GetConnection()
            conn.Open()
        Catch Exp1 As Exception
            sErr = "ATTENZIONE! Errore connessione a database :  " & _ConnectionString
        End Try
        Return sErr
    End Function
    ''' <summary>
    ''' Close errors are swallowed, and the connection is disposed in every case so RestartDb can
    ''' replace it.
    ''' </summary>
    Public Sub Close_Db()
        Try
            If Not (conn Is Nothing) Then
                conn.Close()
            End If
        Catch Exp4 As Exception
        Finally
            conn.Dispose()
        End Try
    End Sub
    Public Function RestartDb() As String
        Close_Db()
        Return Open_database()
    End Function

    ''' <summary>
    ''' Returns the first row of the result, or Nothing when the query failed after all retries or
    ''' returned no rows.
    ''' </summary>
    Public Function Data_Select1(ByVal sql As String) As DataRow
        Dim allrr = Data_Select(sql)
        If allrr IsNot Nothing Then
            If allrr.Count > 0 Then
                Return allrr(0)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Fills a new DataSet through the shared connection and returns the rows of its first table,
    ''' or Nothing when every attempt fails.
    ''' </summary>
    Public Function Data_Select(ByVal sql As String) As DataRowCollection

        Dim dataset As DataSet = New DataSet
        Dim ret As DataRowCollection = Nothing
        Dim Diagnostico As String = ""
        ' This local ErrMsg hides the field, so a reconnection failure here is shown in a message
        ' box but never stored on the instance.
        Dim ErrMsg As String = ""

        ' Allows up to four attempts. A success sets NumTrial to 0, and the decrement below makes
        ' it -1, which ends the loop. Each failure restarts the connection and counts down 4, 3,
        ' 2, 1, 0, so the fourth failure stops the loop.
        Dim NumTrial As Integer = 4
        Do
            Try
                Dim dataAdapter As OleDbDataAdapter = New OleDbDataAdapter(sql, conn)
                Try

                    dataAdapter.Fill(dataset)
                    NumTrial = 0
                    ret = dataset.Tables(0).Rows
                    ' Clearing both messages means that an earlier failed attempt followed by a
                    ' success shows no message box.
                    Diagnostico = ""
                    ErrMsg = ""
                Catch ex As Exception
                    Diagnostico = "Diagnostico errore non bloccante in accesso ai dati  native error:" & ex.ToString()
                    dataAdapter.Dispose()

                    ' Reopening conn before the next try lets a dropped connection recover within
                    ' the same call.
                    ErrMsg = RestartDb()

                End Try
            Catch ex1 As Exception
                ' A failure outside Fill, such as in building the adapter, also triggers a
                ' reconnect but leaves Diagnostico as it was.
                ErrMsg = RestartDb()
            End Try
            NumTrial -= 1
        Loop While (NumTrial > 0)
        ' The Fill diagnostic takes precedence; the reconnection message is shown only when no
        ' Fill error remains from the last attempt.
        If (Diagnostico <> "") Then
            MsgBox(Diagnostico)
        Else
            If (ErrMsg <> "") Then
                MsgBox(" Errore riconnessione al Database :" & ErrMsg)
            End If
        End If


        Return ret

    End Function
    ''' <summary>
    ''' DBNull reads as False; other values go through CBool, so 0 gives False and -1 gives True.
    ''' </summary>
    Public Shared Function db2Bool(ByVal o As Object) As Boolean
        If TypeOf (o) Is DBNull Then
            Return False
        Else
            Return CBool(o)
        End If

    End Function

    ''' <summary>
    ''' DBNull reads as the empty string; other values are converted with CStr.
    ''' </summary>
    Public Shared Function GetFieldString(ByVal o As Object) As String

        If TypeOf (o) Is DBNull Then
            Return ""
        Else
            Return CStr(o)
        End If

    End Function
    ''' <summary>
    ''' Nothing, DBNull and text that does not parse as an integer all give 0. For example, "42"
    ''' gives 42, but "4.5" gives 0 because TryParse resets the output on failure.
    ''' </summary>
    Shared Function Db2int(ByVal d As Object) As Integer
        Dim rVal As Integer = 0
        If (d IsNot Nothing) AndAlso (Not IsDBNull(d)) Then
            Integer.TryParse(d, rVal)
        End If
        Return rVal
    End Function
    Shared Function Db2str(ByVal d As Object) As String
        Return GetFieldString(d)
    End Function
    ''' <summary>
    ''' Uses its own short-lived connection rather than conn and reads the OLE DB Tables schema
    ''' rowset, where column 2 is the table name and column 3 the table type.
    ''' </summary>
    Public Function ExistsTable(ByVal Tablename As String) As Boolean
        ExistsTable = False
        Try
            Dim dbconn As OleDbConnection = GetConnection()
            dbconn.Open()
            Dim schemaTable As DataTable = dbconn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, Nothing})
            Dim pd As Integer
            For pd = 0 To schemaTable.Rows.Count - 1
                Dim sType As String = CStr(schemaTable.Rows(pd)(3))
                ' Only base tables count, so a view or system table with that name gives False;
                ' the name comparison ignores case.
                If sType = "TABLE" Then
                    If CStr(schemaTable.Rows(pd)(2)).ToUpper = Tablename.ToUpper Then
                        ExistsTable = True
                        Exit For
                    End If
                End If
            Next
            dbconn.Close()
        Catch exc As Exception
            ' Errors are shown to the user, and the result stays False unless a match was already
            ' found.
            MsgBox(exc.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Each public method below forwards its arguments unchanged to the matching Int_ member, so
    ''' its behaviour comes from the subclass or from the base default.
    ''' </summary>
    Public Function IsFGDNSEnabled() As Boolean
        Return Int_isFGDNSEnabled()
    End Function

    Public Function GetRecord(ByVal pgara As Gara) As OfficialRecords
        Return Int_getRecord(pgara)
    End Function
    Public Function GetTurnoExtraData(ByVal garaid As String, ByVal faseidS As String, ByVal Turnoid As String) As TurnoDatiGenerali
        Return Int_getTurnoExtraData(garaid, faseidS, Turnoid)
    End Function
    Public Function Get_Gare(ByVal def_Language As Integer) As Generic.List(Of Gara)
        Return Int_get_Gare(def_Language)
    End Function
    Public Function Get_ManifestazioneValuePair_List() As Generic.List(Of ManifestazioneValuePair)
        Return Int_get_ManifestazioneValuePair_List()
    End Function
    Public Function Check_Exists_Manifestazione(ByVal p_Id_Manifestazione As Integer, ByVal p_Id_Federazione As Integer) As Boolean
        Return Int_check_Exists_Manifestazione(p_Id_Manifestazione, p_Id_Federazione)
    End Function
    Public Function GetPettoralePedana(ByVal garaidx As IndiceEvento) As cPettoraliPedana
        Return Int_GetPettoralePedana(garaidx)
    End Function
    Public Function GetSocRegole() As Generic.List(Of SocRegole)
        Return Int_GetSocRegole()
    End Function
    ''' <summary>
    ''' sGareTot and sGareDone are passed ByRef so that values set by the implementation reach the
    ''' caller.
    ''' </summary>
    Public Function GetSocRegole_Classifica(ByVal socReg_Codice As String, ByRef sGareTot As String, ByRef sGareDone As String) As Generic.List(Of SocRegole_Classifica)
        Return Int_GetSocRegole_Classifica(socReg_Codice, sGareTot, sGareDone)
    End Function
    Public Function Get_ListaGareCombinate(ByVal CombinataId As String) As Generic.List(Of String)
        Return Int_Get_ListaGareCombinate(CombinataId)
    End Function
    Public Function Get_Combinate() As Generic.List(Of IndiceGara)
        Return Int_Get_Combinate()
    End Function
    Public Function Get_Manifestazione_DatiGenerali(ByVal Manifestazione_Id As Integer,
                                                    ByVal Federazione_Id As Integer) As Manifestazione_DatiGenerali
        Return Int_Get_Manifestazione_DatiGenerali(Manifestazione_Id, Federazione_Id)
    End Function
    Public Function Get_Combinate_Classifica(ByVal pGaraID As String, ByRef sGareTot As String, ByRef sGareDone As String,
                                             ByVal formato_Nominativo As Integer) As Generic.List(Of Classifica_Combinate)
        Return Int_Get_Combinate_Classifica(pGaraID, sGareTot, sGareDone, formato_Nominativo)
    End Function
    ''' <summary>
    ''' When records are disabled, an empty RK_DatiGenerali is returned without touching the
    ''' database.
    ''' </summary>
    Public Function GetGeneraleRK(ByVal IsDBRecordEnabled As Boolean) As RK_DatiGenerali

        If (IsDBRecordEnabled = False) Then
            Return New RK_DatiGenerali
        End If

        Return Int_GetGeneraleRK()

    End Function
    Public Function Get_Ultimi3Partecipanti(ByVal Formato_Nominativo As Integer,
                                            ByVal nfaseId As String, ByVal p_gara As Gara) As Generic.List(Of Atleta_Gara)
        Return int_get_Ultimi3Partecipanti(Formato_Nominativo, nfaseId, p_gara)
    End Function
    Public Function Get_Lista_Progressioni_Alto(ByVal p_Gara As Gara) As Generic.List(Of Progressione)
        Return Int_Get_Lista_Progressioni_Alto(p_Gara)
    End Function
    Public Function Get_updateFGDNS(ByVal g As Gara, ByVal nFaseId As Integer) As Generic.List(Of String)
        Return Int_Get_updateFGDNS(g, nFaseId)
    End Function
    Public Function getMedagliere() As Generic.List(Of Medagliere_Item)
        Return Int_GetMedagliere()
    End Function
    Public Sub Get_Refresh_Dati_Gara(ByVal pGara As Gara)
        Int_Get_Refresh_Dati_Gara(pGara)
    End Sub
    ''' <summary>
    ''' The default for subclasses that do not override this is an empty list.
    ''' </summary>
    Protected Overridable Function Int_get_ManifestazioneValuePair_List() As Generic.List(Of ManifestazioneValuePair)
        Return New Generic.List(Of ManifestazioneValuePair)
    End Function
    ''' <summary>
    ''' The default reports every event as existing, so callers see False only if a subclass
    ''' overrides it.
    ''' </summary>
    Protected Overridable Function Int_check_Exists_Manifestazione(ByVal p_Id_Manifestazione As Integer, ByVal p_Id_Federazione As Integer) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Reads only the last phase of the race, so p_gara.Fasi must hold at least one phase.
    ''' Participants with an empty U3Ordine are skipped. The rest are copied in list order into new
    ''' Atleta_Gara objects that use the requested name format and an empty final argument.
    ''' </summary>
    Protected Overridable Function int_get_Ultimi3Partecipanti(ByVal Formato_Nominativo As Integer, ByVal nfaseid As String, ByVal p_gara As Gara) As Generic.List(Of Atleta_Gara)
        Dim l As New Generic.List(Of Atleta_Gara)

        Dim Last_Fase = p_gara.Fasi(p_gara.Fasi.Length - 1)
        Dim Lista_Partecipanti_ As Generic.List(Of Partecipante_gara) = Last_Fase.Partecipanti

        For Each partecipante_gara_item As Atleta_Gara In Lista_Partecipanti_
            If (partecipante_gara_item.U3Ordine <> "") Then
                l.Add(New Atleta_Gara(partecipante_gara_item.Nome, partecipante_gara_item.Cognome, partecipante_gara_item.U3Ordine, partecipante_gara_item.PettoraleGara,
                                      partecipante_gara_item.NumeroTessera, partecipante_gara_item.Squadra, partecipante_gara_item.Data_nascita_gg_MM_yyyy, partecipante_gara_item.TipoCL,
                                      partecipante_gara_item.Classifica, partecipante_gara_item.Passaggio, partecipante_gara_item.Piazzamento, partecipante_gara_item.PuntiTot,
                                      partecipante_gara_item.Titolo, partecipante_gara_item.Prestazione, partecipante_gara_item.SocDescrizione, partecipante_gara_item.SocDescrizioneAbbreviata,
                                      partecipante_gara_item.SocCodRegione, partecipante_gara_item.SocCodProvincia, partecipante_gara_item.AtletiNominativo, partecipante_gara_item.Classificaf,
                                      partecipante_gara_item.record, Formato_Nominativo, partecipante_gara_item.U3Ordine, partecipante_gara_item.SeasonBest, partecipante_gara_item.PersonalBest, ""))
            End If
        Next

        Return l
    End Function


End Class

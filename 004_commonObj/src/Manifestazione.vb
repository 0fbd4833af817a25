' Loads and caches one event's general data, its races and a status object per race through a
' DBInterface built from the connection settings. It answers queries for race lists, rankings,
' medal tables, bibs and wind. Construction order matters: the status dictionary and the database
' back-reference are set first. Then GetManifestazione reads general data, creates the race list
' and calls refresh to load races and register statuses. Race lists are built as IndiceGara
' entries against comparedate, which each list build resets to thirty minutes before now.
Imports commonObj.PRM_DatabaseSettings

''' <summary>
''' Plain holder for the header fields returned by Get_Manifestazione_DatiGenerali. dtDataInizio and
''' dtDataFine parse datainizio and DataFine as dd/MM/yyyy.
''' </summary>
Public Class Manifestazione_DatiGenerali
    Public intestazione1 As String
    Public intestazione2 As String
    Public intestazione3 As String

    Public datainizio As String
    Public DataFine As String
    Public Organizzazione As String
    Public sponsor As String
    Public Località As String
    Public ElaborazioneCronometraggio As String

End Class
Public Class Manifestazione
    Private _DatiGenerali As New Manifestazione_DatiGenerali

    Public _RK_TipoRecord1 As String
    Public _RK_TipoRecord2 As String
    Public _RK_TipoRecord3 As String
    Public is_DNSEnabled As Boolean
    Public def_language As Integer
    Public Formato_Nominativo As Integer

    Private _RK_DatiGenerali As New RK_DatiGenerali



    Public ReadOnly Property DatiGenerali As Manifestazione_DatiGenerali
        Get
            Return _DatiGenerali
        End Get
    End Property

    Public ReadOnly Property RK_DatiGenerali As RK_DatiGenerali
        Get
            Return _RK_DatiGenerali
        End Get
    End Property
    Private _id_Federazione As Integer

    Public ReadOnly Property ID_Federazione As Integer
        Get
            Return _id_Federazione
        End Get
    End Property
    Private _Id_Manifestazione As Integer

    Public ReadOnly Property ID_Manifestazione As Integer
        Get
            Return _Id_Manifestazione
        End Get
    End Property
    Private _Codice_Manifestazione As String

    Public ReadOnly Property Codice_Manifestazione As String
        Get
            Return _Codice_Manifestazione
        End Get
    End Property

    ''' <summary>
    ''' The RK_ properties read from _RK_DatiGenerali, which GetGeneraleRK can replace, so their
    ''' values can change after that call.
    ''' </summary>
    Public ReadOnly Property RK_IsIndoor As Boolean
        Get
            Return _RK_DatiGenerali.RK_IsIndoor
        End Get
    End Property


    Public ReadOnly Property RK_IsRecordEnabled As Boolean
        Get
            Return _RK_DatiGenerali.RK_IsRecordEnabled
        End Get
    End Property
    Public ReadOnly Property RK_IsPersonalBest As Boolean
        Get
            Return _RK_DatiGenerali.RK_IsPersonalBest
        End Get
    End Property
    ''' <summary>
    ''' Default indexer: manifestazione(i) passes i on to the default property of RK_DatiGenerali.
    ''' </summary>
    Default Public ReadOnly Property RK_Records(ByVal index As Integer) As String
        Get
            Return _RK_DatiGenerali(index)
        End Get
    End Property
    Public ReadOnly Property RK_RecordsLen As Integer
        Get
            Return _RK_DatiGenerali.RK_RecordsLen
        End Get
    End Property

    ''' <summary>
    ''' Set to Now at the start of each getListaGare call, so callers can tell when the race list
    ''' was last built.
    ''' </summary>
    Private _LastGetListaGareDone As Date
    Public ReadOnly Property lastGetListaGareDone As Date
        Get
            Return _LastGetListaGareDone
        End Get
    End Property

    ''' <summary>
    ''' Reference time for next-event selection in IndiceGara. updateComparedate overwrites it on
    ''' every getListaGare and getListaGareComposte call, so a value set from outside lasts only
    ''' until the next list build.
    ''' </summary>
    Private _Comparedate As Date
    Public Property comparedate As Date
        Get
            Return _Comparedate
        End Get
        Set(value As Date)
            _Comparedate = value
        End Set
    End Property


    Private _Db As DBInterface
    Public ReadOnly Property DB As DBInterface
        Get
            Return _Db
        End Get
    End Property
    Private _InitOk As Boolean
    Private _Gare As List(Of Gara)
    ''' <summary>
    ''' Status objects per race code. UpdateGaraStatus adds them and nothing here removes them, so
    ''' flags survive a reload of the race list.
    ''' </summary>
    Private _StatusGare As Dictionary(Of String, Gara_Status)

    Public ReadOnly Property intestazione1 As String
        Get
            Return _DatiGenerali.intestazione1
        End Get
    End Property
    Public ReadOnly Property intestazione2 As String
        Get
            Return _DatiGenerali.intestazione2
        End Get
    End Property
    Public ReadOnly Property intestazione3 As String
        Get
            Return _DatiGenerali.intestazione3
        End Get
    End Property


    ''' <summary>
    ''' Parses with the it-IT date format. A missing value gives the default Date (year 1), and text
    ''' not in dd/MM/yyyy form throws FormatException.
    ''' </summary>
    Public ReadOnly Property dtDataInizio As Date
        Get
            Dim retdate As Date
            If _DatiGenerali.datainizio IsNot Nothing Then
                retdate = Date.ParseExact(_DatiGenerali.datainizio, "dd/MM/yyyy", New System.Globalization.CultureInfo("it-IT", False).DateTimeFormat)
            Else
                retdate = Nothing
            End If
            Return retdate
        End Get
    End Property
    Public ReadOnly Property dtDataFine As Date
        Get
            Dim retdate As Date
            If _DatiGenerali.DataFine IsNot Nothing Then
                retdate = Date.ParseExact(_DatiGenerali.DataFine, "dd/MM/yyyy", New System.Globalization.CultureInfo("it-IT", False).DateTimeFormat)
            Else
                retdate = Nothing
            End If
            Return retdate
        End Get
    End Property

    Public ReadOnly Property datainizio As String
        Get
            Return _DatiGenerali.datainizio
        End Get
    End Property


    Public ReadOnly Property DataFine As String
        Get
            Return _DatiGenerali.DataFine
        End Get
    End Property

    Public ReadOnly Property Organizzazione As String
        Get
            Return _DatiGenerali.Organizzazione
        End Get
    End Property

    Public ReadOnly Property sponsor As String
        Get
            Return _DatiGenerali.sponsor
        End Get
    End Property


    Public ReadOnly Property Località As String
        Get
            Return _DatiGenerali.Località

        End Get
    End Property

    Public ReadOnly Property ElaborazioneCronometraggio As String
        Get
            Return _DatiGenerali.ElaborazioneCronometraggio
        End Get
    End Property
    ''' <summary>
    ''' _StatusGare must exist before GetManifestazione, because it ends in getgare, which registers
    ''' a status per race. The back-reference on _Db is set before any loading call.
    ''' </summary>
    Public Sub New(ByVal p_ConnString As String, ByVal p_DBType As Integer, ByVal p_defLanguage As Integer, ByVal p_Formato_Nominativo As Integer, ByVal p_Id_Manifestazione As Integer, ByVal p_Id_Federazione As Integer)
        _Db = DBInterface.New_DBInterface(p_ConnString, p_DBType)

        def_language = p_defLanguage
        Formato_Nominativo = p_Formato_Nominativo

        _Id_Manifestazione = p_Id_Manifestazione
        _id_Federazione = p_Id_Federazione
        _StatusGare = New Dictionary(Of String, Gara_Status)
        _Db._Manifestazione = Me

        GetManifestazione()

    End Sub

    Public Sub updateComparedate()

        ' Moving the reference back thirty minutes keeps a phase that started at 10:00 as the next
        ' event until 10:30, instead of jumping to the following phase at once.
        Me.comparedate = Now.AddMinutes(-30)

    End Sub
    ''' <summary>
    ''' Loads every race. The comparedate passed as Data1 has no effect because IsLoadAll is True.
    ''' </summary>
    Public Function getListaGare() As List(Of IndiceGara)


        Return getListaGare(Me.comparedate, True)

    End Function
    ''' <summary>
    ''' Builds one IndiceGara per loaded race. It keeps all of them, or only those whose next event
    ''' falls on Data1's day at or after Data1's time. The entries from GetCombinate are then
    ''' appended unfiltered. Returns an empty list if races were never loaded.
    ''' </summary>
    Public Function getListaGare(ByVal Data1 As Date, ByVal IsLoadAll As Boolean) As List(Of IndiceGara)
        Dim lst As New List(Of IndiceGara)
        Dim g As Gara
        Dim ig As IndiceGara
        Dim lstcomposte As New List(Of IndiceGara)

        _LastGetListaGareDone = Now
        ' Every IndiceGara below takes comparedate, so it is reset to now minus thirty minutes
        ' before the loop.
        updateComparedate()
        If _Gare IsNot Nothing Then
            For Each g In _Gare
                If g.Codice.StartsWith("9") Then

                End If
                ig = New IndiceGara(g.Codice, g.Intestazione, g.IntBreve, g.TipoGaraE, g.Fasi, Me.comparedate)
                If IsLoadAll Then
                    lst.Add(ig)
                Else
                    If ig.IsInRange(Data1) Then
                        lst.Add(ig)
                    End If
                End If
            Next

            ' GetCombinate also registers a status object for each code it returns.
            lstcomposte = GetCombinate()

            For Each ig In lstcomposte
                lst.Add(ig)
            Next


        End If

        Return lst
    End Function
    Public Function getListaGareComposte(ByVal Combinataid As String) As List(Of IndiceGara)
        ' Each id for Combinataid is resolved through getgara, and ids with no loaded race are
        ' dropped. The result is sorted with IndiceGara_Sort(1).
        Dim lstGAreid As List(Of String) = _Db.Get_ListaGareCombinate(Combinataid)
        Dim lst As New List(Of IndiceGara)
        updateComparedate()
        Dim ig As IndiceGara
        Dim g As Gara

        For Each id As String In lstGAreid
            g = getgara(id)
            If g IsNot Nothing Then
                ig = New IndiceGara(g.Codice, g.Intestazione, g.IntBreve, g.TipoGaraE, g.Fasi, Me.comparedate)
                lst.Add(ig)
            End If
        Next

        lst.Sort(New IndiceGara_Sort(1))
        Return lst
    End Function
    Public Function getMedagliere() As List(Of Medagliere_Item)
        Dim lst As List(Of Medagliere_Item)

        lst = _Db.getMedagliere()
        Return lst
    End Function



    Public Function GetSocRegole() As List(Of SocRegole)
        Dim lst As List(Of SocRegole)

        lst = _Db.GetSocRegole()
        Return lst
    End Function
    ''' <summary>
    ''' The database call fills sGareTot and sGareDone. An empty result shows a blocking message box
    ''' and still returns the empty list.
    ''' </summary>
    Public Function GetSocRegole_Classifica(ByVal socReg As SocRegole, ByRef sGareTot As String, ByRef sGareDone As String) As List(Of SocRegole_Classifica)
        Dim lst As List(Of SocRegole_Classifica)

        lst = _Db.GetSocRegole_Classifica(socReg.codice, sGareTot, sGareDone)
        If lst.Count = 0 Then
            MsgBox("SocRegole_Classifica non ci sono dati per questa selezione")
        End If
        Return lst
    End Function
    Public Function GetCombinate() As List(Of IndiceGara)
        Dim lst As List(Of IndiceGara)
        Dim Indx As IndiceGara

        lst = _Db.Get_Combinate()
        For Each Indx In lst
            UpdateGaraStatus(Indx.codice)
        Next

        Return lst
    End Function
    Public Function GetCombinate_Classifica(ByVal pGaraID As String, ByRef sGareTot As String, ByRef sGareDone As String, ByVal formato_Nominativo As Integer) As List(Of Classifica_Combinate)
        Dim lst As List(Of Classifica_Combinate)

        ' Resetting both ByRef strings before the database call means values from an earlier call
        ' are not carried over.
        sGareDone = ""
        sGareTot = ""

        lst = _Db.Get_Combinate_Classifica(pGaraID, sGareTot, sGareDone, formato_Nominativo)
        If lst.Count = 0 Then
            MsgBox("Combinate_classifica non ci sono dati per questa selezione")
        End If
        Return lst
    End Function

    ''' <summary>
    ''' Scans the whole ranking and keeps entries whose trimmed rank is at most pnumPremiati. Blank
    ''' ranks are skipped and non-numeric ones throw. With pnumPremiati 3 and ranks 1, 2, blank, 3,
    ''' 4, it returns ranks 1, 2 and 3.
    ''' </summary>
    Public Function GetCombinate_Classifica_Podio(ByVal pGaraID As String, ByVal pnumPremiati As Integer, ByVal Formato_Nominativo As Integer) As List(Of Classifica_Combinate)
        Dim lst As New List(Of Classifica_Combinate)

        ' Get complete list
        Dim sGareTot As String = ""
        Dim sGareDone As String = ""

        Dim fullLst As List(Of Classifica_Combinate) = Me.GetCombinate_Classifica(pGaraID, sGareTot, sGareDone, Formato_Nominativo)

        For Each c In fullLst
            If c.Combinata_Classifica.Trim <> "" Then
                If Integer.Parse(c.Combinata_Classifica.Trim) <= pnumPremiati Then
                    lst.Add(c)
                End If
            End If

        Next
        Return lst
    End Function
    ''' <summary>
    ''' Unlike GetCombinate_Classifica_Podio, this stops at the first rank above pNumPremiati. It
    ''' therefore relies on GetPartecipanti_ClassificaF returning entries in ascending rank order.
    ''' With a limit of 3 and ranks 1, 2, 2, 4, the result holds the first three.
    ''' </summary>
    Public Function GetPartecipanti_ClassificaF_Podio(ByVal pgara As Gara, ByVal pNumPremiati As Integer) As List(Of Partecipante_gara)
        Dim fullLst As List(Of Partecipante_gara)
        Dim lst As New List(Of Partecipante_gara)

        fullLst = pgara.GetPartecipanti_ClassificaF

        For Each partecipante In fullLst
            If partecipante.Classificaf.Trim <> "" Then
                If Integer.Parse(partecipante.Classificaf) <= pNumPremiati Then
                    lst.Add(partecipante)
                Else
                    Exit For
                End If
            End If
        Next

        Return lst
    End Function


    ''' <summary>
    ''' Codes are compared after left-padding with zeros to three characters, so "7" is looked up as
    ''' "007". Returns Nothing when no race matches.
    ''' </summary>
    Public Function getgara(ByVal garaid As String) As Gara
        For Each g In _Gare
            If g.Codice = garaid.PadLeft(3, "0"c) Then
                Return g
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Any failure, such as an unknown race or a phase or event index out of range, returns Nothing
    ''' instead of throwing.
    ''' </summary>
    Public Function GetSingoloEventoFromIndiceEvento(ByVal ie As IndiceEvento) As SingoloEvento
        Dim singEv As SingoloEvento
        Dim g As Gara

        g = getgara(ie.GaraID)
        Try
            singEv = g.Fasi(ie.nFaseID).SingoliEventi(ie.nEventoID)
        Catch ex As Exception
            singEv = Nothing
        End Try

        Return singEv
    End Function
    ''' <summary>
    ''' Reloads only the race list. refreshManifestazione reloads the general data and leaves the
    ''' races untouched.
    ''' </summary>
    Public Sub refresh()
        getgare()
    End Sub

    Public Overrides Function ToString() As String
        Return intestazione1
    End Function

    Public Sub refreshManifestazione()
        Me.GetManifestazione(True)
    End Sub
    ''' <summary>
    ''' On the first call this creates and loads the race list; on a refresh it replaces only the
    ''' general data.
    ''' </summary>
    Private Sub GetManifestazione(ByVal isrefresh As Boolean)
        _DatiGenerali = _Db.Get_Manifestazione_DatiGenerali(_Id_Manifestazione, _id_Federazione)
        If Not isrefresh Then
            _Gare = New List(Of Gara)
            refresh()
        End If
    End Sub
    Private Sub GetManifestazione()
        GetManifestazione(False)
    End Sub

    ''' <summary>
    ''' Reads the bibs once and returns both: the current one in prv and the next one in nxt, with
    ''' the found flag as the result. The other overload queries the database again for a single
    ''' value.
    ''' </summary>
    Public Function GetPedanaTV(ByVal garaidx As IndiceEvento, ByRef nxt As String, ByRef prv As String) As Boolean
        Dim pPist As cPettoraliPedana
        pPist = _Db.GetPettoralePedana(garaidx)
        prv = pPist.CurrPettorale
        nxt = pPist.NextPettorale
        Return pPist.isFound
    End Function
    Public Function GetPedanaTV(ByVal isNext As Boolean, ByVal garaIdx As IndiceEvento) As String
        Dim pPist As cPettoraliPedana
        pPist = _Db.GetPettoralePedana(garaIdx)

        If isNext Then
            Return pPist.NextPettorale
        Else
            Return pPist.CurrPettorale
        End If

    End Function
    Public Function GetVentoForCorsa(ByVal idx As IndiceEvento) As String
        Dim turno As TurnoDatiGenerali


        ' The phase type of the indexed phase selects the turn, and the event id is passed as its
        ' original string. Returns an empty string when there is no extra data.
        turno = Me.DB.GetTurnoExtraData(idx.GaraID, Me.getgara(idx.GaraID).Fasi(idx.nFaseID).TipoFase, idx.EventoID)
        If turno IsNot Nothing Then
            Return turno.Vento
        Else
            Return ""
        End If

    End Function
    Private Function GetGareList() As List(Of Gara)
        Dim lst As New List(Of Gara)

        Return lst
    End Function
    ''' <summary>
    ''' Replaces the race list with a fresh one from the database in def_language and registers a
    ''' status for any new code. Statuses of codes already present are kept.
    ''' </summary>
    Private Sub getgare()
        Me.is_DNSEnabled = _Db.IsFGDNSEnabled()
        _Gare.Clear()
        _Gare = Me.DB.Get_Gare(Me.def_language)
        For Each g In _Gare
            UpdateGaraStatus(g.Codice)
        Next
    End Sub

    Private Sub UpdateGaraStatus(ByVal key As String)
        If Not _StatusGare.ContainsKey(key) Then
            _StatusGare.Add(key, New Gara_Status(key))
        End If

    End Sub
    ''' <summary>
    ''' Returns Nothing for an unknown code instead of throwing.
    ''' </summary>
    Public Function getGaraStatus(ByVal key As String) As Gara_Status
        Dim gs As Gara_Status = Nothing
        _StatusGare.TryGetValue(key, gs)
        Return gs
    End Function

    ''' <summary>
    ''' Adds the key if it is missing, or replaces the existing status object.
    ''' </summary>
    Public Sub SetGaraStatus(ByVal key As String, ByVal o As Gara_Status)

        _StatusGare.Item(key) = o

    End Sub

    ''' <summary>
    ''' A Nothing result keeps the previous record data.
    ''' </summary>
    Public Sub GetGeneraleRK(IsDBRecordEnabled As Boolean)
        Dim rk As RK_DatiGenerali = _Db.GetGeneraleRK(IsDBRecordEnabled)
        If rk IsNot Nothing Then
            _RK_DatiGenerali = rk
        End If

    End Sub
End Class

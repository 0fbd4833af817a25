' Loads one athletics meeting from an Access database through AccessDbInterface, builds the list
' of races, and answers queries for race indexes, medal tables, society and combined rankings,
' podium cuts, TV platform bib numbers, wind and record settings. The constructor calls
' GetManifestazione, which reads DatiGenerali and, on first load only, fills _Gare through refresh
' and getgare; getgara, getListaGare, GetPedanaTV and GetVentoForCorsa all depend on that list.
' _StatusGare holds one status per race or combined code, is seeded while loading, and keeps its
' entries across reloads. Each list-building call resets comparedate to thirty minutes before now
' and hands it to every IndiceGara it builds. GetGeneraleRK must be called separately before the
' RK_ members hold anything.
Imports System.Globalization
Imports commonObj
Imports System.Windows.Forms
Public Class Manifestazione
    ''' <summary>
    ''' The one database wrapper, created with the object, used by every query in this class and
    ''' exposed read-only through DB.
    ''' </summary>
    Private _Db As New AccessDbInterface

    Private _InitOk As Boolean
    Private _intestazione1 As String
    Private _intestazione2 As String
    Private _intestazione3 As String
    ''' <summary>
    ''' Reference time handed to each IndiceGara; updateComparedate sets it to the current time
    ''' minus 30 minutes.
    ''' </summary>
    Private _Comparedate As Date
    ''' <summary>
    ''' Start and end dates are kept as the raw database text, or Nothing when the field is null;
    ''' dtDataInizio and dtDataFine parse them on every read.
    ''' </summary>
    Private _datainizio As String
    Private _DataFine As String
    Private _Organizzazione As String
    Private _sponsor As String
    Private _Località As String
    Private _ElaborazioneCronometraggio As String
    ''' <summary>
    ''' Races loaded by getgare. It stays Nothing until GetManifestazione finds the DatiGenerali row
    ''' on first load, and is then cleared and refilled on each refresh.
    ''' </summary>
    Private _Gare As List(Of Gara)


    ''' <summary>
    ''' Status per race code and per combined ranking code; entries are only added by
    ''' UpdateGaraStatus or replaced by SetGaraStatus, never removed.
    ''' </summary>
    Private _StatusGare As New Dictionary(Of String, Gara_Status)
    ''' <summary>
    ''' Moment of the latest getListaGare call.
    ''' </summary>
    Private _LastGetListaGareDone As Date
    Private _RK_IsRecordEnabled As Boolean
    Private _RK_Video As String
    ''' <summary>
    ''' RKVideo split on "£"; stays Nothing until GetGeneraleRK reads a row.
    ''' </summary>
    Private _RK_Records() As String
    Private _RK_IsPersonalBest As Boolean
    Private _RK_IsIndoor As Boolean
    ReadOnly Property RK_IsIndoor As Boolean
        Get
            RK_IsIndoor = _RK_IsIndoor
        End Get
    End Property
    ReadOnly Property RK_IsRecordEnabled As Boolean
        Get
            RK_IsRecordEnabled = _RK_IsRecordEnabled
        End Get
    End Property
    Public _RK_TipoRecord1 As String
    Public _RK_TipoRecord2 As String
    Public _RK_TipoRecord3 As String
    ReadOnly Property RK_IsPersonalBest As Boolean
        Get
            RK_IsPersonalBest = _RK_IsPersonalBest
        End Get
    End Property
    ReadOnly Property RK_Video As String
        Get
            RK_Video = _RK_Video
        End Get

    End Property
    ''' <summary>
    ''' No bounds or null check, so the index must be 0 to RK_RecordsLen - 1, and GetGeneraleRK must
    ''' already have filled the array.
    ''' </summary>
    ReadOnly Property RK_Records(index As Integer) As String
        Get
            RK_Records = _RK_Records(index)
        End Get
    End Property

    ''' <summary>
    ''' Zero while the array is Nothing. An empty RKVideo still gives 1, because splitting an empty
    ''' string yields one empty element.
    ''' </summary>
    ReadOnly Property RK_RecordsLen As Integer
        Get
            If Not _RK_Records Is Nothing Then
                RK_RecordsLen = _RK_Records.Length
            Else
                RK_RecordsLen = 0
            End If
        End Get
    End Property


    Public ReadOnly Property lastGetListaGareDone As Date
        Get
            lastGetListaGareDone = _LastGetListaGareDone
        End Get
    End Property
    Public Property comparedate As Date
        Get
            comparedate = _Comparedate
        End Get
        Set(value As Date)
            _Comparedate = value
        End Set
    End Property

    Public ReadOnly Property DB As AccessDbInterface
        Get
            DB = _Db
        End Get
    End Property
    Public ReadOnly Property intestazione1 As String
        Get
            intestazione1 = _intestazione1
        End Get
    End Property
    Public ReadOnly Property intestazione2 As String
        Get

            intestazione2 = _intestazione2
        End Get
    End Property
    Public ReadOnly Property intestazione3 As String
        Get
            intestazione3 = _intestazione3
        End Get
    End Property
    ''' <summary>
    ''' Day first, then month, then a four-digit year, read with the Italian culture; text in any
    ''' other shape throws FormatException. A null field gives the Date default value.
    ''' </summary>
    Public ReadOnly Property dtDataInizio As Date
        Get
            If _datainizio IsNot Nothing Then
                dtDataInizio = Date.ParseExact(_datainizio, "dd/MM/yyyy", New CultureInfo("it-IT", False).DateTimeFormat)

            Else : dtDataInizio = Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Parsed the same way as dtDataInizio, with the same default when the field is null.
    ''' </summary>
    Public ReadOnly Property dtDataFine As Date
        Get
            If _DataFine IsNot Nothing Then
                dtDataFine = Date.ParseExact(_DataFine, "dd/MM/yyyy", New CultureInfo("it-IT", False).DateTimeFormat)
            Else : dtDataFine = Nothing

            End If
        End Get
    End Property
    Public ReadOnly Property datainizio As String
        Get
            datainizio = _datainizio
        End Get
    End Property
    Public ReadOnly Property DataFine As String
        Get
            DataFine = _DataFine
        End Get
    End Property


    Public ReadOnly Property Organizzazione As String
        Get
            Organizzazione = _Organizzazione
        End Get
    End Property
    Public ReadOnly Property sponsor As String
        Get
            sponsor = _sponsor
        End Get
    End Property
    Public ReadOnly Property Località As String
        Get
            Località = _Località
        End Get
    End Property
    Public ReadOnly Property ElaborazioneCronometraggio As String
        Get
            ElaborazioneCronometraggio = _ElaborazioneCronometraggio
        End Get
    End Property

    ''' <summary>
    ''' Set by getgare according to whether the database has an FGDns table.
    ''' </summary>
    Public is_DNSEnabled As Boolean
    ''' <summary>
    ''' The instance is usable straight away: the general data and races are loaded here. If
    ''' DatiGenerali returns no row, a message box is shown and _Gare stays Nothing.
    ''' </summary>
    Sub New()
        GetManifestazione()

    End Sub
    ''' <summary>
    ''' Called at the start of each list build, so all IndiceGara made in one call share the same
    ''' reference time.
    ''' </summary>
    Public Sub updateComparedate()
        comparedate = Now().AddMinutes(-30)
    End Sub
    ' un promemoria
    ' i codici gare sono memorizzati CORRETTAMENTE come stringhe di 3 numeri es "001"
    ' i codici della FEDERATLETICA hanno codici di tipo 01F quindi devono essere confrontati in questa maniera

    Public Function getListaGare() As List(Of IndiceGara)
        ' IsLoadAll True returns every race whatever its date, so the comparedate passed here is
        ' not used for filtering.
        Return getListaGare(comparedate, True)
    End Function


    ''' <summary>
    ''' Builds one IndiceGara per loaded race, then appends every combined ranking. When IsLoadAll
    ''' is False, only races whose IsInRange(Data1) is True are kept, while combined rankings are
    ''' always added. With _Gare Nothing the result is empty and combined rankings are not queried.
    ''' </summary>
    Public Function getListaGare(Data1 As Date, IsLoadAll As Boolean) As List(Of IndiceGara)
        Dim ret1 As New List(Of IndiceGara)

        ' Recorded before anything else, so it reflects the call even when the resulting list is
        ' empty.
        _LastGetListaGareDone = Now()
        Dim ListaComposte As New List(Of IndiceGara)


        ' Data1 was fixed by the caller before this reset, so the filter date and the comparedate
        ' stored in each IndiceGara can differ.
        updateComparedate()
        If _Gare Is Nothing Then

        Else

            For Each ngara As Gara In _Gare
                Dim nc As New IndiceGara(ngara.Codice, ngara.intestazione, ngara.IntBreve, ngara.TipoGara, ngara.Fasi, comparedate)
                If IsLoadAll Then
                    ret1.Add(nc)
                Else
                    If nc.IsInRange(Data1) Then
                        ret1.Add(nc)
                    End If
                End If


            Next
            ' GetCombinate also seeds a status entry for each combined code.
            ListaComposte = GetCombinate()

            For Each comp As IndiceGara In ListaComposte

                ret1.Add(comp)


            Next
        End If


        Return ret1

    End Function
    ''' <summary>
    ''' Looks up the race codes linked to one combined ranking through CombinateGare and maps each
    ''' to its loaded Gara. Codes with no loaded Gara, such as races whose GARA table is absent, are
    ''' skipped. The result is sorted with IndiceGara_Sort(1).
    ''' </summary>
    Public Function getListaGareComposte(Combinataid As String) As List(Of IndiceGara)
        ' The id passes through SqlText, which doubles quotes before it is embedded between single
        ' quotes.
        Dim Ssql As String = "SELECT  Gare.Codice  FROM (Combinate INNER JOIN CombinateGare ON Combinate.Codice = CombinateGare.Codice) INNER JOIN Gare ON CombinateGare.CodGara = Gare.Codice where Combinate.Codice = '" & SqlText(Combinataid) & "'"
        Dim Rc As DataRowCollection = DB.Data_Select(Ssql)

        Dim lre As New List(Of IndiceGara)
        updateComparedate()

        For Each rw As DataRow In Rc
            ' getgara pads the code to three digits, so codes stored without leading zeros still
            ' match.
            Dim g As Gara = getgara(rw("codice"))
            If Not g Is Nothing Then

                Dim nc As New IndiceGara(g.Codice, g.Intestazione, g.IntBreve, g.TipoGara, g.Fasi, comparedate)

                lre.Add(nc)


            End If
        Next
        lre.Sort(New IndiceGara_Sort(1))
        Return lre
    End Function
    Public Function getMedagliere() As List(Of Medagliere_Item)
        ' Sorting on right(' ' & classifica, 2) turns "2" into " 2", which sorts before "10" in
        ' text order. This keeps numeric order only for ranks of up to two digits.
        Dim ssql As String = "Select CodClas,CodSoc,medaglieredati.Classifica,Parità,Oro,Argento,Bronzo,Altre,Totale,Denominazione,abbreviazione,codregione,codprovincia from Medaglieredati INNER JOIN Società ON medaglieredati.CodSoc = Società.Codice order by right(' ' & medaglieredati.classifica,2)"

        Dim rc As DataRowCollection
        rc = DB.Data_Select(ssql)
        Dim ret As List(Of Medagliere_Item) = New List(Of Medagliere_Item)
        ' A Nothing result yields an empty list rather than Nothing.
        If Not rc Is Nothing Then
            For Each rw As DataRow In rc

                Dim mi As Medagliere_Item = New Medagliere_Item(AccessDb.getFieldString(rw("CodClas")), AccessDb.getFieldString(rw("CodSoc")), AccessDb.getFieldString(rw("Classifica")), AccessDb.getFieldString(rw("Parità")), AccessDb.getFieldString(rw("Oro")), AccessDb.getFieldString(rw("Argento")), AccessDb.getFieldString(rw("Bronzo")), AccessDb.getFieldString(rw("Altre")), AccessDb.getFieldString(rw("Totale")), AccessDb.getFieldString(rw("Denominazione")), AccessDb.getFieldString(rw("abbreviazione")), AccessDb.getFieldString(rw("codregione")), AccessDb.getFieldString(rw("codprovincia")))
                ret.Add(mi)


            Next


        End If
        Return ret
    End Function
    ''' <summary>
    ''' Returns one SocRegole per row of the SocRegole table, or an empty list when the query
    ''' returns nothing.
    ''' </summary>
    Public Function GetSocRegole() As List(Of SocRegole)

        Dim ssql As String = "Select Codice,intestazione,intBreve from SocRegole"

        Dim rc As DataRowCollection
        rc = DB.Data_Select(ssql)
        Dim ret As List(Of SocRegole) = New List(Of SocRegole)
        If Not rc Is Nothing Then
            For Each rw As DataRow In rc

                Dim mi As SocRegole = New SocRegole(AccessDb.getFieldString(rw("Codice")), AccessDb.getFieldString(rw("Intestazione")), AccessDb.getFieldString(rw("IntBreve")))
                ret.Add(mi)


            Next


        End If

        Return ret

    End Function
    ''' <summary>
    ''' Society ranking for one rule set, limited to rows with rispettoregole = 'S' and ordered by
    ''' Classifica. Both ByRef counters are reset to "" first, so they stay empty when no row has
    ''' rank "1".
    ''' </summary>
    Public Function GetSocRegole_Classifica(socReg As SocRegole, ByRef sGareTot As String, ByRef sGareDone As String) As List(Of SocRegole_Classifica)
        Dim ssql As String = "SELECT SocRegole.Intestazione, Società.Denominazione, SocPunti.Classifica, SocRegole.Codice, SocPunti.Punti, SocRegole.IntBreve, Società.Codice, Società.Abbreviazione, Società.CodRegione, Società.CodProvincia,SocRegole.NumGareCom,socpunti.piazzamenti FROM (SocRegole INNER JOIN SocPunti ON SocRegole.Codice = SocPunti.CodClas) INNER JOIN Società ON SocPunti.CodSoc = Società.Codice WHERE SocRegole.Codice='" & SqlText(socReg.codice) & "'  AND Socpunti.rispettoregole = 'S'  ORDER BY SocPunti.Classifica"


        Dim rc As DataRowCollection
        rc = DB.Data_Select(ssql)
        Dim ret As List(Of SocRegole_Classifica) = New List(Of SocRegole_Classifica)
        sGareTot = ""
        sGareDone = ""


        If Not rc Is Nothing Then
            For Each rw As DataRow In rc

                ' The join returns two Codice columns, so the rule code and the society code are
                ' read by their table-qualified names.
                Dim mi As SocRegole_Classifica = New SocRegole_Classifica(AccessDb.getFieldString(rw("SocRegole.Codice")), AccessDb.getFieldString(rw("Denominazione")), AccessDb.getFieldString(rw("Abbreviazione")), AccessDb.getFieldString(rw("Classifica")), AccessDb.getFieldString(rw("Punti")), AccessDb.getFieldString(rw("Punti")), AccessDb.getFieldString(rw("Società.Codice")))

                ret.Add(mi)
                ' Only the leader's row supplies the race counts. If several rows have rank "1",
                ' the last one read wins.
                If mi.Classifica.Trim() = "1" Then
                    Dim ngare As String
                    Dim ngareDone As String
                    Dim pzToInt As Integer
                    ngare = AccessDb.getFieldString(rw("NumGareCom"))
                    ngareDone = AccessDb.getFieldString(rw("Piazzamenti"))
                    ' Piazzamenti is counted in blocks of 5 characters, and a partial block rounds
                    ' up. For example, 12 characters give (5 - 2 + 12) / 5 = 3, 10 characters give
                    ' 2, and an empty string gives 0.
                    If ngareDone.Length Mod 5 <> 0 Then

                        pzToInt = CInt((5 - ngareDone.Length Mod 5 + ngareDone.Length) / 5)
                    Else

                        pzToInt = CInt(ngareDone.Length / 5)
                    End If
                    ' "###0" always prints at least one digit, so zero becomes "0".
                    sGareDone = pzToInt.ToString("###0")
                    sGareTot = ngare
                End If

            Next
        Else : MsgBox("non ci sono dati per questa selezione")

        End If


        Return ret
    End Function

    ''' <summary>
    ''' One IndiceGara per row of combinate, built with the four-argument constructor and type "9",
    ''' without phases or compare date. A status entry is ensured for each code.
    ''' </summary>
    Public Function GetCombinate() As List(Of IndiceGara)

        Dim ssql As String = "Select Codice,Intestazione,IntBreve from combinate"


        Dim rc As DataRowCollection

        rc = DB.Data_Select(ssql)
        Dim ret As List(Of IndiceGara) = New List(Of IndiceGara)

        For Each rw As DataRow In rc

            Dim mi As IndiceGara = New IndiceGara(rw("codice"), rw("intestazione"), rw("IntBreve"), "9")

            ret.Add(mi)

            UpdateGaraStatus(mi.codice)
        Next

        Return ret
    End Function
    ''' <summary>
    ''' Athlete ranking for one combined event, joining points to athletes and their competing
    ''' society, limited to RispettoRegole = 'S' and ordered by Classifica. The ByRef counters come
    ''' from the rank "1" row and stay "" without one.
    ''' </summary>
    Public Function GetCombinate_Classifica(pGaraID As String, ByRef sGareTot As String, ByRef sGareDone As String) As List(Of Classifica_Combinate)
        Dim ssql As String = "SELECT Combinate.Codice, Combinate.Intestazione, Combinate.IntBreve, ComPunti.CodClas, ComPunti.Punti, ComPunti.Classifica, ComPunti.RispettoRegole, Atleti.NTessera, Atleti.Nominativo, Atleti.Cognome, Atleti.Nome, Atleti.DatNas, Società.Codice, Società.Denominazione, Società.Abbreviazione, Società.CodRegione, Società.CodProvincia,combinate.NumGareCom ,Compunti.Piazzamenti  FROM Combinate INNER JOIN ((ComPunti INNER JOIN Atleti ON ComPunti.Ntessera = Atleti.NTessera) INNER JOIN Società ON Atleti.SocGara = Società.Codice) ON Combinate.Codice = ComPunti.CodClas WHERE  Combinate.Codice = '" & SqlText(pGaraID) & "' and ComPunti.RispettoRegole = 'S' ORDER BY ComPunti.Classifica"

        sGareDone = ""
        sGareTot = ""

        Dim rc As DataRowCollection
        rc = DB.Data_Select(ssql)
        Dim ret As List(Of Classifica_Combinate) = New List(Of Classifica_Combinate)


        If Not rc Is Nothing Then
            For Each rw As DataRow In rc

                Dim mi As Classifica_Combinate = New Classifica_Combinate(AccessDb.getFieldString(rw("Ntessera")), AccessDb.getFieldString(rw("Nominativo")), AccessDb.getFieldString(rw("Nome")), AccessDb.getFieldString(rw("Cognome")), AccessDb.getFieldString(rw("DatNas")), AccessDb.getFieldString(rw("società.codice")), AccessDb.getFieldString(rw("Denominazione")), AccessDb.getFieldString(rw("Abbreviazione")), AccessDb.getFieldString(rw("CodRegione")), AccessDb.getFieldString(rw("CodProvincia")), AccessDb.getFieldString(rw("classifica")), AccessDb.getFieldString(rw("Punti")))

                ' Same block count as in GetSocRegole_Classifica: for example, 7 characters of
                ' Piazzamenti give (5 - 2 + 7) / 5 = 2.
                If mi.Combinata_Classifica.Trim() = "1" Then

                    Dim ngare, ngareDone As String
                    Dim pzToInt As Integer

                    ngare = AccessDb.getFieldString(rw("NumGareCom"))
                    ngareDone = AccessDb.getFieldString(rw("Piazzamenti"))
                    If ngareDone.Length Mod 5 <> 0 Then

                        pzToInt = CInt((5 - ngareDone.Length Mod 5 + ngareDone.Length) / 5)
                    Else

                        pzToInt = CInt(ngareDone.Length / 5)
                    End If
                    sGareDone = pzToInt.ToString("###0")
                    sGareTot = ngare




                End If

                ret.Add(mi)
            Next
        Else : MsgBox("non ci sono dati per questa selezione")
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Scans the whole combined ranking and keeps every entry whose rank is at most pnumPremiati.
    ''' For example, with 3 and ranks 1, 2, 2, 4, three entries are kept. Blank ranks are skipped,
    ''' and a non-numeric rank makes Integer.Parse throw.
    ''' </summary>
    Public Function GetCombinate_Classifica_Podio(pGaraID As String, pnumPremiati As Integer) As List(Of Classifica_Combinate)
        Dim ret As New List(Of Classifica_Combinate)
        Dim Classifica_Combinate As Classifica_Combinate
        Dim sgaretot As String = ""
        Dim sGareDone As String = ""
        For Each Classifica_Combinate In GetCombinate_Classifica(pGaraID, sgaretot, sGareDone)

            If Classifica_Combinate.Combinata_Classifica.Trim <> "" Then
                If Integer.Parse(Classifica_Combinate.Combinata_Classifica.Trim) <= pnumPremiati Then
                    ret.Add(Classifica_Combinate)
                End If
            End If
        Next
        Return ret
    End Function
    ''' <summary>
    ''' Walks the final ranking from Gara in its given order and stops at the first rank above
    ''' pNumPremiati, so it depends on that list being sorted by rank. Blank ranks are skipped
    ''' without stopping the loop.
    ''' </summary>
    Public Function GetPartecipanti_ClassificaF_Podio(pgara As Gara, pNumPremiati As Integer) As List(Of Partecipante_gara)
        Dim ret As New List(Of Partecipante_gara)
        Dim lp As List(Of Partecipante_gara)
        lp = pgara.GetPartecipanti_ClassificaF

        For Each p As Partecipante_gara In lp

            If p.Classificaf.Trim <> "" Then
                If Integer.Parse(p.Classificaf) > pNumPremiati Then
                    Exit For  ' perche la classifica di fuore
                End If

                ret.Add(p)

            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Linear search comparing each Codice with garaid left-padded with "0" to three characters.
    ''' For example, "7" becomes "007", while codes of three or more characters are unchanged.
    ''' Returns Nothing when no race matches.
    ''' </summary>
    Public Function getgara(garaid As String) As Gara
        For Each ngara As Gara In _Gare
            If ngara.Codice = garaid.PadLeft(3, "0") Then
                Return ngara
            End If
        Next
        Return Nothing
    End Function

    Public Function GetSingoloEventoFromIndiceEvento(ie As IndiceEvento) As SingoloEvento
        ' No step is checked, so an unknown race code or an out-of-range phase or event index
        ' raises an exception to the caller.
        Return getgara(ie.GaraID).Fasi(ie.nFaseID).SingoliEventi(ie.nEventoID)
    End Function

    ''' <summary>
    ''' Reloads only the race list; status entries already in _StatusGare are kept.
    ''' </summary>
    Sub refresh()
        getgare()

    End Sub

    Public Overrides Function ToString() As String
        ToString = intestazione1
    End Function

    ''' <summary>
    ''' Re-reads only the general fields; the race list is left untouched.
    ''' </summary>
    Public Sub refreshManifestazione()
        GetManifestazione(True)
    End Sub

    Private Sub GetManifestazione(isrefresh As Boolean)
        Dim st As String = "Select intestazione1,intestazione2,DataInizio,DataFine,Organizzazione,intestazione3 ,sponsor,Località,Cronometraggio from DatiGenerali"
        Dim r As DataRow = _Db.data_Select1(st)
        If Not r Is Nothing Then
            _intestazione1 = AccessDb.getFieldString(r("intestazione1"))
            _intestazione2 = AccessDb.getFieldString(r("intestazione2"))
            _intestazione3 = AccessDb.getFieldString(r("intestazione3"))
            ' Dates are kept as Nothing rather than "" on a null field, so the dt properties
            ' return the default value instead of trying to parse.
            _datainizio = If(IsDBNull(r("datainizio")), Nothing, CStr(r("datainizio")))
            _DataFine = If(IsDBNull(r("DataFine")), Nothing, CStr(r("DataFine")))
            _Organizzazione = AccessDb.getFieldString(r("Organizzazione"))
            _sponsor = AccessDb.getFieldString(r("sponsor"))
            _Località = AccessDb.getFieldString(r("Località"))
            _ElaborazioneCronometraggio = AccessDb.getFieldString(r("Cronometraggio"))

            ' Only the first load creates the list and reads the races.
            If Not isrefresh Then
                _Gare = New List(Of Gara)
                Me.refresh()
            End If
        Else : MsgBox("database non raggiungibile Verificare/Modificare il percorso e chiudere l'applicazione")
        End If
    End Sub
    Private Sub GetManifestazione()
        GetManifestazione(False)

    End Sub
    ''' <summary>
    ''' Reads the current and next bib numbers for one race, phase type and turn. It returns True
    ''' when a row exists, puts PettCurr into prv and Pettnext into nxt, and turns nulls into "".
    ''' With no row, both ByRef values are left as they were. Any exception, such as an unknown
    ''' race, returns False.
    ''' </summary>
    Public Function GetPedanaTV(ByVal garaidx As IndiceEvento, ByRef nxt As String, ByRef prv As String) As Boolean
        Dim ret As Boolean = False

        Try
            Dim r As DataRow = _Db.data_Select1("Select PettCurr,Pettnext from PedanaTV where codgara='" & SqlText(garaidx.GaraID) & "' and Fase= '" & SqlText(Me.getgara(garaidx.GaraID).Fasi(garaidx.nFaseID).TipoFase) & "' and Turno= '" & SqlText(garaidx.EventoID) & "'")
            If Not r Is Nothing Then
                ret = True
                If IsDBNull(r(0)) Then
                    prv = ""
                Else : prv = r(0)
                End If

                If IsDBNull(r(1)) Then
                    nxt = ""
                Else : nxt = r(1)
                End If
            End If
            GetPedanaTV = ret
        Catch ex As Exception
            GetPedanaTV = False
        End Try
    End Function
    ''' <summary>
    ''' Returns the next bib when isNext is True, otherwise the current one. A missing row, a null
    ''' field or any exception gives "".
    ''' </summary>
    Public Function GetPedanaTV(ByVal isNext As Boolean, garaIdx As IndiceEvento) As String
        Try
            Dim r As DataRow
            If isNext Then
                r = _Db.data_Select1("Select Pettnext from PedanaTV where codgara='" & SqlText(garaIdx.GaraID) & "' and Fase= '" & SqlText(Me.getgara(garaIdx.GaraID).Fasi(garaIdx.nFaseID).TipoFase) & "' and Turno= '" & SqlText(garaIdx.EventoID) & "'")
            Else
                r = _Db.data_Select1("Select PettCurr from PedanaTV where codgara='" & SqlText(garaIdx.GaraID) & "' and Fase= '" & SqlText(Me.getgara(garaIdx.GaraID).Fasi(garaIdx.nFaseID).TipoFase) & "' and Turno= '" & SqlText(garaIdx.EventoID) & "'")


            End If

            If Not r Is Nothing Then
                If IsDBNull(r(0)) Then
                    Return ""
                End If

                Return r(0)
            Else
                Return ""
            End If

        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; for example,
    ''' O'Neil becomes O''Neil. Nothing becomes "".
    ''' </summary>
    Private Shared Function SqlText(value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Turn extra data is keyed by race code, the phase's TipoFase and the event id; the result is
    ''' "" when the database returns no data.
    ''' </summary>
    Public Function GetVentoForCorsa(idx As IndiceEvento) As String
        Dim ret As TurnoDatiGenerali

        ret = DB.getTurnoExtraData(idx.GaraID, Me.getgara(idx.GaraID).Fasi(idx.nFaseID).TipoFase, idx.EventoID)
        If Not ret Is Nothing Then
            GetVentoForCorsa = ret.Vento
        Else : GetVentoForCorsa = ""
        End If


    End Function

    ''' <summary>
    ''' Rebuilds _Gare from the Gare table, keeping only races whose per-race table exists, and
    ''' records whether FGDns exists.
    ''' </summary>
    Private Sub getgare()
        Dim StatusGare As New List(Of Gara_Status)

        Dim key As String
        Dim gara1 As Gara
        ' devo richiedere l'elenco dei nomi delle tavole disponibili
        ' per verificare se in ogni gara è presente o no una tabella
        Dim Col As String = _Db.getTablesCollectionString
        ' ExistsTable decides the flag on every reload, so it follows the database currently open.
        If _Db.ExistsTable("FGDns") Then
            is_DNSEnabled = True
        Else : is_DNSEnabled = False
        End If
        Dim st As String = "Select Codice,Intestazione,IntBreve,TipoGara,TipoSt,Concorsi,CorseSerie,turno1,turno2,turno3,turno4,turno5,codicefed,corsepass,vento,categorie,CampestreStrada from Gare"
        Dim rc As DataRowCollection

        Try
            ' The query runs before Clear, so if it throws, _Gare keeps its previous content.
            rc = _Db.Data_Select(st)
            _Gare.Clear()

            If Not rc Is Nothing Then
                For Each r As DataRow In rc
                    ' A race is loaded only when the text GARA plus its code appears in the
                    ' table-name string; the check is a substring search.
                    key = "GARA" & r("codice")
                    If Col.IndexOf(key) >= 0 Then


                        ' Each null field becomes "", except Vento.
                        Dim Codice, Intestazione, IntBreve, TipoGara, Tipost, Concorsi, CorseSerie, Turno1, Turno2, Turno3, Turno4, Turno5, CodiceFed, CorsePass, Vento, Categorie, CampestreStrada As String


                        If TypeOf r("Codice") Is DBNull Then
                            Codice = ""
                        Else : Codice = r("Codice")
                        End If


                        If TypeOf r("Intestazione") Is DBNull Then
                            Intestazione = ""
                        Else : Intestazione = r("Intestazione")
                        End If


                        If TypeOf r("intbreve") Is DBNull Then
                            IntBreve = ""
                        Else : IntBreve = r("intbreve")
                        End If

                        If IsDBNull(r("TipoGara")) Then
                            TipoGara = ""
                        Else : TipoGara = r("TipoGara")
                        End If

                        If IsDBNull(r("TipoST")) Then
                            Tipost = ""
                        Else : Tipost = r("TipoST")
                        End If

                        If IsDBNull(r("Concorsi")) Then
                            Concorsi = ""
                        Else : Concorsi = r("Concorsi")
                        End If

                        If IsDBNull(r("CorseSerie")) Then
                            CorseSerie = ""
                        Else : CorseSerie = r("CorseSerie")
                        End If

                        If IsDBNull(r("Turno1")) Then
                            Turno1 = ""
                        Else : Turno1 = r("Turno1")
                        End If

                        If IsDBNull(r("Turno2")) Then
                            Turno2 = ""
                        Else : Turno2 = r("Turno2")
                        End If

                        If IsDBNull(r("Turno3")) Then
                            Turno3 = ""
                        Else : Turno3 = r("Turno3")
                        End If

                        If IsDBNull(r("Turno4")) Then
                            Turno4 = ""
                        Else : Turno4 = r("Turno4")
                        End If

                        If IsDBNull(r("Turno5")) Then
                            Turno5 = ""
                        Else : Turno5 = r("Turno5")
                        End If
                        If IsDBNull(r("CodiceFed")) Then
                            CodiceFed = ""
                        Else : CodiceFed = r("CodiceFed")
                        End If
                        If IsDBNull(r("CorsePass")) Then
                            CorsePass = ""
                        Else : CorsePass = r("CorsePass")
                        End If
                        ' A null Vento becomes "N" rather than "".
                        If IsDBNull(r("Vento")) Then
                            Vento = "N"
                        Else : Vento = r("Vento")
                        End If

                        If IsDBNull(r("Categorie")) Then
                            Categorie = ""
                        Else : Categorie = r("Categorie")
                        End If

                        If IsDBNull(r("CampestreStrada")) Then
                            CampestreStrada = ""
                        Else : CampestreStrada = r("CampestreStrada")
                        End If

                        ' The Gara receives this instance, so it can reach back to the meeting.
                        gara1 = Gara.CreateNewGara(Me, Codice, Intestazione, IntBreve, TipoGara, Tipost, Concorsi, CorseSerie, Turno1, Turno2, Turno3, Turno4, Turno5, CodiceFed, CorsePass, Vento, Categorie, CampestreStrada)

                        _Gare.Add(gara1)
                        ' Ensures a status entry for the race; an existing entry is left
                        ' unchanged.
                        UpdateGaraStatus(gara1.Codice)
                    End If
                Next


            End If
        Catch ex As Exception
            ' Any error is shown in a message box, and races already added before it stay in
            ' _Gare.
            MsgBox(ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' Adds only missing keys, so a status set earlier survives reloads of races and combined
    ''' rankings.
    ''' </summary>
    Private Sub UpdateGaraStatus(key As String)
        If Not _StatusGare.ContainsKey(key) Then
            _StatusGare.Add(key, New Gara_Status(key))
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing for a code with no status entry.
    ''' </summary>
    Public Function getGaraStatus(key As String) As Gara_Status
        Dim gs As Gara_Status = Nothing
        _StatusGare.TryGetValue(key, gs)
        Return gs
    End Function
    ''' <summary>
    ''' The indexer adds the key when missing and replaces the value otherwise.
    ''' </summary>
    Public Sub SetGaraStatus(key As String, o As Gara_Status)
        _StatusGare(key) = o

    End Sub

    ''' <summary>
    ''' When the IsDBSigmaNoRecords setting is on, it clears the flags and video text without
    ''' touching the database; _RK_Records keeps whatever it held before. Otherwise it reads the
    ''' record settings from the first row of generale.
    ''' </summary>
    Sub GetGeneraleRK()
        If My.Settings.IsDBSigmaNoRecords Then

            _RK_Video = ""
            _RK_IsRecordEnabled = False
            _RK_IsPersonalBest = False
            _RK_IsIndoor = False

            Exit Sub
        End If

        Dim Ssql As String = "Select RKFlag,RKAttivita,RKVideo,RKPBest from generale"
        Dim r As DataRow = _Db.data_Select1(Ssql)
        If Not r Is Nothing Then

            _RK_Video = AccessDb.getFieldString(r("RKVideo"))
            ' Removes one trailing "£" so the split gives no empty last item. For example, "A£B£"
            ' becomes "A£B", which splits to "A" and "B". Only a single trailing "£" is removed.
            If _RK_Video.EndsWith("£") And RK_Video.Length > 0 Then
                _RK_Video = RK_Video.Substring(0, RK_Video.Length - 1)

            End If
            _RK_Records = _RK_Video.Split("£")
            ' Each flag is True only for the exact value "S", or "I" for indoor; any other text,
            ' including "", gives False.
            _RK_IsRecordEnabled = IIf(AccessDb.getFieldString(r("RKFlag")) = "S", True, False)
            _RK_IsPersonalBest = IIf(AccessDb.getFieldString(r("RKPBest")) = "S", True, False)
            _RK_IsIndoor = IIf(AccessDb.getFieldString(r("RKAttivita")) = "I", True, False)
        Else : MsgBox("database non raggiungibile Verificare/Modificare il percorso e chiudere l'applicazione")
        End If


    End Sub
End Class

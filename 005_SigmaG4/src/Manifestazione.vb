' Loads one event's general data and its list of races from an Access database through
' AccessDbInterface, and answers queries about races, combined races, team rankings, medal tables,
' current and next bib numbers and wind. The constructor reads the DatiGenerali row and then
' builds the Gara list from the Gare table, keeping only codes that have their own GARA table. A
' dictionary of Gara_Status objects, keyed by race or combined-race code, is filled during loading
' and kept across reloads, so status set by callers survives refresh. Most lookups resolve a race
' code through getgara, so the race list must be loaded before they are called.
Imports System.Globalization

Public Class Manifestazione

    Private _Db As AccessDbInterface
    Private _InitOk As Boolean

    Private _intestazione1 As String 'gr
    Private _intestazione2 As String 'gr
    Private _intestazione3 As String 'gr
    Private _Comparedate As Date
    Private _datainizio As String 'gr
    Private _DataFine As String 'gr
    Private _Organizzazione As String 'gr
    Private _sponsor As String 'gr
    Private _Località As String 'gr
    Private _ElaborazioneCronometraggio As String 'gr
    Private _Gare As List(Of Gara)

    ''' <summary>
    ''' Status per race or combined-race code; entries are only added, never removed, so a refresh
    ''' of the race list keeps statuses already set.
    ''' </summary>
    Private _StatusGare As Dictionary(Of String, Gara_Status)
    ''' <summary>
    ''' Set to Now at each getListaGare call, so callers can tell how recent the last list build
    ''' was.
    ''' </summary>
    Private _LastGetListaGareDone As Date
    Private _RK_IsRecordEnabled As Boolean
    Private _RK_Video As String
    ''' <summary>
    ''' Filled by GetGeneraleRK from the RKVideo field split on "£"; stays unset until that method
    ''' reads the database.
    ''' </summary>
    Private _RK_Records As String()
    Private _RK_IsPersonalBest As Boolean
    Private _RK_IsIndoor As Boolean

    Public _RK_TipoRecord1 As String
    Public _RK_TipoRecord2 As String
    Public _RK_TipoRecord3 As String
    ''' <summary>
    ''' True when the database contains an FGDns table; recomputed on every getgare run.
    ''' </summary>
    Public is_DNSEnabled As Boolean
    ReadOnly Property RK_IsIndoor() As Boolean
        Get
            Return _RK_IsIndoor
        End Get
    End Property
    ReadOnly Property RK_IsRecordEnabled() As Boolean
        Get
            Return _RK_IsRecordEnabled
        End Get
    End Property
    ReadOnly Property RK_IsPersonalBest() As Boolean
        Get
            Return _RK_IsPersonalBest
        End Get
    End Property
    ReadOnly Property RK_Video() As String
        Get
            Return _RK_Video
        End Get
    End Property

    ''' <summary>
    ''' Index is passed straight to the array, so it must be between zero and RK_RecordsLen minus
    ''' one.
    ''' </summary>
    ReadOnly Property RK_Records(index As Integer) As String
        Get
            Return _RK_Records(index)
        End Get
    End Property
    ReadOnly Property RK_RecordsLen() As Integer
        Get
            Return _RK_Records.Length
        End Get
    End Property

    ReadOnly Property lastGetListaGareDone As Date

        Get
            Return _LastGetListaGareDone
        End Get
    End Property

    Property comparedate() As Date
        Get
            Return _Comparedate
        End Get
        Set(value As Date)
            _Comparedate = value
        End Set
    End Property
    ReadOnly Property DB As AccessDbInterface
        Get
            Return _Db
        End Get
    End Property
    ReadOnly Property intestazione1() As String
        Get
            Return _intestazione1
        End Get
    End Property

    ReadOnly Property intestazione2() As String
        Get
            Return _intestazione2
        End Get
    End Property
    ReadOnly Property intestazione3() As String
        Get
            Return _intestazione3
        End Get
    End Property


    ''' <summary>
    ''' Parses the stored text as two-digit day, two-digit month and four-digit year with Italian
    ''' formatting; text in any other shape makes ParseExact throw. When no start date was read,
    ''' Nothing for a Date gives the default value, the first day of year one.
    ''' </summary>
    ReadOnly Property dtDataInizio As Date
        Get
            If _datainizio IsNot Nothing Then
                Return DateTime.ParseExact(_datainizio, "dd/MM/yyyy", New CultureInfo("it-IT", False).DateTimeFormat)
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same parsing rule as dtDataInizio, applied to the end date.
    ''' </summary>
    ReadOnly Property dtDataFine As Date
        Get
            If _DataFine IsNot Nothing Then
                Return DateTime.ParseExact(_DataFine, "dd/MM/yyyy", New CultureInfo("it-IT", False).DateTimeFormat)
            Else
                Return Nothing
            End If
        End Get
    End Property
    ReadOnly Property datainizio() As String
        Get
            Return _datainizio
        End Get
    End Property
    ReadOnly Property DataFine() As String
        Get
            Return _DataFine
        End Get
    End Property


    ReadOnly Property Organizzazione() As String
        Get
            Return _Organizzazione
        End Get
    End Property


    ReadOnly Property sponsor() As String
        Get
            Return _sponsor
        End Get
    End Property
    ReadOnly Property Località() As String
        Get
            Return _Località
        End Get
    End Property
    ReadOnly Property ElaborazioneCronometraggio() As String
        Get
            Return _ElaborazioneCronometraggio
        End Get
    End Property

    ''' <summary>
    ''' The status dictionary must exist before GetManifestazione, because loading the races calls
    ''' UpdateGaraStatus for each one.
    ''' </summary>
    Public Sub New()
        _Db = New AccessDbInterface
        _StatusGare = New Dictionary(Of String, Gara_Status)
        GetManifestazione()
    End Sub

    ''' <summary>
    ''' Moves the reference time to half an hour before now, for example 09:30 when called at 10:00;
    ''' every IndiceGara built afterwards receives this value.
    ''' </summary>
    Public Sub updateComparedate()
        comparedate = Now.AddMinutes(-30)

    End Sub

    ''' <summary>
    ''' Passes IsLoadAll = True, so the date argument is ignored and every loaded race is returned,
    ''' followed by all combined races.
    ''' </summary>
    Public Function getListaGare() As List(Of IndiceGara)
        Return getListaGare(comparedate, True)
    End Function

    ''' <summary>
    ''' Each Gara is wrapped in an IndiceGara built with the freshly updated comparedate. With
    ''' IsLoadAll False, a race is kept only when IsInRange accepts Data1. Combined races from
    ''' GetCombinate are appended after ordinary races and are not filtered by date. When the race
    ''' list has never been created, the result is empty and no combined races are added.
    ''' </summary>
    Public Function getListaGare(Data1 As Date, IsLoadAll As Boolean) As List(Of IndiceGara)
        Dim res As New List(Of IndiceGara)
        Dim resC As New List(Of IndiceGara)
        _LastGetListaGareDone = Now
        ' Runs before the loop so every IndiceGara in this call shares the same reference time.
        updateComparedate()
        If _Gare IsNot Nothing Then
            For Each garaC As Gara In _Gare
                Dim garaI As New IndiceGara(garaC.Codice,
                                        garaC.Intestazione,
                                        garaC.IntBreve,
                                        garaC.TipoGara,
                                        garaC.Fasi,
                                        comparedate)
                If IsLoadAll Then
                    res.Add(garaI)
                Else

                    If garaI.IsInRange(Data1) Then
                        res.Add(garaI)
                    End If
                End If

            Next
            resC = GetCombinate()
            For Each garaComposta As IndiceGara In resC
                res.Add(garaComposta)
            Next


        End If
        Return res
    End Function

    ''' <summary>
    ''' Returns the member races of one combined race, looked up in the CombinateGare link table. A
    ''' code with no match in the loaded race list is skipped, and the result is sorted with
    ''' IndiceGara_Sort(1) before returning.
    ''' </summary>
    Public Function getListaGareComposte(Combinataid As String) As List(Of IndiceGara)

        Dim strSQL = "SELECT  Gare.Codice " &
                        " FROM (Combinate INNER JOIN CombinateGare ON Combinate.Codice = CombinateGare.Codice) INNER JOIN Gare ON CombinateGare.CodGara = Gare.Codice" &
                        " where Combinate.Codice = '" & Replace(Combinataid, "'", "''") & "'"
        Dim dt = DB.Data_Select(strSQL)

        Dim res As New List(Of IndiceGara)
        updateComparedate()
        For Each dr As DataRow In dt

            ' getgara pads the code to three characters with leading zeros before comparing, so a
            ' stored "7" matches race "007".
            Dim garaC As Gara = getgara(dr("codice"))
            If garaC IsNot Nothing Then
                Dim garaI As New IndiceGara(garaC.Codice,
                                        garaC.Intestazione,
                                        garaC.IntBreve,
                                        garaC.TipoGara,
                                        garaC.Fasi,
                                        comparedate)

                res.Add(garaI)
            End If
        Next

        res.Sort(New IndiceGara_Sort(1))
        Return res
    End Function

    ''' <summary>
    ''' Builds one Medagliere_Item per team row, with every field read as text through
    ''' getFieldString. When the query returns Nothing, an empty list is returned.
    ''' </summary>
    Public Function getMedagliere() As List(Of Medagliere_Item)
        Dim strSQL = "Select CodClas,CodSoc,medaglieredati.Classifica,Parità,Oro,Argento,Bronzo,Altre,Totale,Denominazione,abbreviazione,codregione,codprovincia" &
            " from Medaglieredati INNER JOIN Società ON medaglieredati.CodSoc = Società.Codice order by right(' ' & medaglieredati.classifica,2)"
        Dim dt = DB.Data_Select(strSQL)

        Dim res As New List(Of Medagliere_Item)
        If dt IsNot Nothing Then
            For Each dr As DataRow In dt
                Dim elem As New Medagliere_Item(AccessDbInterface.getFieldString(dr("CodClas")),
                                           AccessDbInterface.getFieldString(dr("CodSoc")),
                                           AccessDbInterface.getFieldString(dr("Classifica")),
                                           AccessDbInterface.getFieldString(dr("Parità")),
                                           AccessDbInterface.getFieldString(dr("Oro")),
                                           AccessDbInterface.getFieldString(dr("Argento")),
                                           AccessDbInterface.getFieldString(dr("Bronzo")),
                                           AccessDbInterface.getFieldString(dr("Altre")),
                                           AccessDbInterface.getFieldString(dr("Totale")),
                                           AccessDbInterface.getFieldString(dr("Denominazione")),
                                           AccessDbInterface.getFieldString(dr("abbreviazione")),
                                           AccessDbInterface.getFieldString(dr("codregione")),
                                           AccessDbInterface.getFieldString(dr("codprovincia")))

                res.Add(elem)

            Next
        End If
        Return res
    End Function
    ''' <summary>
    ''' Lists every team-ranking rule set as SocRegole objects; an empty list comes back when the
    ''' query returns Nothing.
    ''' </summary>
    Public Function GetSocRegole() As List(Of SocRegole)
        Dim strSQL As String = "Select Codice,intestazione,intBreve from SocRegole"
        Dim dt = DB.Data_Select(strSQL)
        Dim res As List(Of SocRegole) = New List(Of SocRegole)
        If dt IsNot Nothing Then
            For Each dr As DataRow In dt
                Dim elem As New SocRegole(AccessDbInterface.getFieldString(dr("Codice")),
                                          AccessDbInterface.getFieldString(dr("Intestazione")),
                                          AccessDbInterface.getFieldString(dr("IntBreve")))
                res.Add(elem)
            Next
        End If

        Return res
    End Function
    ''' <summary>
    ''' Returns the teams ranked under one rule set, limited to rows marked RispettoRegole = 'S' and
    ''' ordered by place. The two ByRef outputs are cleared first and then taken from the row placed
    ''' first: sGareTot is NumGareCom, and sGareDone is the number of races counted from
    ''' Piazzamenti. When several rows share first place, the last one read sets the outputs.
    ''' </summary>
    Public Function GetSocRegole_Classifica(socReg As SocRegole, ByRef sGareTot As String, ByRef sGareDone As String) As List(Of SocRegole_Classifica)
        Dim strSQL As String = "SELECT SocRegole.Intestazione, Società.Denominazione, SocPunti.Classifica, " &
            "SocRegole.Codice, SocPunti.Punti, SocRegole.IntBreve, " &
            "Società.Codice, Società.Abbreviazione, Società.CodRegione, Società.CodProvincia," &
            "SocRegole.NumGareCom,socpunti.piazzamenti " &
            "FROM (SocRegole INNER JOIN SocPunti ON SocRegole.Codice = SocPunti.CodClas) INNER JOIN Società ON SocPunti.CodSoc = Società.Codice " &
            "WHERE SocRegole.Codice='" & Replace(socReg.codice, "'", "''") & "'  AND Socpunti.rispettoregole = 'S'  " &
            "ORDER BY SocPunti.Classifica"

        Dim dt = DB.Data_Select(strSQL)
        Dim res As List(Of SocRegole_Classifica) = New List(Of SocRegole_Classifica)
        sGareTot = ""
        sGareDone = ""
        If dt IsNot Nothing Then
            For Each dr As DataRow In dt
                Dim elem As New SocRegole_Classifica(AccessDbInterface.getFieldString(dr("SocRegole.Codice")),
                                              AccessDbInterface.getFieldString(dr("Denominazione")),
                                              AccessDbInterface.getFieldString(dr("Abbreviazione")),
                                              AccessDbInterface.getFieldString(dr("Classifica")),
                                              AccessDbInterface.getFieldString(dr("Punti")),
                                              AccessDbInterface.getFieldString(dr("Punti")),
                                              AccessDbInterface.getFieldString(dr("Società.Codice")))
                res.Add(elem)
                If elem.Classifica.Trim = "1" Then
                    Dim n As String = dr("NumGareCom")
                    Dim m As String = dr("Piazzamenti")
                    Dim ng As Integer
                    ' Piazzamenti is treated as five characters per race, and a partial block
                    ' still counts as one race. For example, length 12 gives 12 Mod 5 = 2, then (3
                    ' + 12) / 5 = 3; length 10 gives 2; an empty string gives 0.
                    If m.Length Mod 5 <> 0 Then
                        ng = CInt(((5 - (m.Length Mod 5)) + m.Length) / 5)
                    Else
                        ng = CInt(m.Length / 5)
                    End If
                    ' With the "###0" format, zero still prints as "0", so sGareDone is never
                    ' blank once a first-place row is found.
                    sGareDone = ng.ToString("###0")
                    sGareTot = n
                End If
            Next

        Else
            ' The user is told there is no data, and the empty list is still returned.
            MsgBox("non ci sono dati per questa selezione")
        End If

        Return res
    End Function

    ''' <summary>
    ''' Reads every combined race as an IndiceGara of type "9" and registers a status entry for each
    ''' code, so getGaraStatus can find combined races as well as ordinary ones.
    ''' </summary>
    Public Function GetCombinate() As List(Of IndiceGara)
        Dim strSQL As String = "Select Codice,Intestazione,IntBreve from combinate"
        Dim dt = DB.Data_Select(strSQL)
        Dim res As List(Of IndiceGara) = New List(Of IndiceGara)
        For Each dr As DataRow In dt

            Dim elem As New IndiceGara(dr.Item("codice"),
                                 dr.Item("intestazione"),
                                 dr.Item("IntBreve"),
                                 "9")
            res.Add(elem)
            UpdateGaraStatus(elem.codice)
        Next

        Return res
    End Function


    ''' <summary>
    ''' Athlete ranking for one combined race, joined to the athlete and to the team the athlete
    ''' competes for, and limited to rows marked RispettoRegole = 'S'. The ByRef outputs are reset
    ''' and then filled from the first-placed row using the same five-characters-per-race count as
    ''' GetSocRegole_Classifica.
    ''' </summary>
    Public Function GetCombinate_Classifica(pGaraID As String, ByRef sGareTot As String, ByRef sGareDone As String) As List(Of Classifica_Combinate)

        Dim strSQL As String = "SELECT Combinate.Codice, Combinate.Intestazione, Combinate.IntBreve, ComPunti.CodClas, ComPunti.Punti, ComPunti.Classifica, ComPunti.RispettoRegole, " &
            "Atleti.NTessera, Atleti.Nominativo, Atleti.Cognome, Atleti.Nome, Atleti.DatNas, " &
            "Società.Codice, Società.Denominazione, Società.Abbreviazione, Società.CodRegione, Società.CodProvincia," &
            "combinate.NumGareCom ,Compunti.Piazzamenti " &
             " FROM Combinate INNER JOIN ((ComPunti INNER JOIN Atleti ON ComPunti.Ntessera = Atleti.NTessera) " &
            "INNER JOIN Società ON Atleti.SocGara = Società.Codice) ON Combinate.Codice = ComPunti.CodClas" &
            " WHERE  Combinate.Codice = '" & Replace(pGaraID, "'", "''") & "' and ComPunti.RispettoRegole = 'S' " &
            "ORDER BY ComPunti.Classifica"
        sGareDone = ""
        sGareTot = ""

        Dim dt = DB.Data_Select(strSQL)
        Dim res As List(Of Classifica_Combinate) = New List(Of Classifica_Combinate)
        If dt IsNot Nothing Then
            For Each dr As DataRow In dt
                Dim elem As New Classifica_Combinate(AccessDbInterface.getFieldString(dr("Ntessera")),
                                                 AccessDbInterface.getFieldString(dr("Nominativo")),
                                                 AccessDbInterface.getFieldString(dr("Nome")),
                                                 AccessDbInterface.getFieldString(dr("Cognome")),
                                                 AccessDbInterface.getFieldString(dr("DatNas")),
                                                 AccessDbInterface.getFieldString(dr("società.codice")),
                                                 AccessDbInterface.getFieldString(dr("Denominazione")),
                                                 AccessDbInterface.getFieldString(dr("Abbreviazione")),
                                                 AccessDbInterface.getFieldString(dr("CodRegione")),
                                                 AccessDbInterface.getFieldString(dr("CodProvincia")),
                                                 AccessDbInterface.getFieldString(dr("classifica")),
                                                 AccessDbInterface.getFieldString(dr("Punti")))
                ' The ranking is read as trimmed text, so a first place stored with padding still
                ' matches "1".
                If elem.Combinata_Classifica.Trim = "1" Then
                    Dim n As String = dr("NumGareCom")
                    Dim m As String = dr("Piazzamenti")
                    Dim ng As Integer
                    If m.Length Mod 5 <> 0 Then
                        ng = CInt(((5 - (m.Length Mod 5)) + m.Length) / 5)
                    Else
                        ng = CInt(m.Length / 5)
                    End If
                    sGareDone = ng.ToString("###0")
                    sGareTot = n
                End If


                res.Add(elem)
            Next

        Else
            MsgBox("non ci sono dati per questa selezione")
        End If

        Return res
    End Function

    ''' <summary>
    ''' Keeps the athletes whose numeric place is at most pnumPremiati; rows with a blank place are
    ''' skipped. Every row is scanned, so the order of the ranking does not matter here. The totals
    ''' returned through the ByRef arguments are discarded.
    ''' </summary>
    Public Function GetCombinate_Classifica_Podio(pGaraID As String, pnumPremiati As Integer) As List(Of Classifica_Combinate)
        Dim res As New List(Of Classifica_Combinate)
        Dim sGaradone As String = ""
        Dim sGaraTot As String = ""

        For Each gr In GetCombinate_Classifica(pGaraID, sGaraTot, sGaradone)
            If gr.Combinata_Classifica.Trim <> "" Then
                ' Integer.Parse throws on a place that is not a whole number, for example one with
                ' extra characters.
                If Integer.Parse(gr.Combinata_Classifica.Trim) <= pnumPremiati Then
                    res.Add(gr)
                End If

            End If
        Next

        Return res
    End Function

    ''' <summary>
    ''' Unlike the combined-race version, the loop stops at the first classified participant beyond
    ''' pNumPremiati, so it relies on GetPartecipanti_ClassificaF returning participants in place
    ''' order. Blank places are skipped without stopping the loop.
    ''' </summary>
    Public Function GetPartecipanti_ClassificaF_Podio(pgara As Gara, pNumPremiati As Integer) As List(Of Partecipante_gara)
        Dim res As New List(Of Partecipante_gara)
        Dim ls = pgara.GetPartecipanti_ClassificaF

        For Each p In ls
            If p.Classificaf.Trim <> "" Then
                If Integer.Parse(p.Classificaf) <= pNumPremiati Then
                    res.Add(p)
                Else
                    Exit For

                End If
            End If
        Next

        Return res
    End Function

    ''' <summary>
    ''' Linear search over the loaded races. The requested code is padded on the left with zeros to
    ''' three characters, so "12" finds "012", while a longer code is compared as it is. Returns
    ''' Nothing when no race matches.
    ''' </summary>
    Public Function getgara(garaid As String) As Gara
        For Each g In _Gare
            If g.Codice = garaid.PadLeft(3, "0"c) Then
                Return g
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Walks race, phase index and event index in one chain, so the race must be loaded and both
    ''' indexes must be valid; an unknown race code makes the chain fail with a null reference.
    ''' </summary>
    Public Function GetSingoloEventoFromIndiceEvento(ie As IndiceEvento) As SingoloEvento
        Return getgara(ie.GaraID).Fasi(ie.nFaseID).SingoliEventi(ie.nEventoID)

    End Function
    ''' <summary>
    ''' Rebuilds the race list from the database; existing Gara objects are discarded, while the
    ''' status dictionary is kept.
    ''' </summary>
    Public Sub refresh()
        getgare()
    End Sub
    Public Overrides Function ToString() As String
        Return intestazione1
    End Function
    ''' <summary>
    ''' Rereads only the header fields; the race list is left as it is.
    ''' </summary>
    Public Sub refreshManifestazione()
        GetManifestazione(True)
    End Sub
    ''' <summary>
    ''' Reads the single DatiGenerali row into the header fields. On the first load it also creates
    ''' the race list and fills it through getgare; with isrefresh True only the header is updated.
    ''' When no row can be read, the user is told to check the database path.
    ''' </summary>
    Private Sub GetManifestazione(isrefresh As Boolean)
        Dim dr = _Db.data_Select1("Select intestazione1,intestazione2,DataInizio,DataFine,Organizzazione,intestazione3 ,sponsor,Località,Cronometraggio " &
                                  "from DatiGenerali")

        If dr IsNot Nothing Then
            _intestazione1 = dr("intestazione1")
            _intestazione2 = dr("intestazione2")
            _intestazione3 = dr("intestazione3")
            _datainizio = dr("datainizio")
            _DataFine = dr("DataFine")
            _Organizzazione = dr("Organizzazione")
            _sponsor = dr("sponsor")
            _Località = dr("Località")
            _ElaborazioneCronometraggio = dr("Cronometraggio")
            If isrefresh = False Then
                _Gare = New List(Of Gara)
                refresh()
            End If
        Else
            MsgBox("database non raggiungibile Verificare/Modificare il percorso e chiudere l'applicazione")
        End If

    End Sub
    Private Sub GetManifestazione()
        GetManifestazione(False)
    End Sub
    ''' <summary>
    ''' Looks up the PedanaTV row for the race code, the phase type of the indexed phase and the
    ''' turn ID. PettCurr goes to prv and Pettnext to nxt, each as "" when null. Returns True only
    ''' when a row was found. Any exception, including an unknown race code, gives False and may
    ''' leave the ByRef values unchanged.
    ''' </summary>
    Public Function GetPedanaTV(ByVal garaidx As IndiceEvento, ByRef nxt As String, ByRef prv As String) As Boolean

        Dim res As Boolean = False
        Try
            Dim dr1 = _Db.data_Select1("Select PettCurr,Pettnext from PedanaTV where codgara='" & Replace(garaidx.GaraID, "'", "''") & "' and Fase= '" & Replace(getgara(garaidx.GaraID).Fasi(garaidx.nFaseID).TipoFase, "'", "''") & "' and Turno= '" & Replace(garaidx.EventoID, "'", "''") & "'")
            If dr1 IsNot Nothing Then
                res = True
                If IsDBNull(dr1(0)) Then
                    prv = ""
                Else
                    prv = dr1(0)
                End If

                If IsDBNull(dr1(1)) Then
                    nxt = ""
                Else
                    nxt = dr1(1)
                End If

            End If
            Return res
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns either the next bib number or the current one for the same race, phase and turn key
    ''' as the other overload, or "" when there is no row, when the value is null, or when any
    ''' exception occurs.
    ''' </summary>
    Public Function GetPedanaTV(isNext As Boolean, garaIdx As IndiceEvento) As String
        Try
            Dim dr1 As DataRow
            If isNext Then
                dr1 = _Db.data_Select1("Select Pettnext from PedanaTV where codgara='" & Replace(garaIdx.GaraID, "'", "''") & "' and Fase= '" & Replace(getgara(garaIdx.GaraID).Fasi(garaIdx.nFaseID).TipoFase, "'", "''") & "' and Turno= '" & Replace(garaIdx.EventoID, "'", "''") & "'")
            Else
                dr1 = _Db.data_Select1("Select PettCurr from PedanaTV where codgara='" & Replace(garaIdx.GaraID, "'", "''") & "' and Fase= '" & Replace(getgara(garaIdx.GaraID).Fasi(garaIdx.nFaseID).TipoFase, "'", "''") & "' and Turno= '" & Replace(garaIdx.EventoID, "'", "''") & "'")
            End If
            If dr1 IsNot Nothing Then
                If IsDBNull(dr1(0)) Then
                    Return ""
                Else
                    Return dr1(0)
                End If
            End If
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the extra data of the indexed turn and returns its Vento value, or "" when no extra
    ''' data exists.
    ''' </summary>
    Public Function GetVentoForCorsa(idx As IndiceEvento) As String

        Dim strVento = DB.getTurnoExtraData(idx.GaraID, getgara(idx.GaraID).Fasi(idx.nFaseID).TipoFase, idx.EventoID)
        If strVento IsNot Nothing Then Return strVento.Vento
        Return ""

    End Function

    ''' <summary>
    ''' Loads every row of Gare, but only builds a Gara when the database's table-name string
    ''' contains "GARA" followed by the code, so races without their own table are left out. Null
    ''' columns become "" except Vento, which becomes "N". Each built race also gets a status entry.
    ''' An exception is shown in a message box, and the races added before it stay in the list.
    ''' </summary>
    Private Sub getgare()
        Dim g As Gara
        Dim sKey As String
        Dim NuoviStatus As New List(Of Gara_Status)
        Dim Normalstr As String
        Dim tcoll = DB.getTablesCollectionString

        If DB.ExistsTable("FGDns") = True Then
            is_DNSEnabled = True
        Else
            is_DNSEnabled = False

        End If


        Normalstr = "Select Codice,Intestazione,IntBreve,TipoGara,TipoSt,Concorsi,CorseSerie,turno1,turno2,turno3,turno4,turno5,codicefed,corsepass,vento,categorie,CampestreStrada from Gare"

        Try
            Dim dt = DB.Data_Select(Normalstr)
            ' The list is cleared only after the query succeeds, so a failing query leaves the
            ' previous races in place.
            _Gare.Clear()
            For Each dr As DataRow In dt
                sKey = "GARA" & dr("codice")

                ' IndexOf is a substring search on a single string of table names, so a key that
                ' appears inside a longer table name also passes.
                If tcoll.IndexOf(sKey) >= 0 Then
                    Dim codice As String
                    Dim intestazione As String
                    Dim intbreve As String
                    Dim tipogara As String
                    Dim tipost As String
                    Dim concorsi As String
                    Dim corseSerie As String
                    Dim t1 As String
                    Dim t2 As String
                    Dim t3 As String
                    Dim t4 As String
                    Dim t5 As String
                    Dim cfed As String
                    Dim cpass As String
                    Dim vento As String
                    Dim categorie As String
                    Dim CampestreStrada As String

                    If TypeOf dr("Codice") Is DBNull Then
                        codice = ""
                    Else
                        codice = dr("Codice")
                    End If

                    If TypeOf dr("Intestazione") Is DBNull Then
                        intestazione = ""
                    Else
                        intestazione = dr("Intestazione")
                    End If

                    If TypeOf dr("intbreve") Is DBNull Then
                        intbreve = ""
                    Else
                        intbreve = dr("intbreve")
                    End If

                    If TypeOf dr("TipoGara") Is DBNull Then
                        tipogara = ""
                    Else
                        tipogara = dr("TipoGara")
                    End If

                    If TypeOf dr("TipoST") Is DBNull Then
                        tipost = ""
                    Else
                        tipost = dr("TipoST")
                    End If

                    If TypeOf dr("Concorsi") Is DBNull Then
                        concorsi = ""
                    Else
                        concorsi = dr("Concorsi")
                    End If

                    If TypeOf dr("CorseSerie") Is DBNull Then
                        corseSerie = ""
                    Else
                        corseSerie = dr("CorseSerie")
                    End If

                    If TypeOf dr("Turno1") Is DBNull Then
                        t1 = ""
                    Else
                        t1 = dr("Turno1")
                    End If

                    If TypeOf dr("Turno2") Is DBNull Then
                        t2 = ""
                    Else
                        t2 = dr("Turno2")
                    End If

                    If TypeOf dr("Turno3") Is DBNull Then
                        t3 = ""
                    Else
                        t3 = dr("Turno3")
                    End If

                    If TypeOf dr("Turno4") Is DBNull Then
                        t4 = ""
                    Else
                        t4 = dr("Turno4")
                    End If

                    If TypeOf dr("Turno5") Is DBNull Then
                        t5 = ""
                    Else
                        t5 = dr("Turno5")
                    End If

                    If TypeOf dr("CodiceFed") Is DBNull Then
                        cfed = ""
                    Else
                        cfed = dr("CodiceFed")
                    End If

                    If TypeOf dr("CorsePass") Is DBNull Then
                        cpass = ""
                    Else
                        cpass = dr("CorsePass")
                    End If
                    If TypeOf dr("Vento") Is DBNull Then
                        vento = "N"
                    Else
                        vento = dr("Vento")
                    End If

                    If TypeOf dr("Categorie") Is DBNull Then
                        categorie = ""
                    Else
                        categorie = dr("Categorie")
                    End If
                    If TypeOf dr("CampestreStrada") Is DBNull Then
                        CampestreStrada = ""
                    Else
                        CampestreStrada = dr("CampestreStrada")
                    End If

                    ' Gara.CreateNewGara receives this Manifestazione, so the new race can reach
                    ' the database and event data through it.
                    g = Gara.CreateNewGara(Me, codice, intestazione, intbreve, tipogara, tipost, concorsi, corseSerie, t1, t2, t3, t4, t5, cfed, cpass, vento, categorie, CampestreStrada)

                    _Gare.Add(g)
                    UpdateGaraStatus(g.Codice)

                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Adds a fresh Gara_Status only when the code has none yet, so calling it again for the same
    ''' code, as on every refresh, keeps the existing status.
    ''' </summary>
    Private Sub UpdateGaraStatus(key As String)

        If Not _StatusGare.ContainsKey(key) Then
            _StatusGare.Add(key, New Gara_Status(key))
        End If

    End Sub
    ''' <summary>
    ''' Returns Nothing when no status was registered for the code.
    ''' </summary>
    Public Function getGaraStatus(key As String) As Gara_Status
        Dim res As Gara_Status = Nothing
        _StatusGare.TryGetValue(key, res)
        Return res
    End Function
    ''' <summary>
    ''' The Item setter replaces an existing entry or adds a new one, so any code can be set,
    ''' including codes never loaded.
    ''' </summary>
    Public Sub SetGaraStatus(key As String, o As Gara_Status)
        _StatusGare.Item(key) = o

    End Sub

    ''' <summary>
    ''' When the IsDBSigmaNoRecords setting is on, the record flags are cleared without touching the
    ''' database, and _RK_Records keeps whatever it held before. Otherwise the flags come from the
    ''' generale row: RKFlag and RKPBest equal to "S", and RKAttivita equal to "I" for indoor.
    ''' </summary>
    Public Sub GetGeneraleRK()
        If My.Settings.IsDBSigmaNoRecords = True Then
            _RK_Video = ""
            _RK_IsRecordEnabled = False
            _RK_IsPersonalBest = False

            _RK_IsIndoor = False
        Else
            Dim dr = _Db.data_Select1("Select RKFlag,RKAttivita,RKVideo,RKPBest from generale")

            If dr IsNot Nothing Then
                _RK_Video = AccessDbInterface.getFieldString(dr("RKVideo"))
                ' A trailing "£" is removed before splitting so that the split does not add an
                ' empty last entry: "A£B£" becomes "A£B", which gives two records. An empty
                ' RKVideo still splits into one empty entry.
                If _RK_Video.EndsWith("£") And RK_Video.Length > 0 Then
                    _RK_Video = RK_Video.Substring(0, RK_Video.Length - 1)
                End If

                _RK_Records = _RK_Video.Split("£"c)
                _RK_IsRecordEnabled = IIf(AccessDbInterface.getFieldString(dr("RKFlag")) = "S", True, False)
                _RK_IsPersonalBest = IIf(AccessDbInterface.getFieldString(dr("RKPBest")) = "S", True, False)
                _RK_IsIndoor = IIf(AccessDbInterface.getFieldString(dr("RKAttivita")) = "I", True, False)
            Else
                MsgBox("database non raggiungibile Verificare/Modificare il percorso e chiudere l'applicazione")
            End If
        End If

    End Sub
End Class

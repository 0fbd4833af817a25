''' <summary>
''' Models one competition of a meet. CreateNewGara picks the subclass from the type code. The
''' protected constructor stores the raw fields and then builds the phase array from fixed-width
''' turn or concorsi strings. Derived properties turn the type, federation and category codes into
''' enums, distances and flags. Refresh runs the overridable PreProcess hook, reads the
''' competition's rows through the meet's DB using the query from getsql, and then runs PostProcess.
''' Final standings come from the last phase or from one of its events, sorted by performance, and
''' phases and events are read from index 1.
''' </summary>
Public Class Gara
    ''' <summary>
    ''' Passed on to every Fase the constructor builds, and its DB is what Refresh queries.
    ''' </summary>
    Protected _Manifestazione As Manifestazione


#Region "proprietà"
    Private _Codice As String

    Private _Intestazione As String
    Private _IntBreve As String
    Private _TipoGara As String
    Private _TipoSt As String
    Private _Concorsi As String
    Private _CorseSerie As String
    Private _CodiceFed As String
    Private _CorsePass As String
    ''' <summary>
    ''' Holds the phases from index 1 upward; SviluppoTurni_Populate never assigns slot 0, so loops
    ''' here start at 1.
    ''' </summary>
    Private _Fasi() As Fase
    ''' <summary>
    ''' Replaced by Refresh only when the select returns rows; otherwise it keeps its previous
    ''' value.
    ''' </summary>
    Friend DettaglioGara As DataRowCollection
    ''' <summary>
    ''' Stamped with Now only after a successful read in Refresh, so it tells when DettaglioGara was
    ''' last actually replaced.
    ''' </summary>
    Private _LastRefresh As Date
    Private _Vento As String
    ''' <summary>
    ''' Set by the constructor only when the incoming text starts with "£", with that leading "£"
    ''' removed; otherwise it stays Nothing.
    ''' </summary>
    Private _Categorie As String
#End Region

#Region "proprietà deduced"
    ''' <summary>
    ''' Splits the categories on "£" and works only on the first piece; a Nothing field is treated
    ''' as empty. With "ABC£DEF", IsMM True gives "ABC" and IsMM False gives "B", the piece's second
    ''' character. If the first piece has fewer than two characters, the result is "".
    ''' </summary>
    Public Function RK_GetCategoriaorSessoFromCategorie(IsMM As Boolean) As String
        Dim tmp As String = ""
        Dim t() As String
        t = If(_Categorie, "").Split("£"c)
        If t.Length > 0 Then
            If t(0).Length > 1 Then
                If IsMM Then
                    tmp = t(0)
                Else
                    tmp = t(0).Substring(1, 1)
                End If
            End If

        End If
        Return tmp
    End Function

    ''' <summary>
    ''' Relays (type "6") count as running events here, which routes them into the running-event
    ''' branches of phase building and final standings.
    ''' </summary>
    Public ReadOnly Property isGaraCorsa() As Boolean
        Get
            Return TipoGara = "1" Or isStaffetta
        End Get
    End Property
    Public ReadOnly Property isStaffetta() As Boolean
        Get
            Return TipoGara = "6"
        End Get
    End Property
    ''' <summary>
    ''' Maps the federation code to a distance in metres. Several codes share one distance, for
    ''' example "09" and "50" both give 1000. Any code not listed, including Nothing, falls out of
    ''' the Select and yields 0.
    ''' </summary>
    Public ReadOnly Property GaraDistanza() As Integer
        Get
            Select Case _CodiceFed
                Case "01",
                       "HA",
                       "HB",
                       "HC",
                       "HD",
                       "HE",
                       "HF",
                       "HG",
                       "HH",
                       "HK",
                       "HL",
                       "HM",
                       "HI",
                       "HJ"
                    Return 60
                Case "02",
                       "K0",
                       "K1",
                       "K2",
                       "K3",
                       "K4",
                       "K5",
                       "K6"
                    Return 80
                Case "03",
                       "H0",
                       "H1",
                       "H2",
                       "H3",
                       "H4",
                       "H5"
                    Return 100
                Case "04",
                       "75",
                       "KV",
                       "KW",
                       "KX",
                       "KY"
                    Return 200
                Case "05",
                       "KF",
                       "KG",
                       "KH",
                       "KI",
                       "KJ"
                    Return 300
                Case "06",
                       "47",
                       "74",
                       "KP",
                       "KQ",
                       "KR",
                       "KS"
                    Return 400
                Case "07"
                    Return 600
                Case "08",
                       "60"
                    Return 800
                Case "09",
                       "50"
                    Return 1000
                Case "10"
                    Return 1200
                Case "11"
                    Return 1500
                Case "12",
                       "S1",
                       "S2"
                    Return 2000
                Case "13",
                       "43",
                       "80",
                       "S3",
                       "S4"
                    Return 3000
                Case "14",
                       "45"
                    Return 5000
                Case "15",
                       "18",
                       "49"
                    Return 10000
                Case "42"
                    Return 2000
                Case "44"
                    Return 4000
                Case "48"
                    Return 1600
                Case "54"
                    Return 150
                Case "56",
                       "58"
                    Return 50
                Case "57",
                       "65"
                    Return 40
                Case "61",
                       "64"
                    Return 20000
                Case "66"
                    Return 500
                Case "67"
                    Return 2400
                Case "70",
                       "72"
                    Return 50000
                Case "71"
                    Return 100000
                Case "73"
                    Return 1200
                Case "79",
                       "HQ",
                       "HR",
                       "HS",
                       "HT",
                       "HU",
                       "HV",
                       "HW"
                    Return 55
                Case "KA",
                     "KB",
                     "KC",
                     "KD"
                    Return 110
            End Select
            Return 0
        End Get
    End Property
    Public ReadOnly Property IsCorsaLunga() As Boolean 'true se gara di corsa o staffetta oltre gli 800 m
        Get
            If TipoGara = "1" Or TipoGara = "6" Then   'corsa o staffetta
                ' Uses GaraDistanza, so an unlisted federation code (distance 0) is never long.
                ' For example, code "09" gives 1000, which is above 800, so the result is True.
                If GaraDistanza > 800 Then Return True Else Return False
            End If
            Return False

        End Get
    End Property
    Public ReadOnly Property CodiceFed() As String
        Get
            Return _CodiceFed
        End Get
    End Property
    Public ReadOnly Property CorsePass() As String
        Get
            ' Trims on every read while the raw field is kept untrimmed, because CorsePassArray
            ' slices the untrimmed text at fixed 5-character offsets.
            Return _CorsePass.Trim
        End Get
    End Property

    Public ReadOnly Property [CorsePassArray]() As Array
        Get
            Dim r(0) As String
            Const n As Integer = 5
            Dim t As String
            Dim i As Integer = 0
            ' "AAAAABBBBB" gives {"AAAAA","BBBBB"}, and an empty CorsePass gives {""}.
            For ind As Integer = 0 To Math.Max(_CorsePass.Length - 1, 0) Step n
                ' A trailing chunk shorter than five characters is kept as it is, so "AAAAABB"
                ' yields {"AAAAA","BB"}; r grows by one slot per chunk through ReDim Preserve.
                t = _CorsePass.Substring(ind)
                If t.Length >= n Then t = t.Substring(0, n)
                ReDim Preserve r(i)
                r(i) = t.Trim
                i += 1
            Next

            Return r
        End Get
    End Property

    Public ReadOnly Property TabGara() As String
        Get
            ' Builds the table name from the code, for example code "12" gives "gara12", which
            ' getsql then queries and joins.
            Return "gara" & _Codice
        End Get
    End Property

    Public ReadOnly Property Lastrefresh() As Date
        Get
            Return _LastRefresh
        End Get
    End Property


#End Region
#Region "New "

    ''' <summary>
    ''' Only the GaraCorsa branches receive pCampestreStrada. Any code outside "1" to "6", including
    ''' "9", also becomes a GaraCorsa. Codes "3", "4" and "5" all share GaraLancio.
    ''' </summary>
    Public Shared Function CreateNewGara(pManifestazione As Manifestazione, pCodice As String, pIntestazione As String, pIntBreve As String,
                             pTipoGara As String, pTipoSt As String, pConcorsi As String, pCorseSerie As String, pTurno1 As String, pTurno2 As String, pTurno3 As String, pTurno4 As String, pTurno5 As String,
                            pCodiceFed As String, pCorsePass As String, pVento As String, pCategorie As String, pCampestreStrada As String) As Gara
        Select Case pTipoGara
            Case "1" ' corsa
                Return New GaraCorsa(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, _
                                                                        pCodiceFed, pCorsePass, pVento, pCategorie, pCampestreStrada)
            Case "2"  ' alto
                Return New GaraAlto(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, _
                                                                        pTurno5, pCodiceFed, pCorsePass, pVento, pCategorie)
            Case "3", "4", "5"  '  3 lungo/4 disco/ 5 peso
                Return New GaraLancio(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, _
                                                                        pCodiceFed, pCorsePass, pVento, pCategorie)
            Case "6" 'staffetta
                Return New GaraStaffetta(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, _
                                                                       pTurno5, pCodiceFed, pCorsePass, pVento, pCategorie)

            Case Else
                Return New GaraCorsa(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, _
                                                                       pCodiceFed, pCorsePass, pVento, pCategorie, pCampestreStrada)
        End Select

    End Function
    ''' <summary>
    ''' Codes "1" to "6" are the ones displayTipoClOrPrestazione turns into status words such as
    ''' disqualified or absent, so they are kept off the podium. Every other value, including an
    ''' empty string, qualifies.
    ''' </summary>
    Public Shared Function IsOKforPodio(tipocl As String) As Boolean
        Select Case tipocl
            Case "1",
                "2",
                "3",
                "4",
                "5",
                "6"
                Return False
            Case Else
                Return True
        End Select

    End Function
    Public Shared Function displayTipoClOrPrestazione(tipocl As String, prestazione As String) As String
        ' Status words come from the dictionary built for the language in the application
        ' settings. Any code not listed returns the performance text unchanged.
        Dim d As New commonObj.Dizionario(My.Settings.DefaultLanguage)
        Select Case tipocl
            Case "1"
                Return d.Squalificato
            Case "2"
                Return d.Ritirato
            Case "3"
                Return d.NonClassificato
            Case "4"
                Return d.TipoCl_FTM
            Case "5"
                Return d.nonPartito
            Case "6"
                Return d.Assente
            Case Else
                Return prestazione
        End Select

    End Function
    Protected Sub New(pManifestazione As Manifestazione, pCodice As String, pIntestazione As String, pIntBreve As String,
                             pTipoGara As String, pTipoSt As String, pConcorsi As String, pCorseSerie As String, pTurno1 As String, pTurno2 As String, pTurno3 As String, pTurno4 As String, pTurno5 As String,
                            pCodiceFed As String, pCorsePass As String, pvento As String, pcategorie As String)


        ' For example, "£M£F" is stored as "M£F", so RK_GetCategoriaorSessoFromCategorie later
        ' sees "M" as its first piece.
        If pcategorie.StartsWith("£") Then
            _Categorie = pcategorie.Substring(1)
        End If

        ' All fields are assigned before SviluppoTurni_Populate runs, because it reads TipoGara
        ' (through isGaraCorsa), TipoSt and _Manifestazione from the instance rather than from its
        ' parameters.
        _RK = New commonObj.officialRecords
        _Manifestazione = pManifestazione
        _Codice = pCodice
        _Intestazione = pIntestazione
        _IntBreve = pIntBreve
        _TipoGara = pTipoGara
        _Concorsi = pConcorsi
        _CorseSerie = pCorseSerie
        _TipoSt = pTipoSt
        _CodiceFed = pCodiceFed
        _CorsePass = pCorsePass
        _Vento = pvento
        Dim t(4) As String
        ' The turns are trimmed so that a blank turn compares equal to "" and is skipped when the
        ' running phases are built.
        t(0) = pTurno1.Trim
        t(1) = pTurno2.Trim
        t(2) = pTurno3.Trim
        t(3) = pTurno4.Trim
        t(4) = pTurno5.Trim

        SviluppoTurni_Populate(t, _TipoGara, _TipoSt, _Concorsi, _CorseSerie, _Codice, TipoGaraE)
    End Sub
#End Region

    Public ReadOnly Property Codice() As String
        Get
            Return _Codice
        End Get
    End Property
    Public ReadOnly Property Intestazione() As String
        Get
            Return _Intestazione
        End Get
    End Property

    Public ReadOnly Property IntBreve() As String
        Get
            Return _IntBreve
        End Get
    End Property

    Public ReadOnly Property TipoGara() As String
        Get
            Return _TipoGara
        End Get
    End Property
    ''' <summary>
    ''' The long jump, discus and shot put codes all collapse into Lancio, and corsa and relay into
    ''' Corsa. A type with no match leaves the Get without a Return, so it yields 0.
    ''' </summary>
    Public ReadOnly Property TipoGaraEGroup() As TipoGaraGroupEnum
        Get
            Select Case TipoGaraE
                Case TipoGaraEnum.Alto
                    Return TipoGaraGroupEnum.Alto
                Case TipoGaraEnum.disco, TipoGaraEnum.lungo, TipoGaraEnum.peso
                    Return TipoGaraGroupEnum.Lancio
                Case TipoGaraEnum.Corsa, TipoGaraEnum.Staffetta
                    Return TipoGaraGroupEnum.Corsa
                Case TipoGaraEnum.Folder
                    Return TipoGaraGroupEnum.Folder
            End Select
        End Get
    End Property

    Public ReadOnly Property TipoGaraE() As TipoGaraEnum
        Get
            ' The string codes match the numeric enum values. Any other code yields the default 0,
            ' which is not a declared member.
            Select Case TipoGara
                Case "1"
                    Return TipoGaraEnum.Corsa
                Case "2"
                    Return TipoGaraEnum.Alto
                Case "3"
                    Return TipoGaraEnum.lungo
                Case "4"
                    Return TipoGaraEnum.disco
                Case "5"
                    Return TipoGaraEnum.peso
                Case "6"
                    Return TipoGaraEnum.Staffetta
                Case "9"
                    Return TipoGaraEnum.Folder
            End Select

        End Get
    End Property
    Public ReadOnly Property TipoSt() As String
        Get
            Return _TipoSt
        End Get
    End Property

    Public ReadOnly Property Concorsi() As String
        Get
            Return _Concorsi
        End Get
    End Property


    Public ReadOnly Property CorseSerie() As String
        Get
            Return _CorseSerie
        End Get
    End Property
    Public ReadOnly Property Fasi() As Fase()
        Get
            Return _Fasi
        End Get
    End Property

    Public ReadOnly Property Vento() As String
        Get
            Return _Vento
        End Get
    End Property

    Public ReadOnly Property Categorie() As String
        Get
            Return _Categorie
        End Get
    End Property

    ''' <summary>
    ''' Flattens the events of all phases into one list, in phase order and then event order,
    ''' skipping index 0 at both levels.
    ''' </summary>
    Public Function GetListaEventi() As List(Of SingoloEvento)
        Dim rec As New List(Of SingoloEvento)
        For i As Integer = 1 To _Fasi.Length - 1
            For j As Integer = 1 To _Fasi(i).SingoliEventi.Length - 1
                rec.Add(_Fasi(i).SingoliEventi(j))
            Next

        Next

        Return rec
    End Function

    Public Overrides Function ToString() As String
        Return _Intestazione
    End Function

    Private Sub SviluppoTurni_Populate(paTurni As [Array], pTgar As String, ptSt As String, pConc As String,
                                       pCSerie As String, pCodiceGara As String, TipoGaraE As TipoGaraEnum)
        Dim ind As Integer
        Dim i As Integer
        Dim d As New commonObj.Dizionario(My.Settings.DefaultLanguage)

        ' The order matches the five turn slots, and the slot index is also cast to TipoFaseEnum,
        ' so slot 3 becomes a semifinal phase of type 3.
        Dim nomiFasi() = {d.Batteria, d.Sedicesimi, d.Quarti, d.Semifinale, d.Finale}
        ReDim _Fasi(0)
        ' The branch is chosen from isGaraCorsa and the TipoSt property. A "S" layout gives a
        ' single phase, and any other value gives several phases.
        If isGaraCorsa Then
            If TipoSt = "S" Then    'una fase serie

                ReDim _Fasi(1)
                ' The first flag is True only in the single-series layouts, and the second is True
                ' only for running events. Characters 0 to 9 and 10 to 14 of the text are passed
                ' on separately, so the text must be at least 15 characters long.
                _Fasi(1) = New Fase(_Manifestazione, "1", True, True, pCSerie, d.Serie, pCSerie.Substring(0, 10), pCSerie.Substring(10, 5),
                                            SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, TipoGaraE)

            Else    'più fasi diverse

                ' Sized for all five turns, then shrunk. With turns {"X…","","","Y…","Z…"}, phases
                ' 1, 2 and 3 are built from slots 0, 3 and 4, numbered "1" to "3", and the array
                ' is trimmed to _Fasi(3). If every turn is blank, only slot 0 remains.
                ReDim _Fasi(5)
                i = 1
                For ind = 0 To 4
                    If Not paTurni(ind) = "" Then
                        _Fasi(i) = New Fase(_Manifestazione, i.ToString, False, True, paTurni(ind), nomiFasi(ind), paTurni(ind).Substring(0, 10),
                                                    paTurni(ind).Substring(10, 5), CType(ind, SingoloEvento.TipoFaseEnum), pCodiceGara, TipoGaraE)
                        i += 1
                    End If
                Next
                ReDim Preserve _Fasi(i - 1)

            End If
        Else    'fasi per tutte le gare non di corsa

            If TipoSt = "S" Then    'prova con 1 solo concorso

                ReDim _Fasi(1)
                _Fasi(1) = New Fase(_Manifestazione, "1", True, False, pConc, d.Serie, pConc.Substring(0, 10), pConc.Substring(10, 5),
                                            SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, TipoGaraE)


            Else    'prova con molteplici concorsi

                ' Both the qualification and final phases receive the whole concorsi text. The
                ' final takes its two fields from characters 33 to 42 and 43 to 47, so that text
                ' must be at least 48 characters long.
                ReDim _Fasi(2)
                _Fasi(1) = New Fase(_Manifestazione, "1", False, False, pConc, d.Qualificazioni, pConc.Substring(0, 10), pConc.Substring(10, 5),
                                            SingoloEvento.TipoFaseEnum.Qualificazioni, pCodiceGara, TipoGaraE)
                _Fasi(2) = New Fase(_Manifestazione, "2", False, False, pConc, d.Finale, pConc.Substring(33, 10), pConc.Substring(43, 5),
                                            SingoloEvento.TipoFaseEnum.Finale, pCodiceGara, TipoGaraE)


            End If

        End If

    End Sub
    Public Sub Refresh()

        ' PostProcess runs whether or not the read succeeded, so subclasses get both hooks around
        ' every refresh.
        PreProcess()

        Dim dati As DataRowCollection = _Manifestazione.DB.Data_Select(getsql)
        If Not dati Is Nothing Then
            DettaglioGara = dati
            _LastRefresh = Now()
        Else
            ' On failure the user gets a message box, and both DettaglioGara and the refresh time
            ' keep their old values.
            MsgBox("impossibile leggere i dati  per GARA" & _Codice)

        End If

        PostProcess()
    End Sub

    Protected Overridable Sub PreProcess()
    End Sub
    Protected Overridable Sub PostProcess()
    End Sub
    ''' <summary>
    ''' Overridable so subclasses can change the query. The inner joins drop any row whose NTessera
    ''' has no athlete, or whose athlete's SocGara has no club.
    ''' </summary>
    Protected Overridable Function getsql() As String

        Dim tab As String
        tab = TabGara

        getsql = "SELECT " & tab & ".* ,atleti.Nome,atleti.Cognome ,atleti.socgara ,atleti.Datnas,società.Denominazione,Società.Abbreviazione,Società.CodRegione,Società.CodProvincia,atleti.Nominativo"
        getsql = getsql & " FROM (" & tab & " INNER JOIN Atleti ON " & tab & ".NTessera = Atleti.NTessera) INNER JOIN Società ON Atleti.SocGara = Società.Codice"


    End Function

    ''' <summary>
    ''' The values mirror the string codes in TipoGara, so TipoGaraE can convert one into the other.
    ''' </summary>
    Public Enum TipoGaraEnum
        Corsa = 1
        Alto = 2
        lungo = 3
        disco = 4
        peso = 5
        Staffetta = 6
        Folder = 9

    End Enum

    Public Enum TipoGaraGroupEnum
        Corsa = 1
        Alto = 2
        Lancio = 3
        Folder = 9
    End Enum
#Region "classifica finale"

    ''' <summary>
    ''' For running events, "S" reads the participants of the last phase, and other layouts read
    ''' event 1 of the last phase. For other events, "S" reads phase 1, and other layouts read event
    ''' 1 of phase 2, returning an empty list if that event is Nothing. Sort then reorders the
    ''' chosen list in place by performance and reaction.
    ''' </summary>
    Public Function GetPartecipanti_ClassificaF() As List(Of Partecipante_gara)
        Dim r As List(Of Partecipante_gara)
        If isGaraCorsa Then
            If TipoSt = "S" Then
                r = Fasi(Fasi.Length - 1).Partecipanti
            Else
                r = Fasi(Fasi.Length - 1).SingoliEventi(1).Partecipanti
            End If
        Else 'non corsa 
            If TipoSt = "S" Then
                r = Fasi(1).Partecipanti
            Else
                If Fasi(2).SingoliEventi(1) Is Nothing Then Return New List(Of Partecipante_gara)
                r = Fasi(2).SingoliEventi(1).Partecipanti
            End If
        End If
        ' ordina per prestazione
        r.Sort(New Partecipante_Sort(Partecipante_Sort.SortOrder.PrestazioneEReazioneUmilianti))
        Return r


    End Function
#End Region

End Class

' Models one competition of a Manifestazione. The constructor fixes its descriptive data, plus its
' kind and series flag taken from Parametri_Gara, and CreateNewGara picks the GaraCorsa, GaraAlto,
' GaraLancio or GaraStaffetta subclass from that kind. Phases live in a 1-based Fasi array filled
' by Fasi_Populate, with slot 0 left empty, and the first-phase readers, the event list and the
' final ranking all assume that layout. Refresh runs overridable hooks around the reload done by
' the Manifestazione's DB, then stamps the time. Shared helpers turn ranking codes "1" to "7" into
' podium eligibility and localized text.
Option Explicit On
Imports MySql.Data.MySqlClient

Public Class Gara
    ''' <summary>
    ''' Owning event: Refresh reaches the database through its DB, and Fasi_Populate hands it to
    ''' every new Fase.
    ''' </summary>
    Protected _Manifestazione As Manifestazione
    Private ReadOnly _Codice As String
    Private ReadOnly _Intestazione As String
    Private ReadOnly _IntBreve As String
    Private ReadOnly _TipoGaraE As Gara.TipoGaraEnum
    Private ReadOnly _IsTipoSerie As Boolean
    Private ReadOnly _CodiceFed As String
    Private ReadOnly _CorsePass As String
    Private ReadOnly _Vento As String
    Private ReadOnly _Categorie As String
    Public ReadOnly Property sesso() As String
        Get
            ' A single-character Categorie is returned as is, so "M" gives "M"; "MF" gives "" and
            ' an empty Categorie gives "".
            If Me.Categorie.Length > 1 Then
                sesso = ""
            Else
                sesso = Me.Categorie
            End If
        End Get
    End Property
    Public _RK As New OfficialRecords
    ''' <summary>
    ''' Written only by Refresh, after the DB call returns; before any refresh it holds the Date
    ''' default value.
    ''' </summary>
    Private _LastRefresh As Date
    Private ReadOnly _TipologiaGaraComponente As Integer
    Public ReadOnly Property TipologiaGaraComponente() As Integer
        Get
            Return _TipologiaGaraComponente
        End Get
    End Property
    Public ReadOnly Property IsGaraCorsa() As Boolean
        Get
            ' Relays count as races here, so GetPartecipanti_ClassificaF sends them down the race
            ' branch.
            Return TipoGaraE = TipoGaraEnum.Corsa Or Me.IsStaffetta
        End Get
    End Property
    Public ReadOnly Property IsStaffetta() As Boolean
        Get
            Return TipoGaraE = TipoGaraEnum.Staffetta
        End Get
    End Property
    ''' <summary>
    ''' Values 1 to 6 and 9 are the real kinds; the later names are aliases that reuse those values,
    ''' so they match the same Case branches.
    ''' </summary>
    Public Enum TipoGaraEnum
        Corsa = 1
        Alto = 2
        lungo = 3
        disco = 4
        peso = 5
        Staffetta = 6
        Folder = 9
        ' Names used by 006_SigmaG7
        gara_corsa = Corsa
        Sprint_Following = Corsa
        gara_salto_alto = Alto
        gara_lanci_lungo = lungo
        gara_lanci_asta = disco
        gara_lanci_peso_marziano = peso
        ''' <summary>
        ''' Sprint_Flying equals lungo (3), so CreateNewGara builds a GaraLancio for it and
        ''' TipoGaraEGroup reports Lancio.
        ''' </summary>
        Sprint_Flying = lungo
        Lancio_Lungo = disco
        Lancio_Peso = peso
        gara_staffetta = Staffetta
        Sprint_Relay = Staffetta
        gara_folder = Folder
    End Enum
    Public ReadOnly Property IsCorsaLunga() As Boolean
        Get
            If TipoGaraE = TipoGaraEnum.Corsa Or TipoGaraE = TipoGaraEnum.Staffetta Then
                ' The limit is strictly greater than 800: code "08" gives 800 and is not long,
                ' while "09" gives 1000 and is. An unknown code gives 0, so the result is False.
                If GaraDistanza > 800 Then
                    IsCorsaLunga = True
                Else
                    IsCorsaLunga = False
                End If
            Else
                IsCorsaLunga = False
            End If
        End Get
    End Property
    Public ReadOnly Property GaraDistanza() As Integer
        Get
            ' Codes are matched exactly with no trimming, so " 01" falls to Case Else. Several
            ' codes share a distance, e.g. "12", "42", "S1" and "S2" all give 2000.
            Select Case _CodiceFed
                Case "01", "HA", "HB", "HC", "HD", "HE", "HF", "HG", "HH", "HK", "HL", "HM", "HI", "HJ" '60 mt
                    Return 60
                Case "02", "K0", "K1", "K2", "K3", "K4", "K5", "K6"
                    Return 80
                Case "03", "H0", "H1", "H2", "H3", "H4", "H5" '100 mt
                    Return 100
                Case "04", "75", "KV", "KW", "KX", "KY" '200 mt
                    Return 200
                Case "05", "KF", "KG", "KH", "KI", "KJ" '300 mt
                    Return 300
                Case "06", "47", "74", "KP", "KQ", "KR", "KS" '400 mt
                    Return 400
                Case "07" '600 mt
                    Return 600
                Case "08", "60" '800 mt
                    Return 800
                Case "09", "50" '1000 mt
                    Return 1000
                Case "10"
                    Return 1200
                Case "11"
                    Return 1500
                Case "12", "S1", "S2"
                    Return 2000
                Case "13", "43", "80", "S3", "S4"
                    Return 3000

                Case "14", "45"
                    Return 5000
                Case "15", "18", "49"
                    Return 10000

                Case "42" ' 2000 siepi
                    Return 2000
                Case "44" ' 4000 siepi
                    Return 4000
                Case "48" ' 1600 staffetta
                    Return 1600

                Case "54" '150 ostacoli
                    Return 150
                Case "56", "58" '50 ostacoli
                    Return 50
                Case "57", "65" '40 ostacoli
                    Return 40

                Case "61", "64" '20KM marcia
                    Return 20000
                Case "66" '500 marcia
                    Return 500
                Case "67" '2400 marcia
                    Return 2400
                Case "70", "72" '50KM marcia
                    Return 50000

                Case "71" '100KM marcia
                    Return 100000

                Case "73" '1200 marcia
                    Return 1200

                Case "79", "HQ", "HR", "HS", "HT", "HU", "HV", "HW"   '55 mt
                    Return 55
                Case "KA", "KB", "KC", "KD"   '110 mt
                    Return 110
                Case Else
                    ' A zero distance marks a code that is not in the table; IsCorsaLunga relies
                    ' on it to answer False.
                    Return 0
            End Select
        End Get
    End Property
    Public ReadOnly Property CodiceFed() As String
        Get
            Return _CodiceFed
        End Get
    End Property
    Public ReadOnly Property CorsePass() As String
        Get
            ' Only this view is trimmed; CorsePassArray reads the raw field so that slot positions
            ' survive.
            Return _CorsePass.Trim
        End Get
    End Property
    ''' <summary>
    ''' Splits the untrimmed value into fixed 5-character slots, so leading spaces keep slot
    ''' positions: a 10-character value gives "AAAAA", "BBBBB". An empty value gives one "" element.
    ''' </summary>
    Public ReadOnly Property CorsePassArray As Array
        Get
            Dim ret(0) As String
            Dim corda As String
            Dim i As Integer = 0
            ' Math.Max keeps one pass when the value is empty, so the result always has at least
            ' one element.
            For l As Integer = 0 To Math.Max(_CorsePass.Length - 1, 0) Step 5
                corda = _CorsePass.Substring(l)
                ' A shorter tail is kept whole: a 12-character value yields slots of 5, 5 and 2
                ' characters.
                If corda.Length >= 5 Then corda = corda.Substring(0, 5)
                ReDim Preserve ret(i)
                ret(i) = corda.Trim
                i += 1
            Next

            CorsePassArray = ret
        End Get
    End Property
    Public ReadOnly Property TabGara() As String
        Get
            ' Codice "12" gives "gara12".
            Return "gara" & _Codice

        End Get
    End Property

    Public ReadOnly Property Lastrefresh As Date
        Get
            Return _LastRefresh
        End Get
    End Property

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
    Public Enum TipoGaraGroupEnum
        Corsa = TipoGaraEnum.Corsa
        Alto = TipoGaraEnum.Alto
        ''' <summary>
        ''' Lancio is 3, the same value as TipoGaraEnum.lungo, so a lungo value cast to the group
        ''' type reads as Lancio.
        ''' </summary>
        Lancio = 3
        Folder = TipoGaraEnum.Folder
    End Enum
    Public ReadOnly Property TipoGaraEGroup() As TipoGaraGroupEnum
        Get
            ' Relays fall into the Corsa group and lungo, disco and peso into Lancio; any value
            ' outside the enum reaches Case Else and throws.
            Select Case TipoGaraE
                Case TipoGaraEnum.Alto : Return TipoGaraGroupEnum.Alto
                Case TipoGaraEnum.Corsa : Return TipoGaraGroupEnum.Corsa
                Case TipoGaraEnum.Staffetta : Return TipoGaraGroupEnum.Corsa
                Case TipoGaraEnum.disco : Return TipoGaraGroupEnum.Lancio
                Case TipoGaraEnum.lungo : Return TipoGaraGroupEnum.Lancio
                Case TipoGaraEnum.peso : Return TipoGaraGroupEnum.Lancio
                Case TipoGaraEnum.Folder : Return TipoGaraGroupEnum.Folder
                Case Else
                    Throw New NotImplementedException
            End Select

        End Get
    End Property
    Public ReadOnly Property TipoGaraE() As TipoGaraEnum
        Get
            Return _TipoGaraE
        End Get
    End Property

    Public ReadOnly Property Is_TipoSerie() As Boolean
        Get
            Return _IsTipoSerie
        End Get
    End Property
    Public Property Fasi() As commonObj.Fase()
        Get
            Return _Fasi
        End Get
        Set(ByVal value As commonObj.Fase())
            _Fasi = value
        End Set
    End Property
    ''' <summary>
    ''' Index 0 is never filled by Fasi_Populate, so phase n sits at index n and the last phase at
    ''' Length - 1.
    ''' </summary>
    Friend _Fasi() As commonObj.Fase
    Public ReadOnly Property DataPianificata_PrimaFase() As String
        Get
            ' Index 1 is the first phase because slot 0 is empty; this fails if Fasi has not been
            ' populated.
            Return Fasi(1).Data
        End Get
    End Property
    Public ReadOnly Property OraPianificata_PrimaFase() As String
        Get
            Return Fasi(1).Ora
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
    ''' Builds the final ranking. Races take the last phase: its participants if it is a series,
    ''' otherwise the participants of its first event. Non-race events take phase 1 for a series,
    ''' otherwise the first event of phase 2.
    ''' </summary>
    Public Function GetPartecipanti_ClassificaF() As List(Of Partecipante_gara)
        'classifica diretta, o...
        If IsGaraCorsa Then
            If Is_TipoSerie Then
                GetPartecipanti_ClassificaF = Me.Fasi(Me.Fasi.Length - 1).Partecipanti
            Else
                ' SingoliEventi also leaves slot 0 empty, so a Count above 1 means event 1 exists;
                ' otherwise an empty list is returned.
                If Me.Fasi(Me.Fasi.Length - 1).SingoliEventi.Count > 1 Then
                    GetPartecipanti_ClassificaF = Me.Fasi(Me.Fasi.Length - 1).SingoliEventi(1).Partecipanti()
                Else
                    GetPartecipanti_ClassificaF = New List(Of commonObj.Partecipante_gara)
                End If

            End If
        Else
            'conta solo l'ultima fase di raggruppamento, nella serie fasi è solo una!!
            If Is_TipoSerie Then
                GetPartecipanti_ClassificaF = Me.Fasi(1).Partecipanti
            Else
                ' This needs at least two phases and an event at slot 1 of phase 2; with fewer it
                ' throws.
                GetPartecipanti_ClassificaF = Me.Fasi(2).SingoliEventi(1).Partecipanti()
            End If
        End If
        ' Sorts whichever list was chosen above, in place, using Partecipante_Sort with argument
        ' 4.
        GetPartecipanti_ClassificaF.Sort(New Partecipante_Sort(4))
    End Function
    ''' <summary>
    ''' Codes "1" to "7" mark a disqualification or withdrawal and return False. Any other text,
    ''' including "" or "0", returns True.
    ''' </summary>
    Public Shared Function IsOKforPodio(tipocl As String) As Boolean
        Select Case tipocl
            Case "1", "2", "3", "4", "5", "6", "7" 'è una squalifica/ritiro

                Return False
            Case Else
                Return True
        End Select
    End Function
    Public Shared Function DisplayTipoClOrPrestazione(tipocl As String, prestazione As String, DefLanguage As Integer) As String
        ' A new Dizionario is built on each call, in the requested language, only to read one
        ' label.
        Dim DIC As New Dizionario(DefLanguage)
        Select Case tipocl
            Case "1"
                Return DIC.Squalificato
            Case "2"
                Return DIC.Ritirato
            Case "3"
                Return DIC.NonClassificato
            Case "4"
                Return DIC.TipoCl_FTM
            Case "5"
                Return DIC.nonPartito
            Case "6"
                Return DIC.Assente
            Case "7"
                Return DIC.RitiratoInGara
            Case Else
                ' Codes outside "1" to "7" show the performance text unchanged.
                Return prestazione
        End Select
    End Function
    ''' <summary>
    ''' Protected, so instances come from subclasses, normally through CreateNewGara. From pg it
    ''' reads only TipoGaraE and isSerie; phases are not built here.
    ''' </summary>
    Protected Sub New(ByVal pManifestazione As Manifestazione, _
                      ByVal pCodice As String, _
                      ByVal pIntestazione As String, _
                      ByVal pIntBreve As String, _
                      ByVal pCodiceFed As String, _
                      ByVal pCorsePass As String, _
                      ByVal pvento As String, pcategorie As String, _
                      pTipologiaGaraComponente As Integer, _
                      pg As Parametri_Gara)
        _Categorie = pcategorie
        _Manifestazione = pManifestazione
        _Codice = pCodice
        _Intestazione = pIntestazione
        _IntBreve = pIntBreve
        _TipoGaraE = pg.TipoGaraE
        _IsTipoSerie = pg.isSerie
        _CodiceFed = pCodiceFed
        _CorsePass = pCorsePass
        _Vento = pvento
        _TipologiaGaraComponente = pTipologiaGaraComponente

    End Sub
  
    Public Function GetListaEventi() As List(Of SingoloEvento)
        Dim ret As New List(Of SingoloEvento)
        ' Both loops start at 1 to skip the empty slot 0. Events come in phase order, then event
        ' order. _Fasi must already be set.
        For ifase As Integer = 1 To _Fasi.Length - 1
            For ievento As Integer = 1 To _Fasi(ifase).SingoliEventi.Length - 1
                ret.Add(_Fasi(ifase).SingoliEventi(ievento))
            Next
        Next
        Return ret
    End Function
    Public Overrides Function ToString() As String
        Return _Intestazione
    End Function
    ''' <summary>
    ''' The order matters: PreProcess runs before the reload, and the time is stamped only after
    ''' Get_Refresh_Dati_Gara returns, so an exception leaves the previous Lastrefresh.
    ''' </summary>
    Public Sub Refresh()
        PreProcess()
        _Manifestazione.DB.Get_Refresh_Dati_Gara(Me)
        _LastRefresh = Now
        PostProcess()
    End Sub
    ''' <summary>
    ''' Empty in the base class; subclasses override this and PostProcess to work around the reload.
    ''' </summary>
    Protected Overridable Sub PreProcess()

    End Sub
    Protected Overridable Sub PostProcess()

    End Sub
    Public Shared Function CreateNewGara(ByVal pManifestazione As Manifestazione, _
                                         ByVal pCodice As String, _
                                         ByVal pIntestazione As String, _
                                         ByVal pIntBreve As String, _
                                         ByVal pCodiceFed As String, _
                                         ByVal pCorsePass As String, _
                                         ByVal pVento As String, pCategorie As String, _
                                         p_IsCampestreStrada As Boolean, _
                                         TipologiaGaraComponente As Integer, _
                                         pg As Parametri_Gara) As Gara
        Select Case pg.TipoGaraE
            Case Gara.TipoGaraEnum.Corsa
                ' Only the race subclass receives p_IsCampestreStrada; every other branch drops
                ' it.
                Return New GaraCorsa(pManifestazione, pCodice, pIntestazione, pIntBreve, pCodiceFed, pCorsePass, pVento, pCategorie, p_IsCampestreStrada, TipologiaGaraComponente, pg)
            Case Gara.TipoGaraEnum.Alto
                Return New GaraAlto(pManifestazione, pCodice, pIntestazione, pIntBreve, pCodiceFed, pCorsePass, pVento, pCategorie, TipologiaGaraComponente, pg)
            Case Gara.TipoGaraEnum.lungo, Gara.TipoGaraEnum.disco, Gara.TipoGaraEnum.peso
                Return New GaraLancio(pManifestazione, pCodice, pIntestazione, pIntBreve, pCodiceFed, pCorsePass, pVento, pCategorie, TipologiaGaraComponente, pg)
            Case Gara.TipoGaraEnum.Staffetta
                Return New GaraStaffetta(pManifestazione, pCodice, pIntestazione, pIntBreve, pCodiceFed, pCorsePass, pVento, pCategorie, TipologiaGaraComponente, pg)

            Case Else
                ' Folder and any other value reach this branch, so a folder cannot be created as a
                ' Gara.
                Throw New System.NotImplementedException
        End Select
    End Function
    Public Sub Fasi_Populate(pg As Parametri_Gara)
        ' ReDim without Preserve drops any existing phases and makes NumeroFasi + 1 slots. Slot 0
        ' stays Nothing, and NumeroFasi = 0 leaves only that empty slot.
        ReDim Fasi(pg.NumeroFasi)
        Dim i As Integer = 0
        For indice As Integer = 1 To pg.NumeroFasi
            Fasi(indice) = New Fase(_Manifestazione, pg, indice)
            i += 1
        Next
    End Sub

End Class

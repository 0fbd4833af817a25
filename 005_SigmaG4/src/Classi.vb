''' <summary>
''' Small supporting types live here: read-only records for club rules and their standings, a relay
''' participant built on Partecipante_gara, and general data for a turn. A controller remembers one
''' CheckBox per display group, unchecks the previous one when another in the group is checked, and
''' hides a video layer browser when the group's box is unchecked by a user rather than by the
''' controller. A two-language table serves fixed phrases by index. Shared helpers parse day and
''' time strings into a Date and optionally lowercase text. Only the controller keeps state across
''' calls, and it guards that state with SyncLock.
''' </summary>
Public Class SocRegole
    Dim _Codice As String
    ReadOnly Property codice() As String
        Get
            Return Me._Codice
        End Get
    End Property

    Dim _Descrizione As String
    ReadOnly Property Descrizione() As String
        Get
            Return Me._Descrizione
        End Get
    End Property

    Dim _DescrBreve As String
    ReadOnly Property DescrBreve() As String
        Get
            Return Me._DescrBreve
        End Get
    End Property
    Public Sub New(pcodice As String, pdescrizione As String, pdescrbreve As String)
        _Codice = pcodice
        _Descrizione = pdescrizione
        _DescrBreve = pdescrbreve
    End Sub

    ''' <summary>
    ''' Returning the description makes list controls and string concatenation show the rule by its
    ''' description instead of the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me._Descrizione
    End Function
End Class

Public Class SocRegole_Classifica : Inherits SocRegole
    Dim _Classifica As String
    Dim _Punti As String
    Dim _Num_GareComponenti As String
    Dim _Squadra As String
    ReadOnly Property Squadra() As String
        Get
            Return Me._Squadra
        End Get
    End Property
    ReadOnly Property Num_GareComponenti() As String
        Get
            Return Me._Num_GareComponenti
        End Get
    End Property
    ReadOnly Property Classifica() As String
        Get
            Return Me._Classifica
        End Get
    End Property
    ReadOnly Property Punti() As String
        Get
            Return Me._Punti
        End Get
    End Property
    ''' <summary>
    ''' Standing, points and the count of component competitions are kept as the strings passed in;
    ''' nothing is parsed or checked.
    ''' </summary>
    Public Sub New(pcodice As String, pdescrizione As String, pdescrbreve As String, pClassifica As String, pPunti As String, pnum_GareComponenti As String, pSquadra As String)
        MyBase.New(pcodice, pdescrizione, pdescrbreve)
        _Classifica = pClassifica
        _Squadra = pSquadra
        _Punti = pPunti
        _Num_GareComponenti = pnum_GareComponenti
    End Sub

End Class

Public Class Staffetta
    Inherits Partecipante_gara

    ''' <summary>
    ''' Adds no state or behaviour: every argument goes unchanged, in the same order, to
    ''' Partecipante_gara.
    ''' </summary>
    Public Sub New(pDescrizione As String, pPosizioneTurno As String, pIdentificativoGara As String, pSquadra As String, pTipoCL As String, pClassifica As String, pPassaggio As String, pPiazzamento As String, pPuntiTot As String, pTitolo As String, pPrestazione As cPrestazione, pSocDescrizione As String, pSocDescrizioneAbbreviata As String, pSocCodRegione As String, pSocCodProvincia As String, ByVal pClassificaf As String, pRecord As String)
        MyBase.New(pDescrizione, pPosizioneTurno, pIdentificativoGara, pSquadra, pTipoCL, pClassifica, pPassaggio, pPiazzamento, pPuntiTot, pTitolo, pPrestazione, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia, pClassificaf, pRecord)
    End Sub
End Class

Public Class TurnoDatiGenerali
    Dim _Orainizio As String
    Dim _OraFine As String
    Dim _Vento As String
    Dim _Passaggi As String
    ReadOnly Property Orainizio() As String
        Get
            Return Me._Orainizio
        End Get
    End Property
    ReadOnly Property OraFine() As String
        Get
            Return Me._OraFine
        End Get
    End Property
    ReadOnly Property Vento() As String
        Get
            Return Me._Vento
        End Get
    End Property
    ReadOnly Property Passaggi() As String
        Get
            Return Me._Passaggi
        End Get
    End Property
    ''' <summary>
    ''' Start and end times, wind and passages are stored exactly as given, as strings.
    ''' </summary>
    Public Sub New(pOraInizio As String, pOraFine As String, pVento As String, pPassaggi As String)
        _Orainizio = pOraInizio
        _Vento = pVento
        _OraFine = pOraFine
        _Passaggi = pPassaggi
    End Sub

End Class

Public Class ControlCheckedController
    ''' <summary>
    ''' Maps a display group to the CheckBox last registered as checked for it. Entries are added or
    ''' replaced but never removed.
    ''' </summary>
    Private h As Hashtable
    ''' <summary>
    ''' True only while the controller itself unchecks a box, so the unchecked branch can tell that
    ''' change apart from a user action.
    ''' </summary>
    Private AutoDisabling As Boolean
    Public Sub New()
        h = New Hashtable
    End Sub

    ''' <summary>
    ''' Call on every change of a box's Checked state, passing its group. A checked box becomes the
    ''' group's registered box, and unchecking the registered box may hide a browser layer.
    ''' </summary>
    Public Sub SetControlChecked(ByVal c As CheckBox, ByVal grp As String)
        SyncLock Me
            Dim dp As DisplayTextParameters
            ' The Tag text, when set, is used instead of the visible Text to build the display
            ' parameters.
            If Not c.Tag Is Nothing Then
                dp = New DisplayTextParameters(c.Tag.ToString, grp, -1, 100, -1)
            Else
                dp = New DisplayTextParameters(c.Text, grp, -1, 100, -1)
            End If
            If c.Checked Then
                If h.ContainsKey(dp.DisplayGroup) Then
                    ' The flag is raised around the uncheck done by the controller. If that change
                    ' re-enters this method on the same thread, the reentrant SyncLock lets it
                    ' through and the unchecked branch skips hiding.
                    If Not h.Item(dp.DisplayGroup) Is c Then
                        AutoDisabling = True
                        CType(h.Item(dp.DisplayGroup), CheckBox).Checked = False
                        AutoDisabling = False
                        h.Item(dp.DisplayGroup) = c
                    End If
                Else
                    ' The first checked box of a group is simply registered.
                    h.Add(dp.DisplayGroup, c)
                End If

            Else
                If h.ContainsKey(grp) Then
                    ' Only the registered box of the group can trigger a hide; unchecking any
                    ' other box does nothing.
                    If h.Item(grp) Is c Then
                        If Not AutoDisabling Then
                            ' The PrimoPiano group hides Layer3's browser. Other groups hide
                            ' Layer2's browser, except RKALL, RK1, RK2 and RK3, which leave both
                            ' layers as they are.
                            If dp.DisplayGroup = "PrimoPiano" Then
                                MainForm.VideoWin.Layer3.hideBrowser()
                            Else
                                If grp <> "RKALL" And grp <> "RK1" And grp <> "RK2" And grp <> "RK3" Then
                                    MainForm.VideoWin.Layer2.hideBrowser()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Unchecks the group's registered box unless it is c itself, with AutoDisabling set so that no
    ''' browser is hidden. This method does not change the registry.
    ''' </summary>
    Public Sub SetAllCkGrp_Off(ByVal c As CheckBox, ByVal grp As String)
        SyncLock Me
            If h.ContainsKey(grp) Then
                If Not h.Item(grp) Is c Then
                    AutoDisabling = True
                    CType(h.Item(grp), CheckBox).Checked = False
                    AutoDisabling = False
                End If
            End If

        End SyncLock
    End Sub
End Class

Public Class Dizionario
    ''' <summary>
    ''' Rows are phrases and columns are languages: column 0 holds Italian and column 1 English
    ''' text. Each property reads a fixed row in the column chosen at construction.
    ''' </summary>
    Private _Tb(,) As String
    Private _LanguageIdx As Integer
    'questo oggetto contiene tutto ciò che debba essere tradotto
    ReadOnly Property Batteria() As String
        Get
            Return _Tb(0, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property Sedicesimi() As String
        Get
            Return _Tb(1, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property Quarti() As String
        Get
            Return _Tb(2, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property Semifinale() As String
        Get
            Return _Tb(3, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property Finale() As String
        Get
            Return _Tb(4, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property Serie() As String
        Get
            Return _Tb(5, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property Qualificazioni() As String
        Get
            Return _Tb(6, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property Turno() As String
        Get
            Return _Tb(7, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property Fase() As String
        Get
            Return _Tb(8, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property SerieUnica() As String
        Get
            Return _Tb(9, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property Squalificato() As String
        Get
            Return _Tb(10, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property Ritirato() As String
        Get
            Return _Tb(11, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property NonClassificato() As String
        Get
            Return _Tb(12, Me._LanguageIdx)
        End Get
    End Property
    ReadOnly Property TipoCl_FTM() As String
        Get
            Return _Tb(13, Me._LanguageIdx)
        End Get
    End Property

    ReadOnly Property nonPartito() As String
        Get
            Return _Tb(14, Me._LanguageIdx)
        End Get
    End Property

    ReadOnly Property Assente() As String
        Get
            Return _Tb(15, Me._LanguageIdx)
        End Get
    End Property

    ReadOnly Property Vento() As String
        Get
            Return _Tb(16, Me._LanguageIdx)
        End Get
    End Property

    ReadOnly Property Podio() As String
        Get
            Return _Tb(17, Me._LanguageIdx)
        End Get
    End Property

    ReadOnly Property U3() As String
        Get
            Return _Tb(18, Me._LanguageIdx)
        End Get
    End Property

    ReadOnly Property Pomeriggio() As String
        Get
            Return _Tb(19, Me._LanguageIdx)
        End Get
    End Property

    ReadOnly Property ProgrammaGare() As String
        Get
            Return _Tb(20, Me._LanguageIdx)
        End Get
    End Property

    ReadOnly Property Dopo() As String
        Get
            Return _Tb(21, Me._LanguageIdx)
        End Get
    End Property

    ReadOnly Property Gare() As String
        Get
            Return _Tb(22, Me._LanguageIdx)
        End Get
    End Property

    Public Sub New(ByVal lang As Integer)
        ' The bounds 22 and 1 are upper indexes, giving 23 rows and 2 columns. A new phrase needs
        ' a larger first bound, a new row here and a property reading that index. Leading and
        ' trailing spaces are part of the stored text and are returned as is.
        Dim x(22, 1) As String
        x(0, 0) = "Batteria "
        x(0, 1) = "Heat "
        x(1, 0) = "Sedicesimo "
        x(1, 1) = "Sedicesimo "
        x(2, 0) = "Quarto "
        x(2, 1) = "Quarter-Final "
        x(3, 0) = "Semifinale "
        x(3, 1) = "Semi-final "
        x(4, 0) = "Finale "
        x(4, 1) = "Final "
        x(5, 0) = "Serie "
        x(5, 1) = "Serie "
        x(6, 0) = "Qualificazioni "
        x(6, 1) = "Qualifications "
        x(7, 0) = "Turno "
        x(7, 1) = "Manche "
        x(8, 0) = "Fase "
        x(8, 1) = "Phase "
        x(9, 0) = "Serie Unica "
        x(9, 1) = "Final "
        x(10, 0) = "Squ"
        x(10, 1) = "DQ"
        x(11, 0) = "Rit"
        x(11, 1) = "DNF"
        x(12, 0) = "Ncl"
        x(12, 1) = "NM"
        x(13, 0) = "Ftm"
        x(13, 1) = "FTM"
        x(14, 0) = "NP "
        x(14, 1) = "DNS"
        x(15, 0) = "Ass"
        x(15, 1) = "DNS"
        x(16, 0) = "Vento: "
        x(16, 1) = "Wind: "

        x(17, 0) = "Podio: "
        x(17, 1) = "Winners: "

        x(18, 0) = "Finalisti"
        x(18, 1) = "Best Final"

        x(19, 0) = "Pomeriggio"
        x(19, 1) = "Afternoon"

        x(20, 0) = "Programma Gare"
        x(20, 1) = "List of Events"

        x(21, 0) = "Dopo "
        x(21, 1) = "After "

        x(22, 0) = " Gare "
        x(22, 1) = "Event "

        Me._Tb = x
        ' Any index other than 0 or 1 falls back to 0, so lang 2 or -1 gives the Italian column
        ' and property reads stay in range.
        If lang < 0 Or lang > 1 Then lang = 0
        Me._LanguageIdx = lang

    End Sub

End Class

Public Class utils
    ''' <summary>
    ''' Date-only overload: it passes an empty time, so the result is at midnight.
    ''' </summary>
    Public Shared Function getdateFormDataOraString(ByVal data As String) As Date
        Return getdateFormDataOraString(data, "")
    End Function
    Public Shared Function getdateFormDataOraString(ByVal data As String, ByVal ora As String) As Date
        Dim day As Integer
        Dim hour As Integer
        Dim min As Integer
        Dim month As Integer
        Dim year As Integer
        Dim ris As Date
        ' Only a 10-character date is parsed, from the fixed positions dd?mm?yyyy, ignoring the
        ' separators. Any other length falls back to day 1, month 1, year 2900. Non-digit
        ' characters make Integer.Parse throw FormatException.
        If data.Length = 10 Then
            day = Integer.Parse(data.Substring(0, 2))
            month = Integer.Parse(data.Substring(3, 2))
            year = Integer.Parse(data.Substring(6, 4))
        Else
            day = 1
            month = 1
            year = 2900
        End If
        ' The time is trimmed but the date is not. " 09:30 " becomes "09:30" and gives hour 9,
        ' minute 30, while "9:30" has length 4 and yields midnight.
        ora = ora.Trim
        If ora.Length = 5 Then
            hour = Integer.Parse(ora.Substring(0, 2))
            min = Integer.Parse(ora.Substring(3, 2))
        Else
            hour = 0
            min = 0
        End If
        ' Seconds are always zero. Out-of-range parts, such as month 13 or hour 25, make this
        ' constructor throw ArgumentOutOfRangeException.
        ris = New Date(year, month, day, hour, min, 0)
        Return ris
    End Function
    ''' <summary>
    ''' Lowercases the text with the current culture only when the ForceLowerCase setting is on;
    ''' otherwise it returns the text unchanged.
    ''' </summary>
    Public Shared Function GetNCDefFmt(ByVal s As String) As String
        If My.Settings.ForceLowerCase Then
            Return s.ToLower
        Else
            Return s
        End If
    End Function
End Class

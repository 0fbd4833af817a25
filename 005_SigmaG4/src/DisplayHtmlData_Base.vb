Public MustInherit Class DisplayHtmlData


    Private Const TKN_ROWS As String = "<!--@@ROWS="

    Protected Const TKN_SCROLL1 As String = "<!--@@REMOVEIFSCROLL"
    Protected Const TKN_SCROLL2 As String = "@@REMOVEIFSCROLL-->"
    Protected Const TKN_RANK1 As String = "<!--@@REMOVEIFRANK"
    Protected Const TKN_RANK2 As String = "@@REMOVEIFRANK-->"
    Protected Const TKN_TXTBKCOLOR As String = "@@TXTBKCOLOR."
    Protected Const TKN_TXTCOLOR As String = "@@TXTCOLOR."

    Protected Const TKN_TXTFONTSIZE As String = "@@TXTFONTSIZE."
    Protected Const TKN_TXTFONTNAME As String = "@@TXTFONTNAME."
    Protected Const TKN_TXTSPEED As String = "@@TXTSPEED."
    Protected Const TKN_SCROLL_DIRECTION As String = "@@SCROLLDIRECTION"

    Protected Const TKN_TEXT_POSITION As String = "@@TEXTALIGN"

    Protected Const TKN_TR As String = "@@TR"
    Protected Const TKN_RK As String = "@@RK"
    Protected Const TKN_REM1_RK As String = "<!--@@REMOVEIF_RK"
    Protected Const TKN_REM2_RK As String = "@@REMOVEIF_RK"

    Protected Const TKN_DTR1 As String = "@@DTR1."
    Protected Const TKN_DTR2 As String = "@@DTR2."
    Protected Const TKN_DTR3 As String = "@@DTR3."
    Protected Const TKN_DRK1 As String = "@@DRK1."
    Protected Const TKN_DRK2 As String = "@@DRK2."
    Protected Const TKN_DRK3 As String = "@@DRK3."
    Protected Const TKN_REM1_DRK1 As String = "<!--@@REMOVEIFDRK1"
    Protected Const TKN_REM2_DRK1 As String = "@@REMOVEIFDRK1-->"
    Protected Const TKN_REM1_DRK2 As String = "<!--@@REMOVEIFDRK2"
    Protected Const TKN_REM2_DRK2 As String = "@@REMOVEIFDRK2-->"
    Protected Const TKN_REM1_DRK3 As String = "<!--@@REMOVEIFDRK3"
    Protected Const TKN_REM2_DRK3 As String = "@@REMOVEIFDRK3-->"

    Protected _DispInfo As HTMLDisplayInfo

    Protected _Manifestazione As Manifestazione

    Protected _MaxPages As Integer
    Protected _MaxRows As Integer
    Protected _CurrPage As Integer

    Protected _HtmlDisplayDelegate As Interfaces.DisplayHtml
    Protected _HTMLOutFileName As String
    Protected _HTMLTemplateFileName As String
    Protected _HTMLPath As String


    Protected _HTMLBuilder As HTMLBuilder
    ''' <summary>
    ''' Holds the template after the one-time replacements. Each page is rendered from this copy, so
    ''' per-page values never build up across pages.
    ''' </summary>
    Protected _CurrTemplateBuffer As String

    ''' <summary>
    ''' Image tags that podium displays place in front of ranks 1, 2 and 3.
    ''' </summary>
    Protected Oroimage As String = "<img src='Oro.gif' border=0>"
    Protected Argimage As String = "<img src='Argento.gif' border=0>"
    Protected Broimage As String = "<img src='Bronzo.gif' border=0>"

    Public Function replaceRecord(ByVal htmlbuffer As String, ByVal ordinal As String, ByVal RKD As String) As String
        If Not RKD.Trim = "" Then
            htmlbuffer = htmlbuffer.Replace(TKN_REM1_RK & ordinal, "")
            htmlbuffer = htmlbuffer.Replace(TKN_RK & ordinal, RKD)
            htmlbuffer = htmlbuffer.Replace(TKN_REM2_RK & ordinal & "-->", "")
        End If
        Return htmlbuffer
    End Function
    ''' <summary>
    ''' When records are enabled, this fills the three DRK slots from Records(0), Records(1) and
    ''' Records(2), so _RK.Records needs at least three entries. When records are disabled, the
    ''' buffer is returned unchanged and all three blocks stay commented out.
    ''' </summary>
    Public Function ReplaceDRecords(ByVal htmlBuffer As String, pgara As Gara) As String
        If MainForm.Prm_Record.IsRecordEnabled Then
            htmlBuffer = ReplaceDRecord(pgara._RK.Records(0).TipoRecord, pgara._RK.Records(0).Prestazione, htmlBuffer, TKN_REM1_DRK1, TKN_REM2_DRK1, TKN_DTR1, TKN_DRK1)
            htmlBuffer = ReplaceDRecord(pgara._RK.Records(1).TipoRecord, pgara._RK.Records(1).Prestazione, htmlBuffer, TKN_REM1_DRK2, TKN_REM2_DRK2, TKN_DTR2, TKN_DRK2)
            htmlBuffer = ReplaceDRecord(pgara._RK.Records(2).TipoRecord, pgara._RK.Records(2).Prestazione, htmlBuffer, TKN_REM1_DRK3, TKN_REM2_DRK3, TKN_DTR3, TKN_DRK3)
        Else

        End If
        Return htmlBuffer
    End Function
    ''' <summary>
    ''' A slot is uncovered and filled only when its type tr1 is not blank; otherwise both comment
    ''' markers and both placeholders stay in place.
    ''' </summary>
    Private Function ReplaceDRecord(ByVal tr1 As String, ByVal rk1 As String, ByVal htmlbff As String, ByVal tkns As String, ByVal tkne As String, ByVal tkntr As String, ByVal tknrk As String) As String
        If Not tr1.Trim = "" Then
            htmlbff = htmlbff.Replace(tkns, "")
            htmlbff = htmlbff.Replace(tkne, "")
            htmlbff = htmlbff.Replace(tkntr, tr1)
            htmlbff = htmlbff.Replace(tknrk, rk1)
        End If
        Return htmlbff
    End Function
    ''' <summary>
    ''' The existence check uses the full path under _HTMLPath, while the emitted src is relative,
    ''' so it resolves against the output page that also lives in _HTMLPath. A missing flag file
    ''' falls back to ITA.jpg. When MostraBandiere is off, the result is an empty string.
    ''' </summary>
    Protected Function GetHtmlBandiere(ByVal CodiceNazione As String) As String
        Dim imgPath As String = _HTMLPath & "..\bandiere_jpg\" & CodiceNazione & ".jpg"
        If (My.Settings.MostraBandiere) Then
            If (Not System.IO.File.Exists(imgPath)) Then
                CodiceNazione = "ITA"
            End If
            GetHtmlBandiere = "<img src='..\bandiere_jpg\" & CodiceNazione & ".jpg' border=0 width=30px height=20px />&nbsp"
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' Ceiling division: for example, 25 elements at 10 rows give (24 \ 10) + 1 = 3 pages, and 0
    ''' elements give 0 pages. NumberMaxRows must be positive, or integer division throws.
    ''' </summary>
    Public Shared Function CalculatePages(ByVal NumberOfElements As Integer, ByVal NumberMaxRows As Integer) As Integer
        If NumberOfElements = 0 Then
            Return 0
        Else
            Return ((NumberOfElements - 1) \ NumberMaxRows) + 1
        End If
    End Function

    ''' <summary>
    ''' Subclasses that page a list override this; the default shows a single page.
    ''' </summary>
    Protected Overridable Function InitMaxPages() As Integer
        Return 1
    End Function

    ''' <summary>
    ''' _CurrPage and _MaxPages start at -1 so that DisplayData knows it must load the template, and
    ''' so that PageNext and PagePrev do nothing before the first display.
    ''' </summary>
    Protected Sub New(ByVal pManifestazione As Manifestazione, _
                      ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                      ByVal pMaxRows As Integer, ByVal pDisplayInfo As HTMLDisplayInfo)
        _Manifestazione = pManifestazione
        _HtmlDisplayDelegate = HTmlDisplayDelegate
        _DispInfo = pDisplayInfo
        _MaxRows = pMaxRows
        _CurrPage = -1
        _MaxPages = -1
        ' Adds a trailing backslash when it is missing, so file names can be appended directly to
        ' the path.
        _HTMLPath = CStr(IIf(My.Settings.HtmlTemplatePath.EndsWith("\"), My.Settings.HtmlTemplatePath, My.Settings.HtmlTemplatePath + "\"))
        _HTMLOutFileName = _HTMLPath & My.Settings.HTMLOUTFileName
        ' For now this is only the folder; DisplayData replaces it with the full name returned by
        ' GetHtmlTemplateFileName.
        _HTMLTemplateFileName = _HTMLPath
    End Sub
    Protected Sub New(ByVal pManifestazione As Manifestazione, _
                     ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                     ByVal pDispInfo As HTMLDisplayInfo)
        Me.New(pManifestazione, HTmlDisplayDelegate, My.Settings.VideoRows, pDispInfo)
    End Sub
    Protected Sub New(ByVal pManifestazione As Manifestazione, _
                      ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml)
        ' Without display info, the display goes to Layer2 with no video effect.
        Me.New(pManifestazione, HTmlDisplayDelegate, My.Settings.VideoRows, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none))
    End Sub

    Public Sub DisplayData(ByVal IsBypassConfirm As Boolean)
        Dim i As Integer
        Dim sRows As String

        ' First-call setup. If the template name or buffer is missing, the method exits with
        ' _MaxPages still -1, so the next call tries to load again.
        If _MaxPages = -1 Then
            _HTMLTemplateFileName = GetHtmlTemplateFileName(_HTMLPath)

            _HTMLBuilder = New HTMLBuilder(_HTMLTemplateFileName, _HTMLOutFileName)
            If _HTMLTemplateFileName Is Nothing Then
                MsgBox("TemplateFileName non definito  !")
                Exit Sub
            End If

            _CurrTemplateBuffer = _HTMLBuilder.templatehtml
            sRows = ""
            If _CurrTemplateBuffer Is Nothing Then
                MsgBox("TemplateFile " & _HTMLTemplateFileName & " non trovato !")
                Exit Sub
            End If
            ' Example: "<!--@@ROWS=12-->" leaves "12" in sRows, and _MaxRows becomes 12. The
            ' marker search ignores case, an empty number is ignored, and non-numeric text makes
            ' Integer.Parse throw.
            i = _CurrTemplateBuffer.IndexOf(TKN_ROWS, 0, StringComparison.InvariantCultureIgnoreCase)
            If i >= 0 Then
                sRows = _CurrTemplateBuffer.Substring(i + TKN_ROWS.Length)
                i = sRows.IndexOf("-->")
                If i > 0 Then
                    sRows = sRows.Substring(0, i)
                    _MaxRows = Integer.Parse(sRows)
                End If
            End If

            ' This must run after the ROWS override and before InitMaxPages, because subclasses
            ' compute their page count from _MaxRows.
            _CurrTemplateBuffer = GlobalFirstTimeReplaces(_CurrTemplateBuffer)
            _MaxPages = InitMaxPages()
            _CurrPage = 1
        End If
        ' With 0 pages, nothing is written or shown; otherwise the current page overwrites the
        ' single output file each time.
        If _MaxPages > 0 Then
            _HTMLBuilder.htmlout = GlobalEveryPagesReplaces(_CurrTemplateBuffer)
            _HTMLBuilder.SaveTextToFile()
            _HtmlDisplayDelegate.Invoke(_DispInfo._CurrLayer, "file://" & _HTMLOutFileName, _DispInfo._CurrFX, IsBypassConfirm)
        End If

    End Sub

    ''' <summary>
    ''' The bounds check keeps _CurrPage within 1.._MaxPages; on the last page the call does nothing
    ''' and the page is not rendered again.
    ''' </summary>
    Public Sub PageNext()
        If _CurrPage < _MaxPages Then
            _CurrPage = _CurrPage + 1
            DisplayData(False)
        End If
    End Sub
    Public Sub PagePrev()
        If _CurrPage > 1 Then
            _CurrPage = _CurrPage - 1
            DisplayData(False)
        End If
    End Sub
    ''' <summary>
    ''' Both Global wrappers pass the buffer straight to the overridable hooks, which subclasses
    ''' override to fill their own placeholders.
    ''' </summary>
    Private Function GlobalFirstTimeReplaces(ByVal pTemplateBuffer As String) As String
        Dim s As String
        s = pTemplateBuffer
        s = FirstTimeReplaces(s)
        Return s
    End Function
    Private Function GlobalEveryPagesReplaces(ByVal pTemplateBuffer As String) As String
        Dim s As String
        s = pTemplateBuffer
        s = EveryPagesReplaces(s)
        Return s
    End Function

    Protected Overridable Function FirstTimeReplaces(ByVal pTemplateBuffer As String) As String
        Return pTemplateBuffer
    End Function

    Protected Overridable Function EveryPagesReplaces(ByVal pTemplateBuffer As String) As String
        Return pTemplateBuffer
    End Function
    ''' <summary>
    ''' The result is the full template path; subclasses append their own file name to the same
    ''' folder instead.
    ''' </summary>
    Protected Overridable Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return pTemplateFileName & "Default.htm"
    End Function

End Class

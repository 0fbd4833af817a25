' Builds one display object per kind of screen (free text, athlete details, results, standings,
' medal table, programme, photo finish, movie) and starts its display. Free-text screens go
' through DoDisplayText and everything else through DoDisplay, and each path keeps its own last
' object so page commands reach the right screen. HTMLDisplayInfo pairs a video layer with a video
' effect. HTMLBuilder loads a template file, replaces the @@COLOR token with the hex transparency
' key colour, and writes the finished HTML to an output file.
Imports Sigma_G4.PartecipanteExtensions
Imports Sigma_G4.StringExtensions
Public Class DisplayHtmlDataManager
    Dim _CurrHtmlDisplayInfo As HTMLDisplayInfo
    ''' <summary>
    ''' Last object passed to DoDisplay, which PagePrev and PageNext act on; it is Nothing until the
    ''' first DoDisplay call and is replaced by each later one.
    ''' </summary>
    Dim _objHTMLDisplayDelegate As DisplayHtmlData
    ''' <summary>
    ''' Last object passed to DoDisplayText, kept apart from _objHTMLDisplayDelegate so paging free
    ''' text does not move the main screen's pages, and the reverse.
    ''' </summary>
    Dim _objHTMLDisplayDelegateText As DisplayHtmlData
    Dim _Manifestazione As Manifestazione
    Dim _DisplayHTML As Interfaces.DisplayHtml

    Public Sub New(pManifestazione As Manifestazione, pDisplayHtml As Interfaces.DisplayHtml, pDisplayInfo As HTMLDisplayInfo)
        _CurrHtmlDisplayInfo = pDisplayInfo
        _Manifestazione = pManifestazione
        _DisplayHTML = pDisplayHtml
    End Sub
    ''' <summary>
    ''' Defaults the display info to Layer2 with no video effect.
    ''' </summary>
    Public Sub New(pManifestazione As Manifestazione, pDisplayHtml As Interfaces.DisplayHtml)
        Me.New(pManifestazione, pDisplayHtml, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none))
    End Sub

    ''' <summary>
    ''' Image_Display, HTML_Display and Text_Display build the same DisplayHTMLData_Text on Layer3
    ''' and send it through the text path with confirmation bypassed, so they differ only in name.
    ''' </summary>
    Sub Image_Display(pManifestazione As Manifestazione, pTemplateFileName As String, pTasto As Prm_OpzioniTastiTestoLibero.Tasto)
        DoDisplayText(New DisplayHTMLData_Text(pManifestazione, _DisplayHTML, pTemplateFileName, pTasto, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer3, VideoWindow.VideoEffects.none)), True)
    End Sub
    Sub HTML_Display(pManifestazione As Manifestazione, pTemplateFileName As String, pTasto As Prm_OpzioniTastiTestoLibero.Tasto)
        DoDisplayText(New DisplayHTMLData_Text(pManifestazione, _DisplayHTML, pTemplateFileName, pTasto, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer3, VideoWindow.VideoEffects.none)), True)
    End Sub
    Sub Text_Display(pManifestazione As Manifestazione, pTemplateFileName As String, pTasto As Prm_OpzioniTastiTestoLibero.Tasto)
        DoDisplayText(New DisplayHTMLData_Text(pManifestazione, _DisplayHTML, pTemplateFileName, pTasto, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer3, VideoWindow.VideoEffects.none)), True)
    End Sub

    Sub Partecipante_DettaglioRisultati_Podio(pManifestazione As Manifestazione, pTemplateFileName As String, p As Partecipante_gara, GaraId As Integer)
        ' Hides the records on Layer3 before the athlete screen is shown on Layer2; each of the
        ' athlete detail methods below does the same first and passes True to bypass confirmation.
        My.Forms.MainForm.VideoWin.Layer3.HideRecords()
        DoDisplay(New DisplayHTMLData_Partecipante_Prestazioni_Podio(pManifestazione, _DisplayHTML, pTemplateFileName, p, GaraId, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)), True)
    End Sub

    ''' <summary>
    ''' Same flow as Partecipante_DettaglioRisultati_Podio, but builds the athlete-detail podium
    ''' object for the given participant and race id.
    ''' </summary>
    Sub Partecipante_Dettaglio_Podio(pManifestazione As Manifestazione, pTemplateFileName As String, p As Partecipante_gara, GaraId As Integer)
        My.Forms.MainForm.VideoWin.Layer3.HideRecords()
        DoDisplay(New DisplayHTMLData_DettaglioAtleta_Gara_Podio(pManifestazione, _DisplayHTML, pTemplateFileName, p, GaraId, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)), True)
    End Sub

    ''' <summary>
    ''' The athlete methods from here on identify the athlete by bib string and event index instead
    ''' of a Partecipante_gara object.
    ''' </summary>
    Sub Partecipante_Dettaglio(pManifestazione As Manifestazione, pTemplateFileName As String, PettoraleAtleta As String, pEventoId As IndiceEvento)
        My.Forms.MainForm.VideoWin.Layer3.HideRecords()
        DoDisplay(New DisplayHTMLData_DettaglioAtleta_Gara(pManifestazione, _DisplayHTML, pTemplateFileName, PettoraleAtleta, pEventoId, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)), True)
    End Sub


    Sub Partecipante_DettaglioRisultati(pManifestazione As Manifestazione, pTemplateFileName As String, PettoraleAtleta As String, pEventoId As IndiceEvento)
        My.Forms.MainForm.VideoWin.Layer3.HideRecords()
        DoDisplay(New DisplayHTMLData_Partecipante(pManifestazione, _DisplayHTML, pTemplateFileName, PettoraleAtleta, pEventoId, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)), True)
    End Sub

    Sub Partecipante_DettaglioRisultati_Alto(pManifestazione As Manifestazione, pTemplateFileName As String, PettoraleAtleta As String, pEventoId As IndiceEvento)
        My.Forms.MainForm.VideoWin.Layer3.HideRecords()
        DoDisplay(New DisplayHTMLData_Partecipante_Prestazioni_Alto(pManifestazione, _DisplayHTML, pTemplateFileName, PettoraleAtleta, pEventoId, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)), True)
    End Sub
    Sub Partecipante_DettaglioRisultati_Lancio(pManifestazione As Manifestazione, pTemplateFileName As String, PettoraleAtleta As String, pEventoId As IndiceEvento)

        My.Forms.MainForm.VideoWin.Layer3.HideRecords()
        DoDisplay(New DisplayHTMLData_Partecipante_Prestazioni_Lancio(pManifestazione, _DisplayHTML, pTemplateFileName, PettoraleAtleta, pEventoId, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)), True)
    End Sub


    Sub Partecipante_DettaglioRisultati_Corsa(pManifestazione As Manifestazione, pTemplateFileName As String, PettoraleAtleta As String, pEventoId As IndiceEvento)
        My.Forms.MainForm.VideoWin.Layer3.HideRecords()
        DoDisplay(New DisplayHTMLData_Partecipante_Prestazioni_Corsa(pManifestazione, _DisplayHTML, pTemplateFileName, PettoraleAtleta, pEventoId, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)), True)
    End Sub

    ''' <summary>
    ''' The relay variant receives a participant id string where the other athlete methods receive a
    ''' bib.
    ''' </summary>
    Sub Partecipante_DettaglioRisultati_Staffetta(pManifestazione As Manifestazione, pTemplateFileName As String, IdPartecipante As String, pEventoId As IndiceEvento)
        My.Forms.MainForm.VideoWin.Layer3.HideRecords()
        DoDisplay(New DisplayHTMLData_Partecipante_Prestazioni_staffetta(pManifestazione, _DisplayHTML, pTemplateFileName, IdPartecipante, pEventoId, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)), True)
    End Sub
    ''' <summary>
    ''' Displays the race presentation for pGaraId through the one-argument DoDisplay, so
    ''' confirmation is not bypassed.
    ''' </summary>
    Sub PresentazioneGara(g As Gara, TemplateFileName As String, pGaraId As String)
        DoDisplay(New DisplayHTMLData_Gara_Presentazione(_Manifestazione, _DisplayHTML, pGaraId, TemplateFileName, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    ''' <summary>
    ''' The presentation, standings, medal table and programme methods from here on all use the
    ''' event held in _Manifestazione and Layer2, and none bypasses confirmation.
    ''' </summary>
    Sub Manifestazione_Presentazione(TemplateFileName As String)
        DoDisplay(New DisplayHTMLData_Manifestazione_Presentazione(_Manifestazione, _DisplayHTML, TemplateFileName, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    Sub Manifestazione_ClassificaCombinata(pGaraID As String, pDEscrizione As String, TemplateFileName As String)
        DoDisplay(New DisplayHTMLDATA_ClassificaCombinate(_Manifestazione, _DisplayHTML, TemplateFileName, pGaraID, pDEscrizione, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    ''' <summary>
    ''' pNumPremiati is passed through to the podium object, which uses it to limit how many prize
    ''' winners are shown.
    ''' </summary>
    Sub Manifestazione_ClassificaCombinata_Podio(pGaraID As String, pDEscrizione As String, TemplateFileName As String, pNumPremiati As Integer)
        DoDisplay(New DisplayHTMLDATA_ClassificaCombinate_Podio(_Manifestazione, _DisplayHTML, TemplateFileName, pGaraID, pDEscrizione, pNumPremiati, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    Sub Manifestazione_ClassificaSoc(socreg As SocRegole, TemplateFileName As String)
        DoDisplay(New DisplayHtmlData_ClassificaSoc(_Manifestazione, _DisplayHTML, TemplateFileName, socreg, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    Sub Manifestazione_ClassificaSocPodio(socreg As SocRegole, TemplateFileName As String)
        DoDisplay(New DisplayHtmlData_ClassificaSocPodio(_Manifestazione, _DisplayHTML, TemplateFileName, socreg, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    Sub Manifestazione_Medagliere(TemplateFileName As String)
        DoDisplay(New DisplayHTMLData_Medagliere(_Manifestazione, _DisplayHTML, TemplateFileName, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    ''' <summary>
    ''' Row count comes from My.Settings.VideoRows, participants come from the supplied list l, and
    ''' they are sorted by start order.
    ''' </summary>
    Sub Turno_PresentazioneU3(IdxEvento As IndiceEvento, TemplateFileName As String, l As List(Of Atleta_Gara))
        DoDisplay(New DisplayHtmlData_Partecipanti_U3(_Manifestazione, My.Settings.VideoRows, _DisplayHTML, IdxEvento.GaraID, _
                         Partecipante_Sort.enuSortOrder.Partenza, TemplateFileName, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none), l))
    End Sub
    Sub Presentazione_Programma(TemplateFileName As String)
        DoDisplay(New DisplayHtmlData_Programma(_Manifestazione, _DisplayHTML, TemplateFileName, _
                         New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    ''' <summary>
    ''' Turno_Presentazione and Turno_Classifica build the same round object from the race, phase
    ''' and event ids in IdxEvento; only the sort order differs, start order here and ranking order
    ''' below.
    ''' </summary>
    Sub Turno_Presentazione(IdxEvento As IndiceEvento, TemplateFileName As String)
        DoDisplay(New DisplayHtmlData_Partecipanti_Turno(_Manifestazione, _DisplayHTML, IdxEvento.GaraID, IdxEvento.nFaseID, IdxEvento.nEventoID, _
                         Partecipante_Sort.enuSortOrder.Partenza, TemplateFileName, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    Sub Turno_Classifica(IdxEvento As IndiceEvento, TemplateFileName As String)

        DoDisplay(New DisplayHtmlData_Partecipanti_Turno(_Manifestazione, _DisplayHTML, IdxEvento.GaraID, IdxEvento.nFaseID, IdxEvento.nEventoID, _
                         Partecipante_Sort.enuSortOrder.Classifica, TemplateFileName, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    Sub Combinate_Presentazione(Intestazione As String, pIntestazioneBreve As String, TemplateFileName As String)
        DoDisplay(New DisplayHTMLData_Combinate_Presentazione(_Manifestazione, _DisplayHTML, Intestazione, pIntestazioneBreve, TemplateFileName, _
                         New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub

    ''' <summary>
    ''' Plays the movie at MoviePath on Layer3, yet uses the main path, so PagePrev and PageNext
    ''' afterwards act on this movie object.
    ''' </summary>
    Sub Display_Movie(MoviePath As String, TemplateFileName As String)
        DoDisplay(New DisplayHTMLData_Gara_PresentazioneAnimata(_Manifestazione, _DisplayHTML, TemplateFileName, _
                         New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer3, VideoWindow.VideoEffects.none), MoviePath))
    End Sub


    ''' <summary>
    ''' Uses the overload of DisplayHTMLData_Gara_PresentazioneAnimata that takes the race id
    ''' instead of a movie path, shown on Layer2.
    ''' </summary>
    Sub Gara_PresentazioneAnimata(IdxEvento As IndiceEvento, TemplateFileName As String)


        DoDisplay(New DisplayHTMLData_Gara_PresentazioneAnimata(_Manifestazione, _DisplayHTML, IdxEvento.GaraID, TemplateFileName, _
                        New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    Sub Gara_Presentazione(IdxEvento As IndiceEvento, TemplateFileName As String)
        DoDisplay(New DisplayHTMLData_Gara_Presentazione(_Manifestazione, _DisplayHTML, IdxEvento.GaraID, TemplateFileName, _
                        New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    ''' <summary>
    ''' Phase standings for the race and phase in IdxEvento, sorted with the Classificaf order.
    ''' </summary>
    Sub Fase_Classifica(IdxEvento As IndiceEvento, TemplateFileName As String)
        DoDisplay(New DisplayHtmlData_Partecipanti_fase(_Manifestazione, _DisplayHTML, IdxEvento.GaraID, IdxEvento.nFaseID, _
                         Partecipante_Sort.enuSortOrder.Classificaf, TemplateFileName, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    ''' <summary>
    ''' MaxItems is passed to the phase podium object as the number of entries to show.
    ''' </summary>
    Sub Fase_Classifica_Podio(IdxEvento As IndiceEvento, TemplateFileName As String, MaxItems As Integer)
        DoDisplay(New DisplayHtmlData_Partecipanti_fase_Podio(_Manifestazione, _DisplayHTML, IdxEvento.GaraID, TemplateFileName, _
                        MaxItems, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    ''' <summary>
    ''' Shows the photo-finish image at filepath for the given event index.
    ''' </summary>
    Sub DisplayPhotoFinish(filepath As String, TemplateFileName As String, IdxEvento As IndiceEvento)
        DoDisplay(New Display_PhotoFinish(_Manifestazione, IdxEvento, _DisplayHTML, TemplateFileName, _
                        filepath, New HTMLDisplayInfo(VideoWindow.LayersEnum.Layer2, VideoWindow.VideoEffects.none)))
    End Sub
    ''' <summary>
    ''' The four paging methods do nothing when their path has not displayed anything yet.
    ''' </summary>
    Sub PagePrev_text()
        If _objHTMLDisplayDelegateText IsNot Nothing Then _objHTMLDisplayDelegateText.PagePrev()
    End Sub
    Sub PageNext_text()
        If _objHTMLDisplayDelegateText IsNot Nothing Then _objHTMLDisplayDelegateText.PageNext()
    End Sub
    Sub PagePrev()
        If _objHTMLDisplayDelegate IsNot Nothing Then _objHTMLDisplayDelegate.PagePrev()
    End Sub
    Sub PageNext()
        If _objHTMLDisplayDelegate IsNot Nothing Then _objHTMLDisplayDelegate.PageNext()
    End Sub
    ''' <summary>
    ''' Defaults IsBypassConfirm to False, so callers using this overload go through the display
    ''' object's confirmation step.
    ''' </summary>
    Sub DoDisplay(o As DisplayHtmlData)
        DoDisplay(o, False)
    End Sub
    ''' <summary>
    ''' The object is stored before DisplayData runs, so it becomes the paging target even if
    ''' DisplayData throws.
    ''' </summary>
    Sub DoDisplay(o As DisplayHtmlData, IsBypassConfirm As Boolean)
        _objHTMLDisplayDelegate = o
        o.DisplayData(IsBypassConfirm)
    End Sub

    ''' <summary>
    ''' Same as DoDisplay but records the object for PagePrev_text and PageNext_text.
    ''' </summary>
    Sub DoDisplayText(o As DisplayHtmlData, IsBypassConfirm As Boolean)
        _objHTMLDisplayDelegateText = o
        o.DisplayData(IsBypassConfirm)
    End Sub
End Class

''' <summary>
''' Holds the target video layer and effect passed to each display object; the fields are public and
''' can be changed after construction.
''' </summary>
Public Class HTMLDisplayInfo
    Public _CurrLayer As VideoWindow.LayersEnum
    Public _CurrFX As VideoWindow.VideoEffects
    Sub New(pLayer As VideoWindow.LayersEnum, pFX As VideoWindow.VideoEffects)
        _CurrLayer = pLayer
        _CurrFX = pFX
    End Sub
End Class

''' <summary>
''' Reads the template when constructed; the caller sets htmlout to the finished HTML and then calls
''' SaveTextToFile to write it to outpath.
''' </summary>
Public Class HTMLBuilder
    Private m_templatehtml As String
    Private m_htmlout As String
    Private m_outPath As String
    Private m_templatepath As String

    ''' <summary>
    ''' Free-form value held for callers; nothing in HTMLBuilder reads it.
    ''' </summary>
    Private m_TemplateContainer As String
    Public Property TemplateContainer() As String
        Get
            Return m_TemplateContainer
        End Get
        Set(ByVal value As String)
            m_TemplateContainer = value
        End Set
    End Property

    Public ReadOnly Property templatehtml() As String
        Get
            Return m_templatehtml
        End Get
    End Property

    Public ReadOnly Property templatepath() As String
        Get
            Return m_templatepath
        End Get
    End Property

    Public ReadOnly Property outpath() As String
        Get
            Return m_outPath
        End Get
    End Property

    ''' <summary>
    ''' Must be set before SaveTextToFile(), which writes this value to outpath.
    ''' </summary>
    Public Property htmlout() As String
        Get
            Return m_htmlout
        End Get
        Set(ByVal value As String)
            m_htmlout = value
        End Set
    End Property

    Public Sub New(ByVal templatefile As String, ByVal outfile As String)
        ' If the template cannot be read, GetFileContents returns an empty string and no exception
        ' reaches the caller, so the builder starts from an empty template.
        m_templatehtml = GetFileContents(templatefile)
        ' Replaces every @@COLOR (start 1, count -1, case-sensitive) with the key colour as six
        ' lowercase hex digits: for R=255, G=0, B=128 the result is "ff0080".
        m_templatehtml = Replace(m_templatehtml, "@@COLOR", _
                                 My.Settings.TrasparencyKey.R.ToString("x2") & My.Settings.TrasparencyKey.G.ToString("x2") & My.Settings.TrasparencyKey.B.ToString("x2"), _
                                 1, -1, CompareMethod.Binary)
        m_outPath = outfile
        m_templatepath = templatefile

    End Sub

    ''' <summary>
    ''' Reads the whole file; on any exception it puts the exception text in ErrInfo and returns an
    ''' empty string, so an empty file and a failed read can only be told apart by checking ErrInfo.
    ''' </summary>
    Public Shared Function GetFileContents(ByVal FullPath As String, _
                   Optional ByRef ErrInfo As String = "") As String

        Dim strContents As String
        Dim objReader As System.IO.StreamReader
        Try

            objReader = New System.IO.StreamReader(FullPath)
            strContents = objReader.ReadToEnd()
            objReader.Close()
            Return strContents
        Catch Ex As Exception
            ErrInfo = Ex.ToString
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Writes htmlout to outpath and converts the Boolean result with CStr, so callers receive the
    ''' string "True" or "False".
    ''' </summary>
    Public Function SaveTextToFile() As String
        Return CStr(SaveTextToFile(m_htmlout, m_outPath))
    End Function
    ''' <summary>
    ''' StreamWriter created from a path overwrites any existing file, and the result is True only
    ''' when both Write and Close succeed; any exception is caught and gives False.
    ''' </summary>
    Public Shared Function SaveTextToFile(ByVal strData As String, _
                           ByVal FullPath As String, _
                           Optional ByVal ErrInfo As String = "") As Boolean
        Dim bAns As Boolean = False

        Try
            Dim objReader As New System.IO.StreamWriter(FullPath)
            objReader.Write(strData)
            objReader.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.ToString
        End Try
        Return bAns
    End Function

End Class

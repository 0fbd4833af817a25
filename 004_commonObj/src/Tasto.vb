' Describes one configurable button: what it shows (text, image, video, page or sound), the file
' or text it uses, and which template file and template group render it. Constructors taking a
' stdTemplate derive the file and group from it. The constructor taking a file name marks the
' button Custom in the central group. All constructors end in SetVars, and the class is
' serializable so Deep_Clone can copy it.
Imports System.Drawing
<Serializable()> Public Class Tasto

    ''' <summary>
    ''' Each alias shares the numeric value of its base member, so an alias and its base compare
    ''' equal and fall into the same Select Case branch.
    ''' </summary>
    Public Enum TipiTasto


        Text
        Image
        Video
        Html
        Audio
        Text_IMG_Override
        ' Names used by 001_SigmaG5
        TT_Text = Text
        TT_Immagine = Image
        TT_Video = Video
        TT_HTML = Html
        TT_Audio = Audio
        Testo = Text
        TestoBackGround = Text_IMG_Override
        ImagePath = Image
        VideoPath = Video
        HtmlPage = Html
        anteprima_Video = Audio
        ' Names used by 006_SigmaG7 (HTMLPage is HtmlPage above)
        TestoLibero = Text
        Tasto_TestoLibero = Text
        GraphicText = Image
        Picture = Image
        Tasto_Immagine = Image
        Tasto_Audio = Video ' played with PlayVideo
        Tasto_SuoneriaAudio = Audio ' played with PlaySound
        Tasto_Video = Html ' shown as a template, like Case Else
        LowerThird = Audio ' Note.gif icon
    End Enum
    Public Const k_template_middle As String = "TEXT_MIDDLE"
    Public Const k_template_Sottopancia = "TEXT_SOTTOPANCIA"
    Public Const k_template_ticker = "TEXT_SCROLLING_BOTTOMLINE"
    Public Const k_template_Scrolling_middle As String = "TEXT_SCROLLING_MIDDLE"
    Public Const DEF_COLOR As String = "FFFFFF"
    Public Const DEF_BKCOLOR As String = "00FF00"
    Public Const k_Centrale As String = "Centrale"
    Public Const k_Sottopancia = "Sottopancia"
    Public Const k_ticker = "Ticker"
    Public Enum stdTemplate
        template_Custom

        template_middle
        template_Sottopancia
        template_ticker
        template_Scrolling_middle
        ''' <summary>
        ''' Standard is an alias of template_middle and has the same value, 1.
        ''' </summary>
        Standard = template_middle ' 001_SigmaG5

    End Enum
    Public Tasto_Idx As Integer
    Public Tasto_Tipo As TipiTasto
    Public Tasto_TemplateFile As String
    Public Tasto_Filename As String
    Public Tasto_Text As String
    Public tasto_modo As stdTemplate
    Public tasto_TemplateGRP As String
    Public Tasto_IsBackGroundVisible As Boolean = True


    Public Sub New()
        Me.New(0)
    End Sub
    Public Sub New(idx As Integer)

        Me.New(idx, System.String.Empty, TipiTasto.Text, stdTemplate.template_middle, "")
    End Sub
    ''' <summary>
    ''' Besides returning the file name, this overwrites tasto_TemplateGRP, so calling it on an
    ''' existing button also moves the button into that mode's group. Custom and any unknown value
    ''' fall back to the middle template.
    ''' </summary>
    Public Function get_TemplateFileName_From_Modo(pmodo As stdTemplate) As String
        Dim pTemplateFile As String = ""


        Select Case pmodo


            Case stdTemplate.template_middle
                pTemplateFile = k_template_middle
            Case stdTemplate.template_Sottopancia
                pTemplateFile = k_template_Sottopancia
            Case stdTemplate.template_ticker
                pTemplateFile = k_template_ticker

            Case stdTemplate.template_Scrolling_middle
                pTemplateFile = k_template_Scrolling_middle

            Case stdTemplate.template_Custom
                pTemplateFile = k_template_middle
            Case Else
                pTemplateFile = k_template_middle

        End Select
        Me.tasto_TemplateGRP = get_TemplateGrp_From_Modo(pmodo)

        Return pTemplateFile

    End Function
    ''' <summary>
    ''' Custom, middle and scrolling middle all map to the central group; only Sottopancia and
    ''' ticker get groups of their own.
    ''' </summary>
    Public Function get_TemplateGrp_From_Modo(pmodo As stdTemplate) As String
        Dim GrpName As String = ""

        Select Case pmodo
            Case stdTemplate.template_Custom
                GrpName = k_Centrale
            Case stdTemplate.template_Sottopancia
                GrpName = k_Sottopancia
            Case stdTemplate.template_middle
                GrpName = k_Centrale
            Case stdTemplate.template_Scrolling_middle
                GrpName = k_Centrale
            Case stdTemplate.template_ticker
                GrpName = k_ticker
            Case Else
                GrpName = k_Centrale
        End Select
        Return GrpName


    End Function
    ''' <summary>
    ''' The mode is stored, and both the template name and the group are derived from it; for
    ''' example, template_ticker gives "TEXT_SCROLLING_BOTTOMLINE" and group "Ticker". The group is
    ''' set by the derivation call and again by SetVars, with the same value.
    ''' </summary>
    Public Sub New(idx As Integer, pText As String, pTipo As TipiTasto, pModo As stdTemplate, p_Filename As String)

        Dim pTemplateFile = Me.get_TemplateFileName_From_Modo(pModo)
        Dim pTemplateGrp = Me.get_TemplateGrp_From_Modo(pModo)

        Me.tasto_modo = pModo
        Me.SetVars(idx, pText, pTipo, pTemplateFile, p_Filename, pTemplateGrp)


    End Sub

    ''' <summary>
    ''' An explicit template file always makes the button Custom in the central group, whatever file
    ''' is passed.
    ''' </summary>
    Public Sub New(idx As Integer, pText As String, pTipo As TipiTasto, p_TemplateFile As String, p_Filename As String)

        Me.tasto_modo = stdTemplate.template_Custom
        Me.SetVars(idx, pText, pTipo, p_TemplateFile, p_Filename, k_Centrale)


    End Sub
    Sub SetVars(idx As Integer, pText As String, pTipo As TipiTasto, p_TemplateFile As String, p_Filename As String, p_TemplateGRP As String)


        Me.Tasto_Idx = idx
        Me.Tasto_Tipo = pTipo

        ' The check trims the file name, so a name made only of spaces also hides the background;
        ' in every other case the field keeps its initial True.
        If Me.Tasto_Tipo = TipiTasto.Text_IMG_Override And p_Filename.Trim = "" Then
            Me.Tasto_IsBackGroundVisible = False
        End If
        Me.Tasto_Text = pText
        Me.Tasto_Filename = p_Filename
        Me.Tasto_TemplateFile = p_TemplateFile
        Me.tasto_TemplateGRP = p_TemplateGRP

    End Sub
    ''' <summary>
    ''' For example, Create_PictureParm(3, path, template_Sottopancia) yields an Image button with
    ''' empty text, file path, template "TEXT_SOTTOPANCIA" and group "Sottopancia".
    ''' </summary>
    Public Shared Function Create_PictureParm(idx As Integer, imgpath As String, pModo As stdTemplate) As Tasto

        Return New Tasto(idx, System.String.Empty, TipiTasto.Image, pModo, imgpath)


    End Function
    ''' <summary>
    ''' Video and HTML buttons always use the middle template, with the file path or URL stored in
    ''' Tasto_Filename.
    ''' </summary>
    Public Shared Function Create_VideoParm(idx As Integer, filepath As String) As Tasto

        Return New Tasto(idx, System.String.Empty, TipiTasto.Video, stdTemplate.template_middle, filepath)

    End Function
    Public Shared Function Create_Html(idx As Integer, url As String) As Tasto

        Return New Tasto(idx, System.String.Empty, TipiTasto.Html, stdTemplate.template_middle, url)

    End Function
    Public Shared Function CreateStdText(idx As Integer, ptext As String, pModo As stdTemplate) As Tasto

        Return New Tasto(idx, ptext, TipiTasto.Text, pModo, "")

    End Function
    Public Function getText() As String


        Return Me.Tasto_Text

    End Function
    ''' <summary>
    ''' Returns Tasto_Filename unchanged, which holds the URL for HTML buttons.
    ''' </summary>
    Public Function getPath() As String

        Return Me.Tasto_Filename

    End Function



    Public Function getTemplateName() As String

        Return Me.Tasto_TemplateFile

    End Function

End Class

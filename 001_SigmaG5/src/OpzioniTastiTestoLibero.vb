' Edits one programmable key from the owner form's Prm_Tasti.tasti list, chosen by Cmb_Tasti.
' Picking a key switches the TBTasti tab to the key's stored Tasto_Tipo, and Updateme fills that
' tab's controls from the key, or clears them when the key holds a different type. Saving writes
' the current tab's values back into the key, serializes the whole Prm_Tasti set to Prm_Tasti.xml
' and has MainForm reload its programmable keys. The code relies on Owner being a MainForm and
' treats tab indexes 0 to 4 as the TipiTasto values text, image, video, HTML and audio.
Imports commonObj
Public Class OpzioniTastiTestoLibero
    Private _HTMLFilename As String

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
        ' The combo index selects the key, and the visible tab index becomes its type, so
        ' whichever tab is shown at save time decides what kind of key is stored.
        Dim t As Tasto = CType(Owner, MainForm).Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex)
        t.Tasto_Idx = Cmb_Tasti.SelectedIndex
        t.Tasto_Tipo = CType(TBTasti.SelectedIndex, Tasto.TipiTasto)
        ' The text is blanked first, so only the text type keeps any text; the other types store
        ' just a file name.
        t.Tasto_Text = ""
        Select Case t.Tasto_Tipo
            Case Tasto.TipiTasto.TT_Text
                t.Tasto_Text = txt_Testo.Text
                ' The mode is the txt_Modo index, passed as a string and converted to stdTemplate;
                ' the other four types always get Standard.
                t.tasto_modo = CType(txt_Modo.SelectedIndex.ToString(), Tasto.stdTemplate)
            Case Tasto.TipiTasto.TT_Immagine
                t.Tasto_Text = ""
                t.Tasto_Filename = Filepath_Immagini.Text
                t.tasto_modo = Tasto.stdTemplate.Standard
            Case Tasto.TipiTasto.TT_Video
                t.Tasto_Text = ""
                t.Tasto_Filename = Filepath_Video.Text
                t.tasto_modo = Tasto.stdTemplate.Standard
            Case Tasto.TipiTasto.TT_HTML
                t.Tasto_Text = ""
                t.Tasto_Filename = FilePath_Html.Text
                t.tasto_modo = Tasto.stdTemplate.Standard
            Case Tasto.TipiTasto.TT_Audio
                t.Tasto_Text = ""
                t.Tasto_Filename = Filepath_Audio.Text
                t.tasto_modo = Tasto.stdTemplate.Standard
        End Select
        ' If the template box is empty, the key's default template for its mode fills it; a path
        ' the user typed takes precedence, and the trimmed value is what gets stored.
        If tp.Text.Trim = "" Then
            tp.Text = t.get_TemplateFileName_From_Modo(t.tasto_modo)
        End If
        t.Tasto_TemplateFile = tp.Text.Trim()
        ' The full key set is persisted on every save, and the main form then rebuilds its keys so
        ' the change shows at once.
        g_Serializer.Serialize("Prm_Tasti.xml", MainForm.Prm_Tasti)
        MainForm.loadTastiProgrammabili()
        MsgBox("tasto memorizzato !", MsgBoxStyle.Information)
    End Sub

    Private Sub OpzioniTastiTestoLibero_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When this moves the combo from no selection to 0, Cmb_Tasti_SelectedIndexChanged also
        ' runs selectTab; the explicit Updateme(0) then refreshes the tab for key 0 again.
        Cmb_Tasti.SelectedIndex = 0
        Updateme(0)
    End Sub

    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Close()
    End Sub

    Private Sub DialogPanelColor_Click(sender As Object, e As EventArgs)
        If DlgOpenColor.ShowDialog(Me) = DialogResult.OK Then
            Dim bkcolor As String = DlgOpenColor.Color.R.ToString("X2") + DlgOpenColor.Color.G.ToString("X2") + DlgOpenColor.Color.B.ToString("X2")
        End If
    End Sub

    Private Sub DialogFontname_Click(sender As Object, e As EventArgs)
        DlgOpenFont.AllowVerticalFonts = False
        DlgOpenFont.AllowSimulations = False
        DlgOpenFont.AllowVectorFonts = False
        DlgOpenFont.AllowScriptChange = False
        DlgOpenFont.FontMustExist = True
        DlgOpenFont.ShowColor = False
        DlgOpenFont.ShowEffects = False

        If DlgOpenFont.ShowDialog(Me) = DialogResult.OK Then
            Dim font_name As String = DlgOpenFont.Font.Name
            Dim font_size As Integer = CType(DlgOpenFont.Font.Size, Integer)
        End If
    End Sub

    Private Sub DialogColor_Click(sender As Object, e As EventArgs)
        If DlgOpenColor.ShowDialog(Me) = DialogResult.OK Then
            Dim color_code As String = DlgOpenColor.Color.R.ToString("X2") + DlgOpenColor.Color.G.ToString("X2") + DlgOpenColor.Color.B.ToString("X2")
        End If
    End Sub

    Private Sub DialogBkColor_Click(sender As Object, e As EventArgs)
        If DlgOpenColor.ShowDialog(Me) = DialogResult.OK Then
            Dim bkcolor As String = DlgOpenColor.Color.R.ToString("X2") + DlgOpenColor.Color.G.ToString("X2") + DlgOpenColor.Color.B.ToString("X2")
        End If
    End Sub

    Private Sub DialogFile_Immagini_Click(sender As Object, e As EventArgs) Handles DialogFile_Immagini.Click
        ' The same DlgOpenFile is shared by all browse buttons, so each one resets its extension,
        ' filter and start folder before opening.
        DlgOpenFile.DefaultExt = ".jpg"
        DlgOpenFile.Filter = "Immagini (*.jpg)|*.jpg|Bitmap (*.bmp)|*.bmp|All files (*.*)|*.*"
        DlgOpenFile.InitialDirectory = My.Settings.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Filepath_Immagini.Text = DlgOpenFile.FileName
        End If
    End Sub

    Private Sub DialogFile_Video_Click(sender As Object, e As EventArgs) Handles DialogFile_Video.Click
        DlgOpenFile.DefaultExt = ".avi"
        DlgOpenFile.Filter = "VideoFiles (*.avi) 720,576|*.avi"
        DlgOpenFile.InitialDirectory = My.Settings.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Filepath_Video.Text = DlgOpenFile.FileName
        End If
    End Sub

    Private Sub DialogFile_Html_Click(sender As Object, e As EventArgs) Handles DialogFile_Html.Click
        DlgOpenFile.DefaultExt = ".htm"
        DlgOpenFile.Filter = "Html files (*.htm)|*.htm"
        DlgOpenFile.InitialDirectory = My.Settings.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FilePath_Html.Text = DlgOpenFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' The i argument indexes the values that get read, while the type check uses
    ''' Cmb_Tasti.SelectedIndex; every caller passes the combo index, so both refer to the same key.
    ''' Any exception, such as a bad index or a mode that will not parse, is shown in a message box
    ''' instead of being propagated.
    ''' </summary>
    Private Sub Updateme(ByVal i As Integer)

        Dim mo As MainForm = CType(Owner, MainForm)

        Try
            ' The template path is cleared up front, so only a text key in mode 0 shows one.
            tp.Text = ""

            Select Case TBTasti.SelectedIndex
                Case 0 '' sezione testi
                    Dim t As Tasto = mo.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex)
                    If t.Tasto_Tipo = Tasto.TipiTasto.TT_Text Then
                        ' VB converts the enum to its numeric string, which is parsed back into
                        ' the combo index, so the stdTemplate values must line up with the
                        ' txt_Modo items.
                        txt_Modo.SelectedIndex = Int32.Parse(CType(mo.Prm_Tasti.tasti(i).tasto_modo, String))
                        ' Only mode 0 has a visible template path; txt_Modo_SelectedIndexChanged
                        ' hides it for every other mode.
                        If txt_Modo.SelectedIndex = 0 Then
                            tp.Text = mo.Prm_Tasti.tasti(i).Tasto_TemplateFile
                        End If
                        txt_Testo.Text = mo.Prm_Tasti.tasti(i).Tasto_Text
                    Else
                        ' A key of another type opens the text tab empty in mode 0, ready to be
                        ' redefined as text.
                        txt_Testo.Text = ""
                        txt_Modo.SelectedIndex = 0
                    End If
                    txt_Modo.Visible = True
                    Label2.Visible = True

                Case 1 ''sezione immagini
                    Dim t As Tasto = mo.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex)
                    If t.Tasto_Tipo = Tasto.TipiTasto.TT_Immagine Then
                        Filepath_Immagini.Text = mo.Prm_Tasti.tasti(i).Tasto_Filename
                        ' Image keys are always saved with Standard, so this sets the mode combo
                        ' to the index that Standard converts to.
                        txt_Modo.SelectedIndex = Int32.Parse(CType(mo.Prm_Tasti.tasti(i).tasto_modo, String))

                    Else
                        Filepath_Immagini.Text = ""
                        txt_Modo.SelectedIndex = 0
                    End If
                    txt_Modo.Visible = True
                    Label2.Visible = True

                Case 2 '' sezione video
                    Dim t As Tasto = mo.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex)
                    If t.Tasto_Tipo = Tasto.TipiTasto.TT_Video Then
                        Filepath_Video.Text = mo.Prm_Tasti.tasti(i).Tasto_Filename
                    Else
                        Filepath_Video.Text = ""
                    End If
                    ' Video, HTML and audio keys have no mode selector because saving forces
                    ' Standard for them.
                    txt_Modo.Visible = False
                    Label2.Visible = False
                Case 3 ''sezione html
                    Dim t As Tasto = mo.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex)
                    If t.Tasto_Tipo = Tasto.TipiTasto.TT_HTML Then
                        FilePath_Html.Text = mo.Prm_Tasti.tasti(i).Tasto_Filename
                    Else
                        FilePath_Html.Text = ""
                    End If
                    txt_Modo.Visible = False
                    Label2.Visible = False
                Case 4 ''sezione Audio
                    Dim t As Tasto = mo.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex)
                    If t.Tasto_Tipo = Tasto.TipiTasto.TT_Audio Then
                        Filepath_Audio.Text = mo.Prm_Tasti.tasti(i).Tasto_Filename

                    Else
                        Filepath_Audio.Text = ""
                    End If
                    txt_Modo.Visible = False
                    Label2.Visible = False
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TBTasti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TBTasti.SelectedIndexChanged
        ' Changing the tab re-reads the same key, so the new tab shows stored data only if the key
        ' already has that type.
        Dim i As Integer = Cmb_Tasti.SelectedIndex
        Updateme(i)
    End Sub

    Private Sub Cmb_Tasti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmb_Tasti.SelectedIndexChanged
        selectTab()
    End Sub

    Private Sub selectTab()
        ' Setting the tab from the stored type fires TBTasti_SelectedIndexChanged whenever the tab
        ' actually changes, so Updateme may run twice; it only reads, so the final state is the
        ' same.
        TBTasti.SelectedIndex = CType(MainForm.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo, Integer)
        Updateme(Cmb_Tasti.SelectedIndex)
    End Sub

    Public Sub New()
        InitializeComponent()

        ' Il codice inserito di seguito verrà eseguito dopo InitializeComponent().
    End Sub

    Private Sub txt_Modo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txt_Modo.SelectedIndexChanged
        ' Any mode other than 0 hides and clears the template path, so saving then falls back to
        ' the template derived from the mode.
        Dim idx As Integer = txt_Modo.SelectedIndex
        Dim vis As Boolean = False
        If idx = 0 Then
            vis = True
        Else
            tp.Text = ""
        End If
        lp.Visible = vis
        tp.Visible = vis
        bp.Visible = vis
    End Sub

    Private Sub Dialog_Audio_Click(sender As Object, e As EventArgs) Handles Dialog_Audio.Click
        ' The dialog starts in the HTML template folder here as well, the same as for images,
        ' video and HTML.
        DlgOpenFile.DefaultExt = ".mp3"
        DlgOpenFile.Filter = "Audio (*.mp3)|*.mp3|Wav (*.Wav)|*.wav|All files (*.*)|*.*"
        DlgOpenFile.InitialDirectory = My.Settings.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Filepath_Audio.Text = DlgOpenFile.FileName
        End If
    End Sub
End Class

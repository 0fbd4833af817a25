''' <summary>
''' Edits the programmable keys held in the owner MainForm's Prm_Tasti list: a combo picks the key,
''' a tab control picks its kind (text, image, video or HTML), and the controls show either that
''' key's stored values or defaults. Changing the key moves to the tab of its stored kind, and every
''' key or tab change goes through Updateme to refill the controls. Saving writes the controls back
''' into the chosen entry, serializes the whole list to Prm_Tasti.xml and has the main form reload
''' its keys. The template combo, the margin spinners and the scroll controls drive each other
''' through their change handlers, so setting one of them in code can change the others.
''' </summary>
Public Class OpzioniTastiTestoLibero

    Private Sub btn_Salva_Click(sender As System.Object, e As System.EventArgs) Handles btn_Salva.Click

        ' The entry is picked by the combo's index in the owner's list; the form must have a
        ' MainForm as Owner, or this line throws before anything is saved.
        Dim Tasto As Prm_OpzioniTastiTestoLibero.Tasto = CType(Owner, MainForm).Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex)

        ' Most fields first get a default, so whatever the chosen kind leaves untouched below is
        ' reset rather than kept: a video or HTML key ends with mode 1, margins of 5 and green
        ' colors.
        Tasto.Tasto_Idx = Cmb_Tasti.SelectedIndex
        Tasto.Tasto_Tipo = TBTasti.SelectedIndex
        Tasto.Tasto_bkColor = "00FF00"
        Tasto.Tasto_Color = "FFFFFF"
        Tasto.Tasto_Font = "Courier New"
        Tasto.Tasto_Size = 40
        Tasto.Tasto_Text = ""
        Tasto.Tasto_Modo = 1
        Tasto.Tasto_U = 5
        Tasto.Tasto_D = 5
        Tasto.tasto_L = 5
        Tasto.Tasto_R = 5
        Tasto.tasto_pnlColor = "00FF00"
        Tasto.Tasto_MarqueeSpeed = "10"
        ' No scroll stores speed 0 with N, while left or up store the spin box value with L or U;
        ' if none is checked, the speed stays at the default 10 and the scroll type keeps its
        ' earlier value.
        If Opt_Scroll_NoScroll.Checked = True Then
            Tasto.Tasto_MarqueeSpeed = 0
            Tasto.Tasto_ScrollType = "N"
        Else
            If Opt_Scroll_Left.Checked = True Then
                Tasto.Tasto_MarqueeSpeed = txt_Speed.Text
                Tasto.Tasto_ScrollType = "L"
            End If
            If Opt_Scroll_Up.Checked = True Then
                Tasto.Tasto_MarqueeSpeed = txt_Speed.Text
                Tasto.Tasto_ScrollType = "U"
            End If
        End If
        ' Alignment falls back to R whenever neither center nor left is checked.
        If Opt_Align_Center.Checked Then
            Tasto.tasto_TextAlign = "C"
        ElseIf Opt_Align_Left.Checked Then
            Tasto.tasto_TextAlign = "L"
        Else
            Tasto.tasto_TextAlign = "R"
        End If

        ' The text kind takes colors, font, size and template file; the image kind takes the file
        ' path, template and margins; video and HTML keep just their file path in Tasto_Text.
        Select Case Tasto.Tasto_Tipo
            Case 0          '============================= Testo =============================
                Tasto.Tasto_bkColor = txt_BkColor.Text
                Tasto.Tasto_Color = txt_Color.Text
                Tasto.Tasto_Font = txt_Font.Text
                Tasto.Tasto_Size = txt_Size.Text
                Tasto.Tasto_Text = txt_Testo.Text
                ' This is the name chosen by the last template applied in setPanel_Style:
                ' Sottopancia_text.htm for template 8, Free_text.htm for the others.
                Tasto.Tasto_Filename = _HTMLFilename
                ' Stored as the template index in text, e.g. "4"; Updateme reads it back with
                ' Integer.Parse.
                Tasto.Tasto_Modo = txt_Modo.SelectedIndex.ToString
                Tasto.Tasto_U = N_U.Value
                Tasto.Tasto_D = N_D.Value
                Tasto.tasto_L = N_L.Value
                Tasto.Tasto_R = N_R.Value
                Tasto.tasto_pnlColor = txt_PanelColor.Text
            Case 1          '========================== Img 720,576 =============================
                Tasto.Tasto_Text = Filepath_Immagini.Text
                Tasto.Tasto_Modo = txt_Modo.SelectedIndex.ToString
                Tasto.Tasto_U = N_U.Value
                Tasto.Tasto_D = N_D.Value
                Tasto.tasto_L = N_L.Value
                Tasto.Tasto_R = N_R.Value
                Tasto.tasto_pnlColor = txt_PanelColor.Text
            Case 2          '========================== Video 720,576 ===========================
                Tasto.Tasto_Text = Filepath_Video.Text
            Case 3          '========================== Html 720,576 ============================
                Tasto.Tasto_Text = FilePath_Html.Text
        End Select
        ' The whole list is written, not just this key, and the main form is then asked to reload
        ' its programmable keys.
        g_Serializer.Serialize("Prm_Tasti.xml", MainForm.Prm_Tasti)

        MainForm.loadTastiProgrammabili()

        MsgBox("tasto memorizzato !", MsgBoxStyle.Information)

    End Sub

    Private Sub OpzioniTastiTestoLibero_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Setting the combo raises its change event, which selects the tab of key 0's stored kind
        ' and refills the controls; the direct Updateme(0) covers the case where the index was
        ' already 0 and no event fires.
        Cmb_Tasti.SelectedIndex = 0
        Updateme(0)

    End Sub

    Private Sub btn_Annulla_Click(sender As System.Object, e As System.EventArgs) Handles btn_Annulla.Click

        Me.Close()

    End Sub

    Private Sub DialogFontname_Click(sender As System.Object, e As System.EventArgs) Handles DialogFontname.Click

        ' Only the font name and size are copied back, so the dialog is limited to existing fonts
        ' with no color or effects choices.
        DlgOpenFont.AllowVerticalFonts = False
        DlgOpenFont.AllowSimulations = False

        DlgOpenFont.AllowVectorFonts = False
        DlgOpenFont.AllowScriptChange = False
        DlgOpenFont.FontMustExist = True
        DlgOpenFont.ShowColor = False
        DlgOpenFont.ShowEffects = False

        If (DlgOpenFont.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            txt_Font.Text = DlgOpenFont.Font.Name
            ' Font.Size is in points. A value outside txt_Size's range of 6 to 100 is brought
            ' to the nearest limit.
            txt_Size.Value = Math.Min(txt_Size.Maximum, Math.Max(txt_Size.Minimum, CDec(DlgOpenFont.Font.Size)))
        End If

    End Sub

    Private Sub DialogColor_Click(sender As System.Object, e As System.EventArgs) Handles DialogColor.Click

        If (DlgOpenColor.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            ' The color becomes six uppercase hex digits RRGGBB with alpha dropped, e.g. R=255,
            ' G=128, B=0 gives FF8000.
            txt_Color.Text = DlgOpenColor.Color.R.ToString("X2") + DlgOpenColor.Color.G.ToString("X2") + DlgOpenColor.Color.B.ToString("X2")
        End If

    End Sub

    Private Sub DialogBkColor_Click(sender As System.Object, e As System.EventArgs) Handles DialogBkColor.Click


        If (DlgOpenColor.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            ' Same RRGGBB encoding as the text color, written to the background box.
            txt_BkColor.Text = DlgOpenColor.Color.R.ToString("X2") + DlgOpenColor.Color.G.ToString("X2") + DlgOpenColor.Color.B.ToString("X2")
        End If

    End Sub

    Private Sub DialogFile_Immagini_Click(sender As System.Object, e As System.EventArgs) Handles DialogFile_Immagini.Click

        ' One file dialog is shared by the image, video and HTML pickers, so each sets its own
        ' extension and filter before showing it; all start in the HtmlTemplatePath folder.
        DlgOpenFile.DefaultExt = ".jpg"
        DlgOpenFile.Filter = "Immagini (*.jpg)|*.jpg|Bitmap (*.bmp)|*.bmp|All files (*.*)|*.*"
        DlgOpenFile.InitialDirectory = My.Settings.HtmlTemplatePath
        If (DlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            Filepath_Immagini.Text = DlgOpenFile.FileName
        End If

    End Sub

    Private Sub DialogFile_Video_Click(sender As System.Object, e As System.EventArgs) Handles DialogFile_Video.Click

        DlgOpenFile.DefaultExt = ".avi"
        DlgOpenFile.Filter = "VideoFiles (*.avi) 720,576|*.avi"
        DlgOpenFile.InitialDirectory = My.Settings.HtmlTemplatePath
        If (DlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            Filepath_Video.Text = DlgOpenFile.FileName
        End If

    End Sub

    Private Sub DialogFile_Html_Click(sender As System.Object, e As System.EventArgs) Handles DialogFile_Html.Click

        DlgOpenFile.DefaultExt = ".htm"
        DlgOpenFile.Filter = "Html files (*.htm)|*.htm"
        DlgOpenFile.InitialDirectory = My.Settings.HtmlTemplatePath
        If (DlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            FilePath_Html.Text = DlgOpenFile.FileName
        End If

    End Sub

    ''' <summary>
    ''' Refills the current tab's controls for key i. When the key's stored kind matches the tab,
    ''' the stored values are shown; otherwise the tab gets defaults so the key can become that kind
    ''' on save. Any error, such as a stored mode that is not a number or a value outside a spin box
    ''' range, is shown in a message box and leaves the remaining controls unchanged.
    ''' </summary>
    Private Sub Updateme(ByVal i As Integer)
        Dim Main As MainForm = Owner
        Try

            '============ aggiorno il tabPage (Testo, immagini, audio, video, html) ================

            Select Case TBTasti.SelectedIndex

                Case 0          '============================= Testo =============================
        ' The kind test uses the combo's current key while values are read from entry i; every
        ' caller passes that same index.
        If Main.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo = 0 Then
            ' ========= Visualizzazione modo ===============================
            txt_Modo.SelectedIndex = Integer.Parse(Main.Prm_Tasti.tasti(i).Tasto_Modo)
            txt_BkColor.Text = Main.Prm_Tasti.tasti(i).Tasto_bkColor
            txt_Color.Text = Main.Prm_Tasti.tasti(i).Tasto_Color
            txt_Font.Text = Main.Prm_Tasti.tasti(i).Tasto_Font
            txt_Size.Value = Main.Prm_Tasti.tasti(i).Tasto_Size
            ' Stored text may hold bare LF line breaks; the multiline text box needs CRLF to show
            ' them as separate lines.
            txt_Testo.Text = Main.Prm_Tasti.tasti(i).Tasto_Text.Replace(vbLf, vbCrLf)
            txt_Speed.Value = Main.Prm_Tasti.tasti(i).Tasto_MarqueeSpeed

            N_U.Value = Main.Prm_Tasti.tasti(i).Tasto_U
            N_D.Value = Main.Prm_Tasti.tasti(i).Tasto_D
            N_L.Value = Main.Prm_Tasti.tasti(i).tasto_L
            N_R.Value = Main.Prm_Tasti.tasti(i).Tasto_R
            txt_PanelColor.Text = Main.Prm_Tasti.tasti(i).tasto_pnlColor

            Select Case MainForm.Prm_Tasti.tasti(i).tasto_TextAlign
                Case "R"
                    opt_Align_right.Checked = True
                Case "L"
                    Opt_Align_Left.Checked = True
                Case Else
                    Opt_Align_Center.Checked = True
            End Select
            ' Devo sincronizzare il checkbox con il modo dello scroll          
            Select Case MainForm.Prm_Tasti.tasti(i).Tasto_ScrollType
                Case "L"
                    Opt_Scroll_Left.Checked = True
                Case "U"
                    Opt_Scroll_Up.Checked = True
                ' Any other stored type, including N, shows as no scroll; checking that option
                ' sets the speed to 0 through its handler.
                Case Else
                    txt_Speed.Value = Main.Prm_Tasti.tasti(i).Tasto_MarqueeSpeed
                    Opt_Scroll_NoScroll.Checked = True
            End Select


        Else
            ' These defaults match those the save button writes, so a key switched to text starts
            ' as white Courier New 40 on green with margins of 5.
            txt_BkColor.Text = "00FF00"
            txt_Color.Text = "FFFFFF"
            txt_Font.Text = "Courier New"
            txt_Size.Value = 40
            txt_Testo.Text = ""
            txt_Speed.Value = "10"

            N_U.Value = 5
            N_D.Value = 5
            N_L.Value = 5
            N_R.Value = 5
            txt_PanelColor.Text = "00FF00"

            Opt_Scroll_NoScroll.Checked = True
            Opt_Align_Center.Checked = True
            ' Set last; template 0 only re-enables the background group and picks Free_text.htm,
            ' so it does not disturb the defaults above.
            txt_Modo.SelectedIndex = 0
        End If
        ' Text and image tabs show the scroll, background, alignment and template controls; the
        ' video and HTML tabs hide them.
        Grp_Scroll.Visible = True
        Grp_BackGround.Visible = True
        GRP_Text_Align.Visible = True
        txt_Modo.Visible = True
        Label2.Visible = True


            Case 1          '========================== Img 720,576 =============================
        If Main.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo = 1 Then
            ' ========= Visualizzazione modo ===============================
            txt_Modo.SelectedIndex = Integer.Parse(Main.Prm_Tasti.tasti(i).Tasto_Modo)
            Filepath_Immagini.Text = Main.Prm_Tasti.tasti(i).Tasto_Text
            txt_Speed.Value = Main.Prm_Tasti.tasti(i).Tasto_MarqueeSpeed
            N_U.Value = Main.Prm_Tasti.tasti(i).Tasto_U
            N_D.Value = Main.Prm_Tasti.tasti(i).Tasto_D
            N_L.Value = Main.Prm_Tasti.tasti(i).tasto_L
            N_R.Value = Main.Prm_Tasti.tasti(i).Tasto_R
            txt_PanelColor.Text = Main.Prm_Tasti.tasti(i).tasto_pnlColor

            Select Case MainForm.Prm_Tasti.tasti(i).tasto_TextAlign
                Case "R"
                    opt_Align_right.Checked = True
                Case "L"
                    Opt_Align_Left.Checked = True
                Case Else
                    Opt_Align_Center.Checked = True
            End Select
            ' Devo sincronizzare il checkbox con il modo dello scroll          
            Select Case MainForm.Prm_Tasti.tasti(i).Tasto_ScrollType
                Case "L"
                    Opt_Scroll_Left.Checked = True
                Case "U"
                    Opt_Scroll_Up.Checked = True
                Case Else
                    txt_Speed.Value = Main.Prm_Tasti.tasti(i).Tasto_MarqueeSpeed
                    Opt_Scroll_NoScroll.Checked = True
            End Select

        Else
            ' Image defaults: no file, margins of 5, green panel, centered and not scrolling.
            Filepath_Immagini.Text = ""
            txt_Speed.Value = "10"
            N_U.Value = 5
            N_D.Value = 5
            N_L.Value = 5
            N_R.Value = 5
            txt_PanelColor.Text = "00FF00"
            Opt_Align_Center.Checked = True
            Opt_Scroll_NoScroll.Checked = True
            txt_Modo.SelectedIndex = 0
        End If

        Grp_Scroll.Visible = True
        Grp_BackGround.Visible = True
        GRP_Text_Align.Visible = True
        txt_Modo.Visible = True
        Label2.Visible = True


            Case 2          '========================== Video 720,576 ===========================
        ' Video and HTML keys keep only a file path, so the other groups are hidden.
        If Main.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo = 2 Then
            Filepath_Video.Text = Main.Prm_Tasti.tasti(i).Tasto_Text
        Else
            Filepath_Video.Text = ""
        End If
        Grp_Scroll.Visible = False
        Grp_BackGround.Visible = False
        GRP_Text_Align.Visible = False
        txt_Modo.Visible = False
        Label2.Visible = False

            Case 3          '========================== Html 720,576 ============================
        If Main.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo = 3 Then
            FilePath_Html.Text = Main.Prm_Tasti.tasti(i).Tasto_Text
        Else
            FilePath_Html.Text = ""
        End If
        Grp_Scroll.Visible = False
        Grp_BackGround.Visible = False
        GRP_Text_Align.Visible = False
        txt_Modo.Visible = False
        Label2.Visible = False
    End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Switching tab refills the controls for the current key, showing stored values only if the
    ''' key already has that kind.
    ''' </summary>
    Private Sub TBTasti_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TBTasti.SelectedIndexChanged
        Dim i As Integer = Cmb_Tasti.SelectedIndex
        Updateme(i)
    End Sub

    Private Sub Cmb_Tasti_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cmb_Tasti.SelectedIndexChanged
        selectTab()
    End Sub

    ''' <summary>
    ''' Moving the tab control to the key's stored kind may itself raise TBTasti's change event and
    ''' refill the controls; the direct Updateme call covers the case where the tab was already on
    ''' that kind.
    ''' </summary>
    Private Sub selectTab()

        TBTasti.SelectedIndex = MainForm.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo
        Updateme(Cmb_Tasti.SelectedIndex)

    End Sub


    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The transparency key from the settings is written as RRGGBB and the box and picker are
    ''' locked; unchecking unlocks them but leaves that color in place.
    ''' </summary>
    Private Sub IsTrasparent_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles IsTrasparent.CheckedChanged
        If IsTrasparent.Checked Then
            txt_BkColor.Enabled = False
            DialogBkColor.Enabled = False
            txt_BkColor.Text = My.Settings.TrasparencyKey.R.ToString("X2") + My.Settings.TrasparencyKey.G.ToString("X2") + My.Settings.TrasparencyKey.B.ToString("X2")
        Else
            txt_BkColor.Enabled = True
            DialogBkColor.Enabled = True
        End If

    End Sub

    Private Sub DialogPanelColor_Click(sender As System.Object, e As System.EventArgs) Handles DialogPanelColor.Click

        If (DlgOpenColor.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            txt_PanelColor.Text = DlgOpenColor.Color.R.ToString("X2") + DlgOpenColor.Color.G.ToString("X2") + DlgOpenColor.Color.B.ToString("X2")
        End If

    End Sub


    ''' <summary>
    ''' Same as the background transparency option, applied to the panel color.
    ''' </summary>
    Private Sub IsPanelTrasparent_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles IsPanelTrasparent.CheckedChanged
        If IsPanelTrasparent.Checked Then
            txt_PanelColor.Enabled = False
            DialogPanelColor.Enabled = False
            txt_PanelColor.Text = My.Settings.TrasparencyKey.R.ToString("X2") + My.Settings.TrasparencyKey.G.ToString("X2") + My.Settings.TrasparencyKey.B.ToString("X2")
        Else
            txt_PanelColor.Enabled = True
            DialogPanelColor.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Top and bottom margins together stay at or below 99, so the panel height, 100 minus their
    ''' sum, is never below 1. Raising the top trims the bottom, e.g. top 80 with bottom 25 sets the
    ''' bottom to 19 and the height to 1.
    ''' </summary>
    Private Sub N_U_ValueChanged(sender As System.Object, e As System.EventArgs) Handles N_U.ValueChanged

        If N_U.Value + N_D.Value > 99 Then
            N_D.Value = 99 - N_U.Value
        End If
        Txt_PanelHeight.Text = (100 - (N_U.Value + N_D.Value)).ToString

    End Sub

    ''' <summary>
    ''' Here the right margin itself is cut back, e.g. left 60 with right raised to 50 sets right to
    ''' 39 and the width to 1.
    ''' </summary>
    Private Sub N_R_ValueChanged(sender As System.Object, e As System.EventArgs) Handles N_R.ValueChanged

        If N_L.Value + N_R.Value > 99 Then
            N_R.Value = 99 - N_L.Value
        End If
        txt_PanelWidth.Text = (100 - (N_R.Value + N_L.Value)).ToString
    End Sub

    ''' <summary>
    ''' Here the left margin itself is cut back, e.g. right 60 with left raised to 50 sets left to
    ''' 39 and the width to 1.
    ''' </summary>
    Private Sub N_L_ValueChanged(sender As System.Object, e As System.EventArgs) Handles N_L.ValueChanged

        If N_L.Value + N_R.Value > 99 Then
            N_L.Value = 99 - N_R.Value
        End If
        txt_PanelWidth.Text = (100 - (N_R.Value + N_L.Value)).ToString
    End Sub

    ''' <summary>
    ''' Raising the bottom trims the top so their sum stays at most 99.
    ''' </summary>
    Private Sub N_D_ValueChanged(sender As System.Object, e As System.EventArgs) Handles N_D.ValueChanged

        If N_U.Value + N_D.Value > 99 Then
            N_U.Value = 99 - N_D.Value
        End If
        Txt_PanelHeight.Text = (100 - (N_U.Value + N_D.Value)).ToString
    End Sub

    ''' <summary>
    ''' Template file name set by setPanel_Style and saved into Tasto_Filename for text keys;
    ''' Nothing until a template has been applied.
    ''' </summary>
    Private _HTMLFilename As String

    ''' <summary>
    ''' Applies a layout template by index: margins, scroll mode, speed and panel color. Each margin
    ''' assignment runs the margin handlers, which may briefly trim the partner value, but every
    ''' template's pairs sum to at most 99, so the final values stand. Template 0 alone leaves the
    ''' background group enabled and the other fields as they were.
    ''' </summary>
    Private Sub setPanel_Style(ByVal i As Integer)
        ' In base al template scelto setto i parametri di size e scroll
        ' per il momento cablati 

        _HTMLFilename = "Free_text.htm"
        Grp_BackGround.Enabled = False

        Select Case i
            Case 0 ' Custom
                Grp_BackGround.Enabled = True
            Case 1 ' visualizzazione Statica Bassa 
                N_U.Value = 30
                N_D.Value = 0
                N_L.Value = 15
                N_R.Value = 15
                Opt_Scroll_NoScroll.Checked = True
                ' In every numbered template the panel takes the current background color.
                txt_PanelColor.Text = txt_BkColor.Text
            Case 2 ' visualizzazione Statica Center 
                N_U.Value = 15
                N_D.Value = 15
                N_L.Value = 15
                N_R.Value = 15
                Opt_Scroll_NoScroll.Checked = True
                txt_PanelColor.Text = txt_BkColor.Text
            Case 3 ' visualizzazione Statica HH
                N_U.Value = 0
                N_D.Value = 30
                N_L.Value = 15
                N_R.Value = 15
                Opt_Scroll_NoScroll.Checked = True
                txt_PanelColor.Text = txt_BkColor.Text
            Case 4 ' testo scoll verticale da Sotto verso alto
                N_U.Value = 15
                N_D.Value = 15
                N_L.Value = 15
                N_R.Value = 15
                Opt_Scroll_Up.Checked = True
                ' Checking the up option may clear no-scroll and set speed 10 through its handler;
                ' the template's speed 3 is set after it.
                txt_Speed.Value = 3
                txt_PanelColor.Text = txt_BkColor.Text
            Case 5 ' testo scoll orizzontale da destra verso Sinistra
                N_U.Value = 80
                N_D.Value = 5
                N_L.Value = 15
                N_R.Value = 15
                Opt_Scroll_Left.Checked = True
                txt_Speed.Value = 10
                txt_PanelColor.Text = txt_BkColor.Text
            Case 6 ' testo on sottopancia
                N_U.Value = 45
                N_D.Value = 25
                N_L.Value = 0
                N_R.Value = 0
                Opt_Scroll_NoScroll.Checked = True
                txt_PanelColor.Text = txt_BkColor.Text
            Case 7 ' titoli di coda
                N_U.Value = 70
                N_D.Value = 0
                N_L.Value = 15
                N_R.Value = 15
                Opt_Scroll_Left.Checked = True
                txt_Speed.Value = 10
                txt_PanelColor.Text = txt_BkColor.Text
            Case 8 ' Sottopancia testo su Html
                _HTMLFilename = "Sottopancia_text.htm"
                N_U.Value = 45
                N_D.Value = 25
                N_L.Value = 0
                N_R.Value = 0
                Opt_Scroll_NoScroll.Checked = True
                txt_PanelColor.Text = txt_BkColor.Text
            ' Any index above 8 gets a 15-high band near the bottom, scrolling left, with a blue
            ' panel.
            Case Else
                N_U.Value = 80
                N_D.Value = 5
                N_L.Value = 0
                N_R.Value = 0
                Opt_Scroll_Left.Checked = True
                txt_Speed.Value = 10
                txt_PanelColor.Text = "0000FF"
        End Select

    End Sub


    ''' <summary>
    ''' No selection (-1) falls back to template 0, which only re-enables the background group.
    ''' </summary>
    Private Sub txt_Modo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles txt_Modo.SelectedIndexChanged
        Dim NumTemplate As Integer
        If txt_Modo.SelectedIndex >= 0 Then
            NumTemplate = txt_Modo.SelectedIndex
        Else
            NumTemplate = 0
        End If
        setPanel_Style(NumTemplate)

    End Sub

    ''' <summary>
    ''' Speed 0 and no-scroll are kept in step with txt_Speed_ValueChanged: checking no-scroll sets
    ''' 0, and leaving it while the speed is 0 sets 10 so a scrolling mode does not start at 0. The
    ''' string "10" is converted to the spin box's Decimal.
    ''' </summary>
    Private Sub Opt_Scroll_NoScroll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Opt_Scroll_NoScroll.CheckedChanged
        If Opt_Scroll_NoScroll.Checked Then
            txt_Speed.Value = 0
        ElseIf txt_Speed.Value = 0 Then
            txt_Speed.Value = "10"
        End If
    End Sub

    ''' <summary>
    ''' Bringing the speed to 0 checks no-scroll; that handler then sets 0 again, which raises no
    ''' further event since the value is unchanged.
    ''' </summary>
    Private Sub txt_Speed_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txt_Speed.ValueChanged
        If txt_Speed.Value = 0 Then
            Opt_Scroll_NoScroll.Checked = True
        End If
    End Sub
End Class

''' <summary>
''' Lets the user edit and persist display options for the three overlay areas: the chronometer
''' block (time, lap, speed), the three record rows, and their labels. On load, every control is
''' filled from My.Settings. On save, each control is copied back in the same layout, Save is
''' called, and MainForm and the overlay on MainForm.VideoWin.Layer3 are refreshed. The font, color
''' and image buttons only fill controls on this form, so nothing they pick is kept unless the user
''' then saves. Cancel closes the form without writing any settings.
''' </summary>
Public Class OpzioniGenerali

    Private Sub btn_Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salva.Click

        ' The combo box text is assigned straight to the setting and, below, to
        ' MainForm.NumeroPremiati. Any conversion depends on the types declared for those two
        ' members.
        My.Settings.DefaultNumeroPremiati = ComboBox1.Text
        My.Settings.MostraBandiere = UsaBandiere.Checked
        My.Settings.ForceLowerCase = ForceLowerCase.Checked

        My.Settings.Cron_X = UD_Cron_X.Value
        My.Settings.Cron_Y = UD_Cron_Y.Value
        My.Settings.Giro_X = UD_Giro_X.Value
        My.Settings.Giro_Y = UD_Giro_Y.Value
        My.Settings.Vel_X = UD_Vel_X.Value
        My.Settings.Vel_Y = UD_Vel_Y.Value

        My.Settings.Record1_X = RK_Record1_X.Value
        My.Settings.Record2_X = RK_Record2_X.Value
        My.Settings.Record3_X = RK_Record3_X.Value

        My.Settings.Record1_Y = RK_Record1_Y.Value
        My.Settings.Record2_Y = RK_Record2_Y.Value
        My.Settings.Record3_Y = RK_Record3_Y.Value

        My.Settings.Cron_FontSize = UD_Font_Size.Value
        My.Settings.Record_Size = RK_FontSize.Value

        My.Settings.IsMostraGiro = ck_Giro.Checked
        My.Settings.IsMostraVelocità = CK_Velocità.Checked
        My.Settings.IsMostraMetri = CK_Passaggio.Checked

        My.Settings.IsMostraRecord1 = CK_Record1.Checked
        My.Settings.IsMostraRecord2 = CK_Record2.Checked
        My.Settings.IsMostraRecord3 = CK_Record3.Checked

        My.Settings.Cron_w = cronWidth1.Value
        My.Settings.Giro_w = cronWidth2.Value
        My.Settings.Vel_w = cronWidth3.Value

        My.Settings.Rek1_w = rkwidth1.Value
        My.Settings.Rek2_w = rkwidth2.Value
        My.Settings.Rek3_w = rkwidth3.Value

        My.Settings.RekLbl1_w = reklblWidth1.Value
        My.Settings.RekLbl2_w = reklblWidth2.Value
        My.Settings.RekLbl3_w = reklblWidth3.Value

        ' Each radio button is checked in turn, so if several were checked the last one checked
        ' wins. If none is checked, Name_Format keeps its previous value. The numbers 0 to 6 must
        ' match the Select Case in OpzioniGenerali_Load.
        If o_FN_Cognome.Checked = True Then
            My.Settings.Name_Format = 0
        End If
        If o_FN_Cognome_N.Checked = True Then
            My.Settings.Name_Format = 1
        End If
        If o_FN_Cognome_Nome.Checked = True Then
            My.Settings.Name_Format = 2
        End If
        If o_FN_CognomeEsteso.Checked = True Then
            My.Settings.Name_Format = 3
        End If
        If o_FN_N_Cognome.Checked = True Then
            My.Settings.Name_Format = 4
        End If
        If o_FN_Nominativo.Checked = True Then
            My.Settings.Name_Format = 5
        End If
        If o_FN_Nome_Cognome.Checked = True Then
            My.Settings.Name_Format = 6
        End If

        My.Settings.Cron_ImagePath = Cron_ImagePath.Text
        My.Settings.Cron_FontName = cron_FontName.Text
        My.Settings.Cron_FontForeColor = Cron_txt_Color.Text
        My.Settings.Cron_IsBold = Cron_IsBold.Checked

        My.Settings.RK_ImagePath = rk_ImagePath.Text
        My.Settings.RK_FontName = rk_FontName.Text
        My.Settings.RK_FontForeColor = rk_Txt_Color.Text
        My.Settings.RK_IsBold = rk_IsBold.Checked

        My.Settings.LRK_ImagePath = LRK_ImagePath.Text
        My.Settings.LRK_FontName = LRK_Fontname.Text
        My.Settings.LRK_FontForeColor = LRK_Txt_Color.Text
        My.Settings.LRK_IsBold = LRK_IsBold.Checked
        My.Settings.lRK_FontSize = LRK_FontSize.Value

        ' Settings are persisted before MainForm and the overlay are touched, so the refresh calls
        ' below run after the new values are stored.
        My.Settings.Save()
        MainForm.NumeroPremiati = ComboBox1.Text

        ' setCron is called here with no arguments, while Test_Cron_Pos_Click passes the control
        ' values explicitly. SetRK receives MainForm.Prm_Record, so the record rows are refreshed
        ' with whatever data MainForm currently holds.
        MainForm.VideoWin.Layer3.setCron()
        MainForm.VideoWin.Layer3.SetRK(MainForm.Prm_Record)

        Close()

    End Sub

    ''' <summary>
    ''' Closes without copying any control back to My.Settings. MainForm.NumeroPremiati has already
    ''' been set from the stored value during OpzioniGenerali_Load, so opening and cancelling still
    ''' updates that field.
    ''' </summary>
    Private Sub btn_Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Annulla.Click
        Close()
    End Sub

    ''' <summary>
    ''' Fills the controls in roughly the reverse of btn_Salva_Click. A NumericUpDown throws
    ''' ArgumentOutOfRangeException when given a Value outside its Minimum and Maximum, so a stored
    ''' setting outside a control's designer range stops loading at that assignment.
    ''' </summary>
    Private Sub OpzioniGenerali_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ComboBox1.Text = My.Settings.DefaultNumeroPremiati
        UsaBandiere.Checked = My.Settings.MostraBandiere

        ' MainForm receives the stored count as soon as the form loads, before the user changes
        ' anything.
        MainForm.NumeroPremiati = ComboBox1.Text
        ' Value 5 has no case of its own and falls to Case Else along with any unknown value. For
        ' example, Name_Format = 9 selects o_FN_Nominativo, and a later save then writes 5.
        Select Case My.Settings.Name_Format
            Case 0
                o_FN_Cognome.Checked = True

            Case 1
                o_FN_Cognome_N.Checked = True

            Case 2
                o_FN_Cognome_Nome.Checked = True

            Case 3
                o_FN_CognomeEsteso.Checked = True

            Case 4
                o_FN_N_Cognome.Checked = True

            Case 6
                o_FN_Nome_Cognome.Checked = True

            Case Else
                o_FN_Nominativo.Checked = True

        End Select
        UD_Font_Size.Value = My.Settings.Cron_FontSize
        UD_Cron_X.Value = My.Settings.Cron_X
        UD_Cron_Y.Value = My.Settings.Cron_Y
        UD_Giro_X.Value = My.Settings.Giro_X
        UD_Giro_Y.Value = My.Settings.Giro_Y
        UD_Vel_X.Value = My.Settings.Vel_X
        UD_Vel_Y.Value = My.Settings.Vel_Y

        RK_Record1_X.Value = My.Settings.Record1_X
        RK_Record2_X.Value = My.Settings.Record2_X
        RK_Record3_X.Value = My.Settings.Record3_X

        RK_Record1_Y.Value = My.Settings.Record1_Y
        RK_Record2_Y.Value = My.Settings.Record2_Y
        RK_Record3_Y.Value = My.Settings.Record3_Y


        RK_FontSize.Value = My.Settings.Record_Size

        ck_Giro.Checked = My.Settings.IsMostraGiro
        CK_Velocità.Checked = My.Settings.IsMostraVelocità
        CK_Passaggio.Checked = My.Settings.IsMostraMetri

        CK_Record1.Checked = My.Settings.IsMostraRecord1
        CK_Record2.Checked = My.Settings.IsMostraRecord2
        CK_Record3.Checked = My.Settings.IsMostraRecord3

        cronWidth1.Value = My.Settings.Cron_w
        cronWidth2.Value = My.Settings.Giro_w
        cronWidth3.Value = My.Settings.Vel_w

        rkwidth1.Value = My.Settings.Rek1_w
        rkwidth2.Value = My.Settings.Rek2_w
        rkwidth3.Value = My.Settings.Rek3_w

        reklblWidth1.Value = My.Settings.RekLbl1_w
        reklblWidth2.Value = My.Settings.RekLbl2_w
        reklblWidth3.Value = My.Settings.RekLbl3_w

        Cron_ImagePath.Text = My.Settings.Cron_ImagePath
        cron_FontName.Text = My.Settings.Cron_FontName
        Cron_txt_Color.Text = My.Settings.Cron_FontForeColor
        Cron_IsBold.Checked = My.Settings.Cron_IsBold

        rk_ImagePath.Text = My.Settings.RK_ImagePath
        rk_FontName.Text = My.Settings.RK_FontName
        rk_Txt_Color.Text = My.Settings.RK_FontForeColor
        rk_IsBold.Checked = My.Settings.RK_IsBold

        LRK_ImagePath.Text = My.Settings.LRK_ImagePath
        LRK_Fontname.Text = My.Settings.LRK_FontName
        LRK_Txt_Color.Text = My.Settings.LRK_FontForeColor
        LRK_IsBold.Checked = My.Settings.LRK_IsBold
        LRK_FontSize.Value = My.Settings.lRK_FontSize

        ForceLowerCase.Checked = My.Settings.ForceLowerCase
    End Sub

    ''' <summary>
    ''' Moves the chronometer, lap and speed fields to the positions and font size currently shown
    ''' in the controls, without saving. This lets a layout be previewed before committing it.
    ''' </summary>
    Private Sub Test_Cron_Pos_Click(sender As System.Object, e As System.EventArgs)
        MainForm.VideoWin.Layer3.setCron(UD_Cron_X.Value, UD_Cron_Y.Value, _
                                         UD_Giro_X.Value, UD_Giro_Y.Value, _
                                         UD_Vel_X.Value, UD_Vel_Y.Value, _
                                         UD_Font_Size.Value)
    End Sub

    ''' <summary>
    ''' Stores the picked color as six uppercase hex digits, red, green and blue, with no leading
    ''' '#' and no alpha. For example, R=255, G=128, B=0 gives "FF8000".
    ''' </summary>
    Private Sub DialogColor_Click(sender As System.Object, e As System.EventArgs) Handles DialogColor.Click
        If DlgOpenColor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Cron_txt_Color.Text = DlgOpenColor.Color.R.ToString("X2") & _
                                  DlgOpenColor.Color.G.ToString("X2") & _
                                  DlgOpenColor.Color.B.ToString("X2")
        End If
    End Sub

    ''' <summary>
    ''' The same DlgOpenFont instance is shared by three buttons, so its restrictions are set again
    ''' on each click. Only the font name and size are kept.
    ''' </summary>
    Private Sub DialogFontname_Click(sender As System.Object, e As System.EventArgs) Handles DialogFontname.Click

        DlgOpenFont.AllowVerticalFonts = False
        DlgOpenFont.AllowSimulations = False
        DlgOpenFont.AllowVectorFonts = False
        DlgOpenFont.AllowScriptChange = False
        DlgOpenFont.FontMustExist = True
        DlgOpenFont.ShowColor = False
        DlgOpenFont.ShowEffects = False

        If DlgOpenFont.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            cron_FontName.Text = DlgOpenFont.Font.Name
            ' Font.Size is in points and becomes the NumericUpDown's Decimal Value. A size outside
            ' the control's range throws ArgumentOutOfRangeException, for example if the control's
            ' Maximum is below the chosen size.
            UD_Font_Size.Value = DlgOpenFont.Font.Size
        End If
    End Sub

    ''' <summary>
    ''' Picks the chronometer background image. The dialog opens in HtmlTemplatePath and lists GIF
    ''' first, so GIF is the filter selected by default. The full chosen path is stored as typed,
    ''' not made relative to that folder.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        DlgOpenFile.DefaultExt = ".gif"
        DlgOpenFile.Filter = "Gif (*.gif)|*.gif|Immagini (*.jpg)|*.jpg|Bitmap (*.bmp)|*.bmp|All files (*.*)|*.*"
        DlgOpenFile.InitialDirectory = My.Settings.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Cron_ImagePath.Text = DlgOpenFile.FileName
        End If


    End Sub

    ''' <summary>
    ''' Same font picking as DialogFontname_Click, but the result goes to the record rows' font name
    ''' and size.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        DlgOpenFont.AllowVerticalFonts = False
        DlgOpenFont.AllowSimulations = False
        DlgOpenFont.AllowVectorFonts = False
        DlgOpenFont.AllowScriptChange = False
        DlgOpenFont.FontMustExist = True
        DlgOpenFont.ShowColor = False
        DlgOpenFont.ShowEffects = False

        If DlgOpenFont.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            rk_FontName.Text = DlgOpenFont.Font.Name
            RK_FontSize.Value = DlgOpenFont.Font.Size
        End If
    End Sub

    ''' <summary>
    ''' Same RRGGBB conversion as DialogColor_Click, applied to the record rows' text color.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        If DlgOpenColor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            rk_Txt_Color.Text = DlgOpenColor.Color.R.ToString("X2") & _
                                  DlgOpenColor.Color.G.ToString("X2") & _
                                  DlgOpenColor.Color.B.ToString("X2")
        End If
    End Sub

    ''' <summary>
    ''' Same image picking as Button1_Click, for the record rows' background image.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        DlgOpenFile.DefaultExt = ".gif"
        DlgOpenFile.Filter = "Gif (*.gif)|*.gif|Immagini (*.jpg)|*.jpg|Bitmap (*.bmp)|*.bmp|All files (*.*)|*.*"
        DlgOpenFile.InitialDirectory = My.Settings.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            rk_ImagePath.Text = DlgOpenFile.FileName
        End If


    End Sub

    ''' <summary>
    ''' Font picking for the record labels. LRK_FontSize is persisted as lRK_FontSize, separately
    ''' from the record rows' RK_FontSize.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click

        DlgOpenFont.AllowVerticalFonts = False
        DlgOpenFont.AllowSimulations = False
        DlgOpenFont.AllowVectorFonts = False
        DlgOpenFont.AllowScriptChange = False
        DlgOpenFont.FontMustExist = True
        DlgOpenFont.ShowColor = False
        DlgOpenFont.ShowEffects = False

        If DlgOpenFont.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            LRK_Fontname.Text = DlgOpenFont.Font.Name
            LRK_FontSize.Value = DlgOpenFont.Font.Size
        End If
    End Sub

    ''' <summary>
    ''' Same RRGGBB conversion as DialogColor_Click, for the record labels' text color.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        If DlgOpenColor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            LRK_Txt_Color.Text = DlgOpenColor.Color.R.ToString("X2") & _
                                  DlgOpenColor.Color.G.ToString("X2") & _
                                  DlgOpenColor.Color.B.ToString("X2")
        End If
    End Sub

    ''' <summary>
    ''' Same image picking as Button1_Click, for the record labels' background image.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        DlgOpenFile.DefaultExt = ".gif"
        DlgOpenFile.Filter = "Gif (*.gif)|*.gif|Immagini (*.jpg)|*.jpg|Bitmap (*.bmp)|*.bmp|All files (*.*)|*.*"
        DlgOpenFile.InitialDirectory = My.Settings.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            LRK_ImagePath.Text = DlgOpenFile.FileName
        End If

    End Sub
End Class

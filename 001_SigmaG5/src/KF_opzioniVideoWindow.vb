''' <summary>
''' Lets the user edit video output settings kept in My.Settings. Load copies each stored value into
''' its control, Salva writes the controls back and saves, and Annulla closes without writing.
''' Choosing Decklink mode 0, 1 or 2 fills the frame rate, width, height and internal frame rate
''' with fixed presets and hides the frame rate, width and height fields; any other index shows them
''' for manual entry. Because Load sets DecklinkMode.SelectedIndex after the size and frame rate
''' boxes, a change of index there fires the preset handler and replaces those stored values, while
''' txt_INTFPS is assigned afterwards and keeps its stored value.
''' </summary>
Public Class KF_opzioniVideoWindow

    Private Sub KF_opzioniVideoWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txt_X.Text = My.Settings.TV_Preview_X
            Txt_Y.Text = My.Settings.TV_Preview_Y
            Txt_W.Text = My.Settings.TV_Width
            Txt_H.Text = My.Settings.TV_Height
            Txt_Alpha.Text = My.Settings.TV_AlphaValue
            Txt_FPS.Text = My.Settings.TV_FPS
            Txt_L2.Text = My.Settings.TV_L2TrasparencyValue
            Txt_L3.Text = My.Settings.TV_L3TrasparencyValue
            TV_FrameOut_Trasparency.Text = My.Settings.TV_FrameOut_Trasparency
            ck_IsEmulated.Checked = My.Settings.TV_IsEmulated
            ck_IsAVIDeckLinkEnabled.Checked = My.Settings.IsAviDecklinkEnabled
            Txt_LCron.Text = My.Settings.TV_CronTrasparencyValue
            ' Both radio buttons come from one flag, so exactly one of them starts checked.
            O_External_K.Checked = IIf(My.Settings.TV_IsInternalKeying = True, False, True)
            O_Internal_K.Checked = IIf(My.Settings.TV_IsInternalKeying = True, True, False)
            IsDeckLinkEnabled.Checked = My.Settings.IsDeckLink
            IsDirectShowPreviewEnabled.Checked = My.Settings.TV_Preview_Enabled
            DecklinkMode.SelectedIndex = My.Settings.TV_DecklinkVideoMode
            txt_INTFPS.Text = My.Settings.TV_intFPS
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Runs even when an assignment in the Try above failed.
        txt_X.Text = My.Settings.TV_Preview_X
    End Sub
    Private Sub Btn_Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Salva.Click
        ' If any assignment throws, the later ones and Save() are skipped, the stored values are
        ' reloaded and the form stays open.
        Try
            'SALVO LE IMPOSTAZIONI 
            My.Settings.TV_Preview_X = txt_X.Text
            My.Settings.TV_Preview_Y = Txt_Y.Text
            My.Settings.TV_Width = Txt_W.Text
            My.Settings.TV_Height = Txt_H.Text
            My.Settings.TV_AlphaValue = Txt_Alpha.Text
            My.Settings.TV_FPS = Txt_FPS.Text
            My.Settings.TV_L2TrasparencyValue = Txt_L2.Text
            My.Settings.TV_L3TrasparencyValue = Txt_L3.Text
            My.Settings.TV_CronTrasparencyValue = Txt_LCron.Text
            ' Only the internal button is read; external keying is stored as internal = False.
            My.Settings.TV_IsInternalKeying = O_Internal_K.Checked
            My.Settings.TV_IsEmulated = ck_IsEmulated.Checked
            My.Settings.IsAviDecklinkEnabled = ck_IsAVIDeckLinkEnabled.Checked()
            My.Settings.TV_FrameOut_Trasparency = TV_FrameOut_Trasparency.Text
            My.Settings.IsDeckLink = IsDeckLinkEnabled.Checked()
            My.Settings.TV_Preview_Enabled = IsDirectShowPreviewEnabled.Checked()
            My.Settings.TV_DecklinkVideoMode = DecklinkMode.SelectedIndex
            My.Settings.TV_intFPS = txt_INTFPS.Text
            My.Settings.Save()
        Catch ex As Exception
            MsgBox(ex.Message)
            My.Settings.Reload()
            Exit Sub
        End Try
        Me.Close()

    End Sub

    Private Sub Btn_Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Annulla.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows or hides the width, height and frame rate fields together. The three text boxes are
    ''' also enabled or disabled, but lbl_FPS, lbl_w and lbl_h only change visibility.
    ''' </summary>
    Private Sub settxtfld(ByVal isenabled As Boolean)
        lbl_FPS.Visible = isenabled
        lbl_w.Visible = isenabled
        lbl_h.Visible = isenabled
        Txt_W.Visible = isenabled
        Txt_W.Enabled = isenabled
        Txt_H.Visible = isenabled
        Txt_H.Enabled = isenabled
        Txt_FPS.Visible = isenabled
        Txt_FPS.Enabled = isenabled
    End Sub

    Private Sub DecklinkMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DecklinkMode.SelectedIndexChanged
        ' Hide first, so only Case Else makes the fields visible again. For example, index 1 gives
        ' 960 x 576 at 25 fps with internal rate 10.
        settxtfld(False)
        Select Case DecklinkMode.SelectedIndex
            Case 0
                Txt_FPS.Text = 25
                Txt_W.Text = 720
                Txt_H.Text = 576
                txt_INTFPS.Text = 10
            Case 1
                Txt_FPS.Text = 25
                Txt_W.Text = 960
                Txt_H.Text = 576
                txt_INTFPS.Text = 10
            Case 2
                Txt_FPS.Text = 25
                Txt_W.Text = 1920
                Txt_H.Text = 1080
                txt_INTFPS.Text = 10
            ' Covers -1 (nothing selected) and every index above 2; the boxes keep their current
            ' text.
            Case Else
                settxtfld(True)

        End Select
    End Sub
End Class

''' <summary>
''' Edits the video output settings. Load copies My.Settings values into the text boxes, check
''' boxes, option buttons and the DeckLink mode list. Save converts them back, writes them to
''' My.Settings and persists them. Cancel closes without writing. Choosing a DeckLink mode either
''' fills in fixed width, height and FPS presets and hides those boxes, or shows them for custom
''' values.
''' </summary>
Public Class KF_opzioniVideoWindow

    Private Sub KF_opzioniVideoWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
            ' Both option buttons come from the single internal-keying flag, so exactly one is
            ' checked; saving reads only O_Internal_K.
            O_External_K.Checked = IIf(My.Settings.TV_IsInternalKeying, False, True)
            O_Internal_K.Checked = IIf(My.Settings.TV_IsInternalKeying, True, False)
            IsDeckLinkEnabled.Checked = My.Settings.IsDeckLink
            IsDirectShowPreviewEnabled.Checked = My.Settings.TV_Preview_Enabled
            ' Setting SelectedIndex raises DecklinkMode_SelectedIndexChanged. For modes 0 to 2
            ' this replaces the W, H and FPS values loaded above with that mode's preset. An index
            ' outside the list throws, so the remaining assignments are skipped.
            DecklinkMode.SelectedIndex = My.Settings.TV_DecklinkVideoMode
            ' This runs after the mode handler, so the saved internal FPS wins over the preset
            ' value of 10.
            txt_INTFPS.Text = My.Settings.TV_intFPS

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs even after an exception, so X is set whether or not loading finished.
        txt_X.Text = My.Settings.TV_Preview_X
    End Sub

    Private Sub Btn_Salva_Click(sender As Object, e As EventArgs) Handles Btn_Salva.Click

        Try

            ' A non-numeric or empty box makes CInt throw at that field. Fields before it are
            ' reloaded from the saved values, and the form stays open.
            My.Settings.TV_Preview_X = CInt(txt_X.Text)
            My.Settings.TV_Preview_Y = CInt(Txt_Y.Text)
            My.Settings.TV_Width = CInt(Txt_W.Text)
            My.Settings.TV_Height = CInt(Txt_H.Text)
            My.Settings.TV_AlphaValue = CInt(Txt_Alpha.Text)
            My.Settings.TV_FPS = CInt(Txt_FPS.Text)
            My.Settings.TV_L2TrasparencyValue = CInt(Txt_L2.Text)
            My.Settings.TV_L3TrasparencyValue = CInt(Txt_L3.Text)
            My.Settings.TV_CronTrasparencyValue = CInt(Txt_LCron.Text)
            My.Settings.TV_IsInternalKeying = O_Internal_K.Checked
            My.Settings.TV_IsEmulated = ck_IsEmulated.Checked
            My.Settings.IsAviDecklinkEnabled = ck_IsAVIDeckLinkEnabled.Checked
            My.Settings.TV_FrameOut_Trasparency = CInt(TV_FrameOut_Trasparency.Text)
            My.Settings.IsDeckLink = IsDeckLinkEnabled.Checked
            My.Settings.TV_Preview_Enabled = IsDirectShowPreviewEnabled.Checked
            My.Settings.TV_DecklinkVideoMode = DecklinkMode.SelectedIndex
            My.Settings.TV_intFPS = CInt(txt_INTFPS.Text)
            ' Without Save, the new values last only for the current session.
            My.Settings.Save()

        Catch ex As Exception
            MsgBox(ex.Message)
            My.Settings.Reload()
            Exit Sub
        End Try
        Me.Close()

    End Sub

    Private Sub Btn_Annulla_Click(sender As Object, e As EventArgs) Handles Btn_Annulla.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows or hides and enables or disables the width, height and FPS boxes and their labels
    ''' together. txt_INTFPS is not affected and stays editable.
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


    Private Sub DecklinkMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DecklinkMode.SelectedIndexChanged

        ' Fields are hidden first, so every preset mode locks them and only the custom branch
        ' shows them again.
        settxtfld(False)

        ' For example, index 1 gives 960x576 at 25 FPS with internal FPS 10. Any index above 2, or
        ' -1, keeps the current text and shows the fields.
        Select Case DecklinkMode.SelectedIndex
            Case 0 'SD 4/3
                Txt_FPS.Text = 25
                Txt_W.Text = 720
                Txt_H.Text = 576
                txt_INTFPS.Text = 10
            Case 1 'SD 16/9
                Txt_FPS.Text = 25
                Txt_W.Text = 960
                Txt_H.Text = 576
                txt_INTFPS.Text = 10
            Case 2 'HD
                Txt_FPS.Text = 25
                Txt_W.Text = 1920
                Txt_H.Text = 1080
                txt_INTFPS.Text = 10
            Case Else 'Custom
                settxtfld(True)

        End Select

    End Sub
End Class

''' <summary>
''' Edits the video output settings held in MainForm.Prm_TV through a dialog. Loading copies each
''' setting into its control. Choosing a Decklink mode fills width, height and frame rates from
''' presets and hides those fields, except for modes past the presets. Saving writes the controls
''' back, serializes the settings to Prm_TV.xml and closes the window. If saving fails, it shows the
''' message, reloads the settings through MainForm.Load_PRM_TV and keeps the window open; Cancel
''' closes without writing.
''' </summary>
Public Class KF_opzioniVideoWindow

    Private Sub KF_opzioniVideoWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            txt_X.Text = MainForm.Prm_TV.TV_Preview_X
            Txt_Y.Text = MainForm.Prm_TV.TV_Preview_Y
            Txt_W.Text = MainForm.Prm_TV.TV_Width
            Txt_H.Text = MainForm.Prm_TV.TV_Height
            Txt_Alpha.Text = MainForm.Prm_TV.TV_AlphaValue
            Txt_FPS.Text = MainForm.Prm_TV.TV_FPS
            Txt_L2.Text = MainForm.Prm_TV.TV_L2TrasparencyValue
            Txt_L3.Text = MainForm.Prm_TV.TV_L3TrasparencyValue
            TV_FrameOut_Trasparency.Text = MainForm.Prm_TV.TV_FrameOut_Trasparency

            ck_IsEmulated.Checked = MainForm.Prm_TV.TV_IsEmulated
            ck_IsAVIDeckLinkEnabled.Checked = MainForm.Prm_TV.IsAviDecklinkEnabled
            Txt_LCron.Text = MainForm.Prm_TV.TV_CronTrasparencyValue

            ' The two radio buttons are set as opposites from one flag, and only the internal one
            ' is read back on save.
            O_External_K.Checked = IIf(MainForm.Prm_TV.TV_IsInternalKeying, False, True)
            O_Internal_K.Checked = IIf(MainForm.Prm_TV.TV_IsInternalKeying = True, True, False)

            IsDeckLinkEnabled.Checked = MainForm.Prm_TV.IsDeckLink
            IsDirectShowPreviewEnabled.Checked = MainForm.Prm_TV.TV_Preview_Enabled

            ' Changing the index here raises DecklinkMode_SelectedIndexChanged, which for modes 0
            ' to 2 replaces the width, height and FPS just loaded with the preset values.
            DecklinkMode.SelectedIndex = MainForm.Prm_TV.TV_DecklinkVideoMode

            ' This runs after the mode is set, so the stored internal FPS replaces the preset 10
            ' the mode handler writes.
            txt_INTFPS.Text = MainForm.Prm_TV.TV_intFPS

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        txt_X.Text = MainForm.Prm_TV.TV_Preview_X

    End Sub

    Private Sub Btn_Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Salva.Click
        Try

            ' Each text is converted implicitly to the property's type, and a value that cannot
            ' convert throws into the Catch below.
            MainForm.Prm_TV.TV_Preview_X = txt_X.Text
            MainForm.Prm_TV.TV_Preview_Y = Txt_Y.Text
            MainForm.Prm_TV.TV_Width = Txt_W.Text
            MainForm.Prm_TV.TV_Height = Txt_H.Text
            MainForm.Prm_TV.TV_AlphaValue = Txt_Alpha.Text
            MainForm.Prm_TV.TV_FPS = Txt_FPS.Text

            MainForm.Prm_TV.TV_L2TrasparencyValue = Txt_L2.Text
            MainForm.Prm_TV.TV_L3TrasparencyValue = Txt_L3.Text
            MainForm.Prm_TV.TV_CronTrasparencyValue = Txt_LCron.Text

            MainForm.Prm_TV.TV_IsInternalKeying = O_Internal_K.Checked
            MainForm.Prm_TV.TV_IsEmulated = ck_IsEmulated.Checked
            MainForm.Prm_TV.IsAviDecklinkEnabled = ck_IsAVIDeckLinkEnabled.Checked

            ' Non-numeric text throws here: the options are read back from the file, and the window
            ' stays open.
            MainForm.Prm_TV.TV_FrameOut_Trasparency = CInt(TV_FrameOut_Trasparency.Text)

            MainForm.Prm_TV.IsDeckLink = IsDeckLinkEnabled.Checked
            MainForm.Prm_TV.TV_Preview_Enabled = IsDirectShowPreviewEnabled.Checked
            MainForm.Prm_TV.TV_DecklinkVideoMode = DecklinkMode.SelectedIndex
            MainForm.Prm_TV.TV_intFPS = txt_INTFPS.Text

            ' The file is written only when every assignment above has succeeded; otherwise the
            ' Catch reloads the settings.
            Call g_Serializer.Serialize("Prm_TV.xml", MainForm.Prm_TV)

        Catch ex As Exception
            MsgBox(ex.Message)
            MainForm.Load_PRM_TV()
            Exit Sub
        End Try

        Me.Close()

    End Sub

    Private Sub Btn_Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Annulla.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows or hides the width, height and FPS fields together, and disables their text boxes
    ''' while hidden.
    ''' </summary>
    Private Sub settxtfld(isenabled As Boolean)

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

        ' The fields are hidden first, and only the Case Else branch shows them again for manual
        ' entry.
        Call settxtfld(False)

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


            ' Example: index 2 gives 1920 by 1080 at 25 fps with internal FPS 10, and the fields
            ' stay hidden.
            Case 2
                Txt_FPS.Text = 25
                Txt_W.Text = 1920
                Txt_H.Text = 1080
                txt_INTFPS.Text = 10


            Case Else
                Call settxtfld(True)

        End Select

    End Sub
End Class

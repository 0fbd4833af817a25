' Handles the main window's commands: a toggle that starts or stops video capture, toggles that
' put one HTML page on screen (presentation, society ranking, medal table, race programme), paging
' and clear buttons, and File menu items that open option dialogs. Each display toggle first
' reports itself to _ControlCheckedController under a group name and renders only when checked.
' The Device item stores the chosen source in My.Settings, and the capture toggle reads it from
' there. The transparency item reapplies the saved layer values to VideoWin after its dialog
' closes.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.ToolTip
Imports System.Data.SqlClient
Imports DirectShowLib
Imports System.Drawing.Bitmap
Imports DeckLinkAPI


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The capture source comes from the setting saved by DeviceToolStripMenuItem_Click, so a
    ''' device picked later takes effect only on the next check. The properties button is enabled
    ''' only while capture is on, and is disabled before StopCapture runs.
    ''' </summary>
    Private Sub CK_Enable_Capture_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CK_Enable_Capture.CheckedChanged
        If CK_Enable_Capture.Checked = True Then
            VideoWin.startCapture(My.Settings.CurrentVideoCapturesource)
            B_capture_properties.Enabled = True
        Else
            B_capture_properties.Enabled = False
            VideoWin.StopCapture()
        End If
    End Sub

    Private Sub b_MANIFESTAZIONE_Presentazione_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_MANIFESTAZIONE_Presentazione.CheckedChanged
        ' Called on every change, both checking and unchecking, before any rendering. Unchecking
        ' only updates the controller and leaves the page on screen.
        _ControlCheckedController.SetControlChecked(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then
            DisplayHtmlDataMan.Manifestazione_Presentazione("Manifestazione_Presentazione.htm")
        End If
    End Sub


    Private Sub b_MANIFESTAZIONE_Risultato_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_MANIFESTAZIONE_Risultato.CheckedChanged
        _ControlCheckedController.SetControlChecked(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then
            ' SelectedItem is converted implicitly from Object, which needs Option Strict Off, and
            ' an item of another type would throw InvalidCastException. With no selection the
            ' value is Nothing, so nothing is rendered although the box stays checked.
            Dim TipoClassifica As SocRegole = cmbTipoClassifica.SelectedItem
            If TipoClassifica IsNot Nothing Then
                DisplayHtmlDataMan.Manifestazione_ClassificaSoc(TipoClassifica, "ClassificaSoc.htm")
            End If
        End If
    End Sub


    Private Sub b_MANIFESTAZIONE_Medagliere_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_MANIFESTAZIONE_Medagliere.CheckedChanged
        _ControlCheckedController.SetControlChecked(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then
            DisplayHtmlDataMan.Manifestazione_Medagliere("Medagliere.htm")
        End If
    End Sub

    ''' <summary>
    ''' Clears only layers 2 and 3 and the video player. Layers 0 and 1 are left as they are.
    ''' LastSocSquadra is reset to an empty string.
    ''' </summary>
    Private Sub intClearVideo()
        LastSocSquadra = ""
        VideoWin.Layer2.hideBrowser()
        VideoWin.Layer3.hideBrowser()
        Video_Ctl.Video_Stop()
    End Sub

    Private Sub ClearVideo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearVideo.Click
        intClearVideo()
    End Sub


    ''' <summary>
    ''' Paging is delegated to DisplayHtmlDataMan. No bounds or state are checked here.
    ''' </summary>
    Private Sub PageNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageNext.Click
        DisplayHtmlDataMan.PageNext()
    End Sub

    Private Sub PagePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PagePrev.Click
        DisplayHtmlDataMan.PagePrev()
    End Sub

    ''' <summary>
    ''' The three Cron handlers have no Handles clause. Each one only reports its sender to the
    ''' controller under its own group name.
    ''' </summary>
    Private Sub Cron_Enable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        _ControlCheckedController.SetControlChecked(sender, "CronStart")
    End Sub

    Private Sub Cron_Pausa_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        _ControlCheckedController.SetControlChecked(sender, "Cron_Pausa")
    End Sub

    Private Sub Cron_Giro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        _ControlCheckedController.SetControlChecked(sender, "Cron_EnableGiro")
    End Sub

    Private Sub CK_ProgrammaGare_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CK_ProgrammaGare.CheckedChanged
        _ControlCheckedController.SetControlChecked(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then
            DisplayHtmlDataMan.Presentazione_Programma("ProgrammaGare.htm")
        End If
    End Sub

#Region " Menu File"


    Private Sub TastiProgrammabiliToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TastiProgrammabiliToolStripMenuItem.Click
        ' Shown modeless with this form as owner, using the My.Forms default instance, so each
        ' click reuses the same form object.
        My.Forms.OpzioniTastiTestoLibero.Show(Me)
    End Sub

    Private Sub EXitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EXitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub PercorsoTemplatesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PercorsoTemplatesToolStripMenuItem.Click
        ' Modal with no owner, and again the default instance rather than a new one.
        My.Forms.OpzionitemplateDir.ShowDialog()
    End Sub


    Private Sub VisualizzazioneRecordToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VisualizzazioneRecordToolStripMenuItem.Click
        ' A fresh dialog is created on each click, unlike the My.Forms default instances used by
        ' other items.
        Dim Opzioni As New OpzioniRecord()
        Opzioni.ShowDialog(Me)
    End Sub

    Private Sub KeyFillControlsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyFillControlsToolStripMenuItem.Click
        Dim Opzioni As New kf_VideoControls()
        Opzioni.ShowDialog(Me)
    End Sub

    Private Sub KeyFillOptionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyFillOptionToolStripMenuItem.Click
        Dim Opzioni As New KF_opzioniVideoWindow()
        Opzioni.ShowDialog(Me)
    End Sub

    Private Sub PosizioneEGrandezzaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PosizioneEGrandezzaToolStripMenuItem.Click
        Dim Opzioni As New opzioniVideoWindow()
        Opzioni.ShowDialog(Me)


    End Sub

    Private Sub DeviceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeviceToolStripMenuItem.Click
        Dim ret As String = ""
        ' If ret is empty, Not (ret <> "") is True and the saved source stays unchanged. A Nothing
        ' result takes the same path, because VB compares Nothing equal to "".
        ret = CaptureObj.selectCaptureDevice()
        If (Not (ret <> "")) Then
            Return
        End If

        ' Saved at once so the choice outlasts a restart. A capture already running is not
        ' restarted here.
        My.Settings.CurrentVideoCapturesource = ret
        My.Settings.Save()
    End Sub

    Private Sub TrasparenzaEColoreChiaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrasparenzaEColoreChiaveToolStripMenuItem.Click
        Dim Opzioni As New opzioniTrasparenzaeCromaKey
        ' ShowDialog blocks, so the lines below run only after the dialog closes. They reapply all
        ' four layer values and the key colour from My.Settings whether or not anything was
        ' changed.
        Opzioni.ShowDialog()

        VideoWin.setTrasparency(My.Settings.Layer0_TrasparencyValue, VideoWindow.LayersEnum.Layer0)
        VideoWin.setTrasparency(My.Settings.Layer1_TrasparencyValue, VideoWindow.LayersEnum.Layer1)
        VideoWin.setTrasparency(My.Settings.Layer2_TrasparencyValue, VideoWindow.LayersEnum.Layer2)
        VideoWin.setTrasparency(My.Settings.Layer3_TrasparencyValue, VideoWindow.LayersEnum.Layer3)
        VideoWin.TrasparencyColor = My.Settings.TrasparencyKey

    End Sub

    Private Sub FinestraDiControlloToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FinestraDiControlloToolStripMenuItem.Click
        ' Modal, using the default instance of VideoControls.
        My.Forms.VideoControls.ShowDialog()
    End Sub

    Private Sub SigmaDatabaseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SigmaDatabaseToolStripMenuItem.Click
        Dim Opzioni As New opzioniDataBasePath()
        Opzioni.ShowDialog(Me)
    End Sub

    Private Sub CronometraggioToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CronometraggioToolStripMenuItem.Click
        Dim Opzioni As New opzioniCronometraggio()
        Opzioni.ShowDialog(Me)
    End Sub

    Private Sub PhotoFinishToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PhotoFinishToolStripMenuItem.Click
        Dim Opzioni As New OpzioniPhotoFinish()
        Opzioni.ShowDialog(Me)
    End Sub

    Private Sub NumeroPremiatiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumeroPremiatiToolStripMenuItem.Click
        Dim Opzioni As New OpzioniGenerali()
        Opzioni.ShowDialog(Me)
    End Sub

    Private Sub LinguaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinguaToolStripMenuItem.Click
        Dim Opzioni As New opzioniLingua()
        Opzioni.ShowDialog(Me)
    End Sub

#End Region
    ''' <summary>
    ''' Reachable only while the button is enabled, that is, while CK_Enable_Capture is checked.
    ''' </summary>
    Private Sub B_capture_properties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_capture_properties.Click
        VideoWin.Layer0.setCaptureProperties()
    End Sub
End Class

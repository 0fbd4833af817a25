' Base tab for timed events that drives the main form's chronometer and photo-finish display. Each
' checkbox handler first reports itself through ControlCheckedDelegate under a group name ("Crono"
' or "Centrale") so that other controls in that group can be unchecked. It then acts on its own
' Checked state. Disposing the tab stops the chronometer.
Imports Sigma_G4.Interfaces

Partial Public Class TG_BaseCron
    Inherits TabGaraBase
    Protected Sub New()    'prevent not parameterized new
        MyBase.New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal HtmlDisplayManagerDelegate As Interfaces.DisplayHtml, ByVal pTipoGara As String, ByVal pControlcheckedDelegate As Interfaces.ControlChecked, ByVal isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, HtmlDisplayManagerDelegate, pTipoGara, pControlcheckedDelegate, isinmultipla)
        InitializeComponent()
    End Sub
    Private Sub Start_Cronometro_CheckedChanged(sender As Object, e As EventArgs) Handles Start_Cronometro.CheckedChanged
        ControlCheckedDelegate(CType(sender, CheckBox), "Crono")   'send pulse to active another control removing checked status if present
        If Start_Cronometro.Checked Then
            MainForm.Cron_Start(gara)
            ' The label and record overlay are updated only if Cron_Start left a chronometer on
            ' the main form.
            If MainForm.cron IsNot Nothing Then
                If MainForm.Prm_Record.IsRecordEnabled Then MainForm.VideoWin.Layer3.SetRecords(gara)
                MainForm.lb_CronGara.Text = gara.IntBreve
            End If
        Else
            MainForm.Cron_Stop()
        End If
    End Sub

    Private Sub ck_PhotoFinish_CheckedChanged(sender As Object, e As EventArgs) Handles ck_PhotoFinish.CheckedChanged
        Dim SelEvento As IndiceEvento = Lst_Turni.SelectedItem
        Dim root As String = My.Settings.PhotoFinishPath
        Dim eventoCode As IndiceEvento = Lst_Turni.SelectedItem
        ' The image name comes from the selected round's numeric IDs: GaraID "7", FaseID "2" and
        ' EventoID "5" give "007-2-05.jpg". Val turns non-numeric text into 0.
        Dim EventoFileName As String = Val(SelEvento.GaraID).ToString("000") & "-" & Val(SelEvento.FaseID).ToString("0").Trim &
                "-" & Val(SelEvento.EventoID).ToString("00") & ".jpg"
        ControlCheckedDelegate(CType(sender, CheckBox), "Centrale")   'send pulse to active another control removing checked status if present
        If ck_PhotoFinish.Checked Then
            If Not root.EndsWith("\") Then root &= "\"
            root = root & EventoFileName
            Try
                ' Opening and closing the file checks that it exists and can be read. Any failure
                ' is swallowed, and nothing is displayed.
                Dim f As IO.FileStream = IO.File.OpenRead(root)
                f.Close()
                MainForm.DisplayHtmlDataMan.DisplayPhotoFinish(root, "PhotoFinish.htm", eventoCode)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub TG_BaseCron_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        MainForm.Cron_Stop()
    End Sub
End Class

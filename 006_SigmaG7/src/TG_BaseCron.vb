' Partial class for a race control panel that starts and stops the shared race timer, shows a
' photo-finish image for the selected heat and switches several presentation toggles together. The
' constructors pass race data to the base class and build the designer controls. Each checkbox
' handler first calls ControlCheckedDelegate with a group name ("Crono", "Centrale", "all3") and
' then acts on MainForm. The timer is stopped again when the control is disposed.
Partial Public Class TG_BaseCron

    Protected Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(pManifestazione As commonObj.Manifestazione, pGaraID As String, pTipoGara As String, pControlcheckedDelegate As commonObj.Interfaces.ControlChecked, isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate, isinmultipla)
        InitializeComponent()
    End Sub

    Private Sub Start_Cronometro_CheckedChanged(sender As Object, e As System.EventArgs) Handles Start_Cronometro.CheckedChanged
        ' The delegate is notified before the timer is started or stopped. Only when the
        ' controller has a Cron object after Cron_Start are the records layer (if records are
        ' enabled) and the race label set.
        ControlCheckedDelegate.Invoke(sender, "Crono")

        If Start_Cronometro.Checked Then
            MainForm.Cron_Start(gara)
            If MainForm.sigma_Controller.Cron IsNot Nothing Then
                If MainForm.Prm_Record.IsRecordEnabled Then
                    MainForm.sigma_Controller.Set_Layer_Records(True, gara._RK, MainForm.Prm_Record)
                End If
                MainForm.lb_CronGara.Text = gara.IntBreve
            End If
        Else
            MainForm.Cron_Stop()
        End If
    End Sub

    Private Sub ck_PhotoFinish_CheckedChanged(sender As Object, e As System.EventArgs) Handles ck_PhotoFinish.CheckedChanged

        Dim id1 As commonObj.IndiceEvento = Lst_Turni.SelectedItem

        Dim fname As String = ""
        Dim tmp As Integer = 0
        ' A numeric GaraID is zero-padded. For example GaraID "7", FaseID "1" and EventoID "3"
        ' give "007-1-03.jpg". GaraID "A" gives "A-1-03.jpg".
        If Integer.TryParse(id1.GaraID, tmp) Then
            fname = tmp.ToString("000") & "-" & Val(id1.FaseID).ToString("0").Trim & "-" & Val(id1.EventoID).ToString("00") & ".jpg"
        Else
            fname = id1.GaraID & "-" & Val(id1.FaseID).ToString("0").Trim & "-" & Val(id1.EventoID).ToString("00") & ".jpg"
        End If
        Dim dir As String = MainForm.Prm_PhotoFinish.PhotoFinishPath
        Dim id As commonObj.IndiceEvento = CType(Lst_Turni.SelectedItem, commonObj.IndiceEvento)

        ControlCheckedDelegate.Invoke(sender, "Centrale")
        If ck_PhotoFinish.Checked Then
            If Not dir.EndsWith("\") Then
                dir = dir + "\"
            End If
            dir += fname
            Try
                ' Opening and closing the file checks that it is readable. Any failure unchecks
                ' the box and shows the error.
                IO.File.OpenRead(dir).Close()
                MainForm.DisplayDataMan.DisplayPhotoFinish(dir, "PhotoFinish", id)
            Catch ex As Exception
                ck_PhotoFinish.Checked = False
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)

            End Try

        End If
    End Sub

    Private Sub TG_BaseCron_Disposed(sender As Object, e As System.EventArgs) Handles MyBase.Disposed
        MainForm.Cron_Stop()
    End Sub

    Private Sub all3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles all3.CheckedChanged
        ControlCheckedDelegate.Invoke(sender, "all3")
        b_Gara_P.Checked = all3.Checked
        ' Unchecking all3 clears the other toggles but leaves Start_Cronometro checked, so the
        ' timer keeps running.
        If all3.Checked Then Start_Cronometro.Checked = True
        b_Turno_Box_Presentazione.Checked = all3.Checked
        MainForm.ShowhideCron.Checked = all3.Checked
    End Sub

End Class

' Form that adjusts four keying levels through track bars, writing each new value into the shared
' MainForm.kf object as the user scrolls. On load, the bars start from kf's current alpha level
' and from saved settings.
Imports System.Windows.Forms

Public Class kf_VideoControls
    ''' <summary>
    ''' One handler serves all four bars and picks the target by the control's Name string, so
    ''' renaming a bar stops its updates.
    ''' </summary>
    Private Sub TrackBar_Scroll(sender As Object, e As EventArgs) Handles TrackBar3.Scroll, TrackBar2.Scroll, TrackBar1.Scroll, TrackBar0.Scroll
        Dim bar As TrackBar

        bar = sender
        Select Case bar.Name
            Case "TrackBar0"
                MainForm.kf.L2Level = bar.Value
            Case "TrackBar1"
                MainForm.kf.L3Level = bar.Value
            Case "TrackBar2"
                MainForm.kf.LCLevel = bar.Value
            Case "TrackBar3"
                ' Alpha is applied only while keying runs; otherwise the value is dropped.
                If MainForm.kf.isStarted Then
                    MainForm.kf.SetAlphaLevel(bar.Value)
                Else
                    MsgBox("keying not started")
                End If
        End Select


    End Sub

    Private Sub kf_VideoControls_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A value outside a bar's range throws, leaving later bars unset. Setting Value in code
        ' raises no Scroll, so nothing is written back to kf.
        Try
            TrackBar3.Value = MainForm.kf.AlphaLevel
            TrackBar0.Value = My.Settings.TV_L2TrasparencyValue
            TrackBar1.Value = My.Settings.TV_L3TrasparencyValue
            TrackBar2.Value = My.Settings.TV_CronTrasparencyValue
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub O_Internal_K_CheckedChanged(sender As Object, e As EventArgs) Handles O_Internal_K.CheckedChanged

    End Sub

    Private Sub O_External_K_CheckedChanged(sender As Object, e As EventArgs) Handles O_External_K.CheckedChanged

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub
End Class

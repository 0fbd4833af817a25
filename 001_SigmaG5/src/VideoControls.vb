''' <summary>
''' Passes the TrackBar0 scroll value to the main video window as the transparency of layer 0.
''' </summary>
Public Class VideoControls

    Private Sub TrackBar_Scroll(sender As Object, e As EventArgs) Handles TrackBar0.Scroll
        Dim tb As TrackBar
        tb = sender
        Select Case tb.Name
            Case "TrackBar0"
                MainForm.VideoWin.setTrasparency(tb.Value, VideoWindow.LayersEnum.Layer0)
        End Select
    End Sub
End Class

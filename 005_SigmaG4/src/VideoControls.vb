''' <summary>
''' Forwards the four transparency track bars to the main form's video window: a Scroll event on any
''' bar passes that bar's current value to setTrasparency for its layer.
''' </summary>
Public Class VideoControls

    Private Sub TrackBar_Scroll(sender As Object, e As EventArgs) Handles TrackBar0.Scroll, _
                                                                          TrackBar1.Scroll, _
                                                                          TrackBar2.Scroll, _
                                                                          TrackBar3.Scroll
        Dim trck As TrackBar = sender
        ' The layer is picked by control Name, so renaming a bar breaks its mapping without error;
        ' an unmatched name does nothing.
        Select Case trck.Name
            Case "TrackBar0"
                MainForm.VideoWin.setTrasparency(trck.Value, VideoWindow.LayersEnum.Layer0)
            Case "TrackBar1"
                MainForm.VideoWin.setTrasparency(trck.Value, VideoWindow.LayersEnum.Layer1)
            Case "TrackBar2"
                MainForm.VideoWin.setTrasparency(trck.Value, VideoWindow.LayersEnum.Layer2)
            Case "TrackBar3"
                MainForm.VideoWin.setTrasparency(trck.Value, VideoWindow.LayersEnum.Layer3)
        End Select
    End Sub

End Class

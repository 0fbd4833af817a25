''' <summary>
''' Forwards scrolling of TrackBar0 to the video window, setting the transparency of layer 0 to the
''' bar's current value.
''' </summary>
Public Class VideoControls
    Private Sub TrackBar_Scroll(sender As Object, e As System.EventArgs) Handles TrackBar0.Scroll

        Dim tb As TrackBar = CType(sender, TrackBar)

        Select Case tb.Name
            Case "TrackBar0"
                MainForm.VideoWin.setTrasparency(CInt(tb.Value), VideoWindow.LayersEnum.Layer0)
        End Select

    End Sub

End Class

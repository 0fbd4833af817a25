''' <summary>
''' Checks that WebBrowser_Scalable.getBMP returns a bitmap the size of the 320x180 control, and
''' that the bitmap stays usable after a later capture.
''' </summary>
Public Class CaptureTests

    <Fact>
    Public Sub Capture_is_the_visible_control_area()
        Using browser As New WebBrowser_Scalable(320, 180)
            Dim bmp = browser.getBMP()
            Assert.Equal(New Drawing.Size(320, 180), bmp.Size)
            browser.getBMP()
            Assert.Equal(320, bmp.Width)   ' a later capture leaves this one usable
        End Using
    End Sub
End Class

' Renders a web page in a WebBrowser that is hidden until loaded, and turns the form's client area
' into bitmaps for a SetKfBitmap callback. A finished page load or a hide raises a pending-refresh
' counter. When the DeckLink setting is on, either event also pushes a snapshot at once through
' setFormBitmap, which first moves to the UI thread. GetCurrBmp lets another caller pull a
' snapshot under its own lock and consumes one pending refresh, so polling ISNeedToRefreshBMP
' shows whether the page changed since the last pull.
Imports System.Drawing.Imaging
Public Class FrmLayer2
    Private _r As Rectangle
    Private o_lock1 As New Object
    Private o_IsBusy As New Object
    Private _ISNeedToRefreshBMP As Long
    Private _bmp As Bitmap
    Private _CallBack As SetKfBitmap

    Public Property setCallBack As SetKfBitmap
        Get
            Return _CallBack
        End Get
        Set(value As SetKfBitmap)
            _CallBack = value
        End Set
    End Property

    Public Sub GetCurrBmp(ByRef bmp As Bitmap, bounds As Rectangle)
        SyncLock o_IsBusy
            Try
                Me.DrawToBitmap(bmp, bounds)
                ' The counter stops at zero: for example, two page loads followed by three pulls
                ' leave it at 0, not -1.
                If _ISNeedToRefreshBMP > 0 Then
                    _ISNeedToRefreshBMP -= 1
                End If
            Catch ex As Exception
                Throw

            End Try

        End SyncLock
    End Sub
    Public ReadOnly Property ISNeedToRefreshBMP As Long
        Get
            Return _ISNeedToRefreshBMP
        End Get
    End Property
    Private Sub fadein()
        Me.Opacity = 100
    End Sub
    Private Sub WB2_out_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WB2_Out.DocumentCompleted
        Dim s As String = "Completo"
        WB2_Out.Visible = True

        If Me.Opacity = 0 Then

            fadein()
        End If
        ' Counted even when DeckLink is off, so a caller that pulls snapshots still sees the
        ' change.
        _ISNeedToRefreshBMP += 1

        If My.Settings.IsDeckLink Then
            Me.setFormBitmap()

        End If
    End Sub
    Public Sub navigate(url As String)
        WB2_Out.Navigate(url)

    End Sub
    Public Sub hideBrowser()
        WB2_Out.Visible = False
        Opacity = 0
        If My.Settings.IsDeckLink Then
            setFormBitmap()
            _ISNeedToRefreshBMP += 1
        End If

    End Sub
    Public Delegate Sub CallDrawMe()
    Public Sub setFormBitmap()

        If Me.InvokeRequired Then
            Dim d As New CallDrawMe(AddressOf int_setFormBitmap)
            Me.Invoke(d)

        Else
            int_setFormBitmap()
        End If

    End Sub
    Public Sub int_setFormBitmap()
        SyncLock Me
            Dim bmp As Bitmap = Nothing
            Try
                ' The frame is the form's client area.
                _r = Me.ClientRectangle
                bmp = New Bitmap(_r.Width, _r.Height, PixelFormat.Format32bppPArgb)
                Me.DrawToBitmap(bmp, _r)

                Me.DrawToBitmap(bmp, _r)

                ' The bitmap is disposed as soon as the callback returns, so the receiver must use
                ' or copy it during the call.
                _CallBack.Invoke(bmp)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                If bmp IsNot Nothing Then
                    bmp.Dispose()
                End If
                bmp = Nothing

                GC.Collect()
            End Try

        End SyncLock
    End Sub
    Private Sub FrmLayer2_Resize(sender As Object, e As EventArgs)

    End Sub
End Class

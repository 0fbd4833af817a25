' Extends the windowless VMR9 helper with a timer that regularly asks a caller's callback to draw
' the current video frame. SetAutoRefreshBMPInterval starts or stops the timer. Each tick hands
' the receiver the inherited SnapImage routine, so the receiver can draw with its own Graphics and
' rectangle. Dispose stops the timer before the base releases the renderer.
Imports System.Drawing

Public Class BMPVMR9RenderLessHelper
    Inherits VMR9RenderLessHelper
    Private t As System.Threading.Timer = Nothing
    Private r As System.Drawing.Rectangle
    Private rcb As VMR9RequestDrawBitMapCallBack = Nothing
    Private drawcb As VMR9DrawBitMapCallBack = Nothing

    Public Sub New(ByVal pwidth As Integer, ByVal pheight As Integer, ByVal hdl As IntPtr)
        MyBase.New(0, 0, pwidth, pheight, hdl)
        r = New Rectangle(0, 0, pwidth, pheight)
    End Sub

    Public Sub SetAutoRefreshBMPInterval(ByVal Milliseconds As Integer, ByVal prcb As VMR9RequestDrawBitMapCallBack)
        If Milliseconds > 0 Then
            rcb = prcb
            drawcb = AddressOf SnapImage
            ' Due time 0 makes the timer fire at once, then again every Milliseconds.
            t = New System.Threading.Timer(New System.Threading.TimerCallback(AddressOf Timer_Tick), Nothing, 0, Milliseconds)
        Else
            ' A zero or negative interval stops refreshing; with no running timer only the
            ' callback is cleared.
            If t IsNot Nothing Then
                t.Dispose()
                t = Nothing
            End If
            rcb = Nothing
        End If
    End Sub

    Public Sub Timer_Tick(ByVal state As Object)
        ' Runs on a thread-pool thread, not on the UI thread.
        rcb.Invoke(drawcb)
    End Sub

#Region "IDisposable Support"

    Private disposedValue As Boolean = False ' To detect redundant calls

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The timer is stopped first so that no new tick reaches SnapImage after
                ' MyBase.Dispose releases the renderer.
                SetAutoRefreshBMPInterval(0, Nothing)
                r = Nothing
            End If
        End If
        Me.disposedValue = True
        MyBase.Dispose(disposing)
    End Sub

#End Region
End Class

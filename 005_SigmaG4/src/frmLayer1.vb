' Shows video frames from a VMR9 renderless helper and can pass each frame on through a
' SetKfBitmap callback. One bitmap and its Graphics are made at construction and reused. On each
' Timer1 tick the helper snaps into them and the form shows the bitmap as its background, while
' VMR9RequestDrawBitmapCB lets others draw onto the same surface. startVideo must run first to
' supply the helper and the graph's event queue, and the shared lock keeps start, stop and ticks
' from interleaving.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices.Marshal
Imports DirectShowLib
Public Class frmLayer1
    Public g As Graphics
    Private b As Bitmap
    Private r As Rectangle
    Private _vmr As BMPVMR9RenderLessHelper
    Private _CallBack As SetKfBitmap
    Private medevt As IMediaEvent
    Private lk As New Object
    Private IsStop As Boolean

    Public Property setCallBack As SetKfBitmap
        Get
            Return _CallBack
        End Get
        Set(value As SetKfBitmap)
            _CallBack = value
        End Set
    End Property

    Private Sub SetNewBitmap(ByVal r As Rectangle)
        b = New Bitmap(Me.ClientRectangle.Width, Me.ClientRectangle.Height)
        g = Graphics.FromImage(b)
    End Sub

    Public Sub New()
        InitializeComponent()
        ' The rectangle and bitmap keep this initial client size; nothing here recreates them on
        ' resize.
        r = Me.ClientRectangle
        Me.SetNewBitmap(r)

    End Sub


    Public Sub VMR9RequestDrawBitmapCB(drawCallBack As VMR9DrawBitMapCallBack)
        drawCallBack.Invoke(g, r)
    End Sub

    ''' <summary>
    ''' Starts copying the renderer's frames every ms milliseconds; the graph's event queue comes
    ''' from the renderer's filter graph.
    ''' </summary>
    Public Sub startVideo(ByVal ms As Integer, ByVal vmr As BMPVMR9RenderLessHelper)
        Dim fi As FilterInfo = Nothing
        SyncLock lk
            _vmr = vmr
            CType(vmr.vmr, IBaseFilter).QueryFilterInfo(fi)
            medevt = TryCast(fi.pGraph, IMediaEvent)
            Timer1.Interval = ms
            Timer1.Enabled = True
        End SyncLock
    End Sub

    Public Sub stopVideo()
        SyncLock lk
            Timer1.Enabled = False
            medevt = Nothing
        End SyncLock
    End Sub

    Private Sub int_Timer_Tick()
        Me.BackgroundImage = b
        Me.Refresh()
        If My.Settings.IsAviDecklinkEnabled Then
            ' The callback gets the shared bitmap itself, which the next tick overwrites.
            _CallBack.Invoke(b)
        End If

    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Static k As Integer = 0
        SyncLock lk

            Me._vmr.SnapImage(g, r)

            Me.int_Timer_Tick()
            ' k climbs from 0 to 6 before a poll, so events are checked on every seventh tick; at
            ' a 40 ms interval that is every 280 ms.
            If k > 5 Then
                k = 0
                Try
                    Dim ec As EventCode
                    Dim paramOne As IntPtr
                    Dim paramTwo As IntPtr


                    If Not (medevt Is Nothing) Then
                        ' A zero timeout returns at once, and a result of 0 means an event was
                        ' taken from the queue.
                        If medevt.GetEvent(ec, paramOne, paramTwo, 0) = 0 Then
                            If ec = EventCode.Complete OrElse ec = EventCode.UserAbort Then
                                Me.Timer1.Enabled = False
                                Me.medevt.FreeEventParams(ec, paramOne, paramTwo)
                                MainForm.Video_Ctl.Video_Stop()

                            End If

                        End If
                    End If


                Catch ex As Exception
                    System.Diagnostics.Trace.WriteLine(ex.ToString())
                End Try
            Else
                k += 1
            End If
        End SyncLock

    End Sub

    Private Sub frmLayer1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

End Class

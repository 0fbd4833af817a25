' Wraps a Video Mixing Renderer 9 in windowless mode so video is drawn into a supplied window
' handle instead of a renderer-owned window. The constructor configures the renderer and
' subscribes to display-settings changes; repaint draws the current frame onto a Graphics, and
' GetSnapImage, DrawSnapImage and SnapImage copy the frame into a Bitmap and paint it.
' BMPVMR9RenderLessHelper adds a timer that hands SnapImage to a caller-supplied request callback,
' and Dispose unsubscribes the handler and releases the renderer.
Imports Microsoft.Win32.SystemEvents
Imports System.Drawing.Bitmap
Imports System.Runtime.InteropServices

Imports DirectShowLib


Public Class VMR9RenderLessHelper
    Implements IDisposable
    Private Const SHIFTEDPIXELS As Integer = 10
    Private _vmr As IBaseFilter ' VideoMixingRenderer9
    Private _IsEventHandlersAdded As Boolean
    ''' <summary>
    ''' Kept in a field so RemoveHandler detaches the very delegate instance that AddHandler
    ''' attached.
    ''' </summary>
    Private ScreenChangesSub As EventHandler = AddressOf SystemEvents_DisplaySettingsChanged
    Public ReadOnly Property vmr As VideoMixingRenderer9
        Get
            Return CType(_vmr, VideoMixingRenderer9)
        End Get
    End Property
    Public ReadOnly Property vmrRenderless As IVMRWindowlessControl9
        Get
            Return WindowLessCTRL
        End Get
    End Property

    Private WindowLessCTRL As IVMRWindowlessControl9

    Private _hdl As IntPtr

    Sub New(pwidth As Integer, pheight As Integer, hdl As IntPtr)
        Me.New(0, 0, pwidth, pheight, hdl)

    End Sub

    Sub New(top As Integer, left As Integer, pwidth As Integer, pheight As Integer, hdl As IntPtr)
        _vmr = New VideoMixingRenderer9 'new for 9 version vmr
        ' Configuration runs in the constructor, before the caller adds the filter to a graph,
        ' because the rendering mode must be set before the renderer's pins connect.
        ConfigureVMR9InWindowlessMode(top, left, pwidth, pheight, hdl)
        _hdl = hdl
        AddHandlers()
        Debug.WriteLine("allocated vmr9renderless")
    End Sub

    Public Sub repaint(g As Graphics)
        If WindowLessCTRL IsNot Nothing Then
            ' The device context is taken from the Graphics, used by RepaintVideo and released
            ' again; the Graphics cannot be drawn on while the HDC is held.
            Dim hdc As System.IntPtr = g.GetHdc()
            WindowLessCTRL.RepaintVideo(_hdl, hdc)
            g.ReleaseHdc()
        End If
    End Sub


    Public Function GetSnapImage() As Drawing.Bitmap
        Dim bmp As Bitmap = Nothing
        If WindowLessCTRL IsNot Nothing Then
            Dim bmpPtr As IntPtr = IntPtr.Zero
            Try
                ' GetCurrentImage allocates a block that begins with a BitmapInfoHeader, read
                ' below for width, height and bit depth; Format32bppRgb is used whatever BitCount
                ' reports.
                Dim hr As Integer = WindowLessCTRL.GetCurrentImage(bmpPtr)
                DsError.ThrowExceptionForHR(hr)

                If bmpPtr <> IntPtr.Zero Then
                    Dim bi As New BitmapInfoHeader
                    Marshal.PtrToStructure(bmpPtr, bi)
                    ' Stride is bytes per row. For example, 32 bits at 720 pixels wide gives 4 *
                    ' 720 = 2880.
                    ' The outer Bitmap keeps its own copy of the pixels: the block is freed below.
                    bmp = New Bitmap(New Bitmap(bi.Width, bi.Height, CInt(CDbl((bi.BitCount / 8)) * bi.Width), Imaging.PixelFormat.Format32bppRgb, bmpPtr))
                    ' Device-independent bitmaps with a positive height store their rows
                    ' bottom-up, so the copy is flipped vertically to appear upright.
                    bmp.RotateFlip(RotateFlipType.RotateNoneFlipY)

                End If
            Catch ex As Exception
                ' On failure the user sees a message and Nothing is returned; the Finally block
                ' frees the block in every case.
                MessageBox.Show("Failed getting image: " & ex.Message)
            Finally
                Marshal.FreeCoTaskMem(bmpPtr)

            End Try
        End If
        Return bmp

    End Function

    Public Sub DrawSnapImage(bmp As Bitmap, g As Graphics, r As Rectangle)
        If bmp IsNot Nothing Then
            ' Trace for r 720 wide: source columns from 10 onward are drawn into r, then source
            ' columns 0 to 9 go into a 10-pixel strip at X 710, Y 1. r is a copy, so the caller's
            ' rectangle is unchanged.
            g.DrawImage(bmp, r, SHIFTEDPIXELS, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
            r.X = r.Width - SHIFTEDPIXELS
            r.Width = SHIFTEDPIXELS
            r.Y = 1
            g.DrawImage(bmp, r, 0, 0, SHIFTEDPIXELS, bmp.Height, GraphicsUnit.Pixel)
        End If
    End Sub
    Public Sub SnapImage(g As Graphics, r As Rectangle)
        If WindowLessCTRL IsNot Nothing Then
            Dim bmp = GetSnapImage()
            DrawSnapImage(bmp, g, r)
        End If


    End Sub
    Private Sub ConfigureVMR9InWindowlessMode(pTop As Integer, pLeft As Integer, pwidth As Integer, pheight As Integer, hdl As IntPtr)
        Dim hr As Integer = 0

        Dim filterConfig As IVMRFilterConfig9 = DirectCast(_vmr, IVMRFilterConfig9)
        hr = filterConfig.SetNumberOfStreams(1)
        DsError.ThrowExceptionForHR(hr)
        hr = filterConfig.SetRenderingMode(VMR9Mode.Windowless)
        DsError.ThrowExceptionForHR(hr)

        WindowLessCTRL = CType(_vmr, IVMRWindowlessControl9)
        hr = WindowLessCTRL.SetAspectRatioMode(VMR9AspectRatioMode.LetterBox)
        DsError.ThrowExceptionForHR(hr)

        hr = WindowLessCTRL.SetVideoClippingWindow(hdl)
        DsError.ThrowExceptionForHR(hr)

        hr = VMR9Resize(pTop, pLeft, pwidth, pheight)

    End Sub
    Function VMR9Resize(pTop As Integer, pLeft As Integer, pWidth As Integer, pheight As Integer) As Integer
        With WindowLessCTRL
            Dim rect As New Rectangle(pTop, pLeft, pWidth, pheight)
            ' Nothing as the source rectangle keeps the whole source frame; only the destination
            ' inside the clipping window is set.
            .SetVideoPosition(Nothing, rect)
        End With

    End Function

    Private Sub AddHandlers()
        AddHandler DisplaySettingsChanged, ScreenChangesSub
        _IsEventHandlersAdded = True

    End Sub

    Private Sub RemoveHandlers()
        ' The flag makes removal happen at most once; SystemEvents is static and would otherwise
        ' keep the helper reachable.
        If _IsEventHandlersAdded Then
            _IsEventHandlersAdded = False
            RemoveHandler DisplaySettingsChanged, ScreenChangesSub

        End If

    End Sub
    Private Sub SystemEvents_DisplaySettingsChanged()
        WindowLessCTRL.DisplayModeChanged()

    End Sub
    ' IDisposable
    Private disposedValue As Boolean = False
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            Debug.WriteLine("in dispose vmr9renderless")
            If disposing Then
                ' remove Event handlers            
                RemoveHandlers()
            End If

            ' Free shared unmanaged resources
            WindowLessCTRL = Nothing
            Debug.WriteLine("before releasecomobj disposed _Vmr vmr9renderless")
            ' WindowLessCTRL is cleared first, so repaint, GetSnapImage and SnapImage do nothing
            ' after disposal; the COM release runs whether or not disposing is True.
            Graph_Base.ReleaseCOMObj(_vmr)
            Debug.WriteLine("disposed _Vmr vmr9renderless")
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Visual Basic code for correct disposable Model implementation
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not modify this code. Insert cleanup code in Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class

Partial Public Class BMPVMR9RenderLessHelper
    Inherits VMR9RenderLessHelper
    Dim t As Threading.Timer
    Dim r As Rectangle
    Dim g As Graphics
    Dim rcb As VMR9RequestDrawBitMapCallBack
    Dim drawcb As VMR9DrawBitMapCallBack
    Sub New(pwidth As Integer, pheight As Integer, hdl As IntPtr)
        MyBase.New(pwidth, pheight, hdl)
        r = New Rectangle(0, 0, pwidth, pheight)
    End Sub
    Public Sub SetAutoRefreshBMPInterval(Milliseconds As Integer, prcb As VMR9RequestDrawBitMapCallBack)
        If Milliseconds > 0 Then
            rcb = prcb
            ' Due time 0 and period -1 make the timer fire once, immediately, on a thread-pool
            ' thread; Milliseconds only chooses between starting and stopping.
            t = New Threading.Timer(AddressOf Timer_Tick, Nothing, 0, -1)
            drawcb = AddressOf SnapImage
        Else
            If t IsNot Nothing Then
                t.Dispose()
                t = Nothing
            End If
            rcb = Nothing
        End If

    End Sub
    Sub Timer_Tick(state As Object)
        ' The request callback receives SnapImage as its draw callback, so the receiver decides
        ' which Graphics and rectangle to paint into.
        rcb(drawcb)
    End Sub
    ' IDisposable
    Private disposedValue As Boolean = False
    Protected Overrides Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                'Free other state (managed objects).
                SetAutoRefreshBMPInterval(0, Nothing)
                r = Nothing
                g = Nothing

            End If
        End If
        Me.disposedValue = True
        ' Base disposal runs after the timer is stopped and releases the event handler and the
        ' renderer; each class keeps its own disposedValue flag.
        MyBase.Dispose(disposing)

    End Sub

End Class

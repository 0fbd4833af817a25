' Builds 32-bit video frames by compositing layer bitmaps, and supplies them with their format and
' timestamps to a sample pipeline through the ImageHandler overrides. Three layer forms push
' bitmaps through the callbacks wired up in the constructor. setL1Bmp replaces the background
' copy, while setL2Bmp and setL3Bmp draw into existing bitmaps and flag a recompose. GetImage,
' locked on Me, rebuilds OutBmp either from L1 alone (after Switch_GSSF_VMR) or from L2 with L3
' drawn over it, then copies the pixels into the caller's buffer. Capture is started and stopped
' through a DxPlay instance that is created on demand.
Imports System.Drawing
Imports System.Windows.Forms
Imports DirectShowLib

Public Class KeyFillClass
    Inherits ImageHandler

    Private _KF_Brush As Brush
    Private _KF_Font As Font
    Private _AlphaLevel As Integer
    ''' <summary>
    ''' Frame duration in 100 ns units; SetMediaType and SetTimeStamps both use it.
    ''' </summary>
    Private m_FPS As Long
    Private Const DIV As Integer = 1
    Private m_r As Rectangle
    Private m_bmi As BitmapInfoHeader
    Private m_bmd As Imaging.BitmapData


    Private _L1Bmp As Bmp_HelperClass '<---- BACKGROUND
    Private _L2Bmp As Bmp_HelperClass '<---- MASTER_KEYFILL
    Private _L3Bmp As Bmp_HelperClass '<---- SLAVE_KEYFILL
    Private _TmrBmp As Bmp_HelperClass '<---- CLOCK
    Private _outBmp As Bmp_HelperClass


    Private _vmr As BMPVMR9RenderLessHelper

    Private _gr As Graphics

    Private _dxplay As DxPlay

    ''' <summary>
    ''' Set by setL2Bmp and setL3Bmp and cleared by GetImage, so L2 and L3 are composited again only
    ''' after one of them changed.
    ''' </summary>
    Private _IsNewImageNeeded As Boolean
    Private _IsStarted As Boolean
    Private _IsAviPlayng As Boolean
    Private _fmtType As Integer
    Private _intFPS As Integer
    Public testbmp As Control

    ''' <summary>
    ''' Builds the w x h layer bitmaps (opacities in percent) and the 32bpp frame format, and makes
    ''' the three layer forms hand their bitmaps to setL1Bmp/setL2Bmp/setL3Bmp.
    ''' </summary>
    Public Sub New(ByVal L1 As frmLayer1, ByVal L2 As FrmLayer2, ByVal L3 As FrmLayer3, ByVal w As Integer, ByVal h As Integer,
                   ByVal TrasparencyKey As Color, ByVal L2Trasparency As Integer, ByVal L3Trasparency As Integer,
                   ByVal FrameOutTrasparency As Integer, ByVal AlphaValue As Integer, ByVal fps As Integer, ByVal intfps As Integer, ByVal fmtType As Integer)
        m_r = New Rectangle(0, 0, w, h)
        ' Integer division: 25 fps gives 400000 (40 ms), and 30 fps truncates to 333333. A zero
        ' fps throws DivideByZeroException.
        m_FPS = 10000000 \ fps ' frame duration in 100 ns units
        _intFPS = intfps
        _fmtType = fmtType
        _AlphaLevel = AlphaValue
        _L1Bmp = New Bmp_HelperClass(w, h, TrasparencyKey, 1)
        ' VB's / yields a Double, so a level of 50 becomes 0.5 rather than 0.
        _L2Bmp = New Bmp_HelperClass(w, h, TrasparencyKey, L2Trasparency / 100)
        _L3Bmp = New Bmp_HelperClass(w, h, TrasparencyKey, L3Trasparency / 100)
        _TmrBmp = New Bmp_HelperClass(w, h, TrasparencyKey, My.Settings.TV_CronTrasparencyValue / 100)
        _outBmp = New Bmp_HelperClass(w, h, TrasparencyKey, FrameOutTrasparency / 100)
        ' Only width, height and 32 bits per pixel are set, matching the Format32bppArgb lock in
        ' GetImage; a 720x576 frame is therefore 1,658,880 bytes.
        m_bmi = New BitmapInfoHeader
        m_bmi.Width = w
        m_bmi.Height = h
        m_bmi.BitCount = 32
        L1.setCallBack = AddressOf setL1Bmp
        L2.setCallBack = AddressOf setL2Bmp
        L3.setCallBack = AddressOf setL3Bmp
    End Sub

    ''' <summary>
    ''' While the flag is set, GetImage builds each frame from L1 only and ignores the L2/L3 flag.
    ''' </summary>
    Public Sub Switch_GSSF_VMR(ByVal pVmr As BMPVMR9RenderLessHelper)
        _vmr = pVmr
        _IsAviPlayng = True

    End Sub
    ''' <summary>
    ''' The flag is cleared before L1 is blanked. setL1Bmp keeps a clone, so the Using block can
    ''' dispose the blank bitmap it drew from.
    ''' </summary>
    Public Sub Switch_VMR_GSSF()
        _IsAviPlayng = False
        Using blankBmp As New Bitmap(m_r.Width, m_r.Height)
            setL1Bmp(blankBmp)
        End Using
        _vmr = Nothing
    End Sub
    Public ReadOnly Property IsAviPlayng() As Boolean
        Get
            Return _IsAviPlayng
        End Get

    End Property

    Public ReadOnly Property AlphaLevel() As Integer
        Get
            Return _AlphaLevel
        End Get


    End Property

    Public ReadOnly Property isStarted() As Boolean
        Get
            Return _IsStarted
        End Get
    End Property

    'Enables or disables internal device keying if the Decklink device
    'has keying capability.

    '@isInternalKeying = set to 1(true) for enabling Keying,
    'to 0(false) for disabling the internal keying if available.
    Public Sub SetInternalKeying(ByVal isInternalKeying As Boolean)
        ' A new render filter instance is created on each call, and the keyer interface is reached
        ' by casting it. Errors are only shown in a message box.
        Try
            Dim DLVRT As New DecklinkPublicLib.DecklinkVideoRenderFilterClass
            Dim DLKeyer As DecklinkPublicLib.IADecklinkKeyer = DLVRT
            DLKeyer.AlphaBlendModeOn = isInternalKeying
        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub

    'Sets Alpha Level for internal device keying on Decklink device,
    'if it's available and InternalKeying is enabled.

    '@Value = alpha level, from 0 to 255; other values are ignored.


    Public Sub SetAlphaLevel(ByVal Value As Integer)
        ' Values outside 0 to 255 do nothing. _AlphaLevel is assigned before the device call, so
        ' it keeps the new value even if that call then throws.
        If (Value >= 0 And Value <= 255) Then
            Try
                Dim DLVRT As New DecklinkPublicLib.DecklinkVideoRenderFilterClass
                Dim DLKeyer As DecklinkPublicLib.IADecklinkKeyer = DLVRT
                _AlphaLevel = Value
                DLKeyer.AlphaLevel = Value
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The getter always returns 0. The setter turns a percentage into a fraction (75 becomes 0.75)
    ''' and reapplies it with the output's transparency color; L2Level, L3Level and LCLevel work the
    ''' same way.
    ''' </summary>
    Public Property L1Level() As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
            L1Bmp.setAttributes(TrasparencyColor, value / 100)

        End Set
    End Property

    Public Property L2Level() As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
            L2Bmp.setAttributes(TrasparencyColor, value / 100)

        End Set
    End Property
    Public Property L3Level() As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
            L3Bmp.setAttributes(TrasparencyColor, value / 100)

        End Set
    End Property
    Public Property LCLevel() As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
            _TmrBmp.setAttributes(TrasparencyColor, value / 100)

        End Set
    End Property
    Public Property Preview_X() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property


    Public Property Preview_y() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property


    ''' <summary>
    ''' The key color is stored on the output bitmap, and the level setters read it from there.
    ''' </summary>
    Public Property TrasparencyColor() As Color
        Set(ByVal value As Color)
            _outBmp.TrasparencyColor = value
        End Set
        Get
            Return _outBmp.TrasparencyColor
        End Get
    End Property

    Public Property Opacity() As Double
        Get
            Return _outBmp.Opacity
        End Get
        Set(ByVal Value As Double)
            _outBmp.Opacity = Value
        End Set
    End Property

    Public ReadOnly Property TimerBmp() As Bmp_HelperClass
        Get
            Return _TmrBmp
        End Get
    End Property

    Public ReadOnly Property OutBmp() As Bmp_HelperClass
        Get
            Return _outBmp
        End Get
    End Property

    Public ReadOnly Property L1Bmp() As Bmp_HelperClass
        Get
            Return _L1Bmp
        End Get
    End Property
    Public ReadOnly Property L2Bmp() As Bmp_HelperClass
        Get
            Return _L2Bmp
        End Get
    End Property
    Public ReadOnly Property L3Bmp() As Bmp_HelperClass
        Get
            Return _L3Bmp
        End Get
    End Property
    Public ReadOnly Property width() As Integer
        Get
            Return _outBmp.width
        End Get
    End Property


    Public ReadOnly Property height() As Integer
        Get
            Return _outBmp.height
        End Get
    End Property

    ''' <summary>
    ''' Any previous instance is disposed before a new one is created.
    ''' </summary>
    Public Sub DxPlay_Create()
        If Not _dxplay Is Nothing Then _dxplay.Dispose()
        _dxplay = New DxPlay("", testbmp, Me)

    End Sub

    Public Sub DxPlay_Dispose()
        If Not _dxplay Is Nothing Then
            _dxplay.Dispose()
            _dxplay = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Creates DxPlay if needed, and _IsStarted mirrors what its start returned.
    ''' </summary>
    Public Function startcapture() As Boolean
        If _dxplay Is Nothing Then DxPlay_Create()
        Dim res As Boolean = _dxplay.start()
        _IsStarted = res
        Return res
    End Function


    ''' <summary>
    ''' Requires a DxPlay instance: before startcapture or after Dispose, _dxplay is Nothing.
    ''' </summary>
    Public Sub stopcapture()
        _IsStarted = False
        _dxplay.Stop()
    End Sub

    Public Sub resize(ByVal w As Integer, ByVal h As Integer)
        Int_resize(w, h)
    End Sub

    ''' <summary>
    ''' Only DxPlay is released; the layer bitmaps are not disposed here.
    ''' </summary>
    Public Overrides Sub Dispose()
        DxPlay_Dispose()
    End Sub

    ''' <summary>
    ''' Only the output helper is resized. m_r and the media format keep their constructor size, and
    ''' GetImage keeps building frames from m_r.
    ''' </summary>
    Private Sub Int_resize(ByVal w As Integer, ByVal h As Integer)
        _outBmp.resize(w, h)
    End Sub

    ''' <summary>
    ''' Draws the top-left output-sized area of pSrcBmp into pArgBmp through the given attributes.
    ''' </summary>
    Public Sub RenderBmp(ByVal pSrcBmp As Bitmap, ByVal pArgBmp As Bitmap, ByVal pimgAttributes As Imaging.ImageAttributes)
        Dim gr As Graphics = Graphics.FromImage(pArgBmp)
        gr.DrawImage(pSrcBmp, New Rectangle(0, 0, _outBmp.width, _outBmp.height), 0, 0, _outBmp.width, _outBmp.height, GraphicsUnit.Pixel, pimgAttributes)
        gr.Dispose()
    End Sub

    Public Sub setL1Bmp(ByVal bmp As Bitmap)
        SyncLock Me
            ' A clone is stored so the caller can dispose its bitmap. No recompose flag is set,
            ' because L1 is only used in AVI mode, where every GetImage call redraws it.
            _L1Bmp.SrcBmp = bmp.Clone

        End SyncLock
    End Sub
    Public Sub setL2Bmp(ByVal bmp As Bitmap)
        SyncLock Me
            ' Drawing at 0,0 onto the existing bitmap blends by default, so areas that are
            ' transparent in bmp leave the previous pixels in place.
            Dim gr As Graphics = Graphics.FromImage(_L2Bmp.SrcBmp)
            gr.DrawImage(bmp, 0, 0)
            gr.Dispose()
            _IsNewImageNeeded = True
        End SyncLock
    End Sub
    Public Sub setL3Bmp(ByVal bmp As Bitmap)
        SyncLock Me
            Dim gr As Graphics = Graphics.FromImage(_L3Bmp.SrcBmp)
            gr.DrawImage(bmp, 0, 0)
            gr.Dispose()
            _IsNewImageNeeded = True
        End SyncLock
    End Sub

    Public Overrides Sub SetMediaType(ByVal psc As IGenericSampleConfig)
        ' Declares the frame format from m_bmi and the per-frame duration m_FPS.
        Dim hr As Integer = psc.SetMediaTypeFromBitmap(m_bmi, m_FPS)
        DsError.ThrowExceptionForHR(hr)
    End Sub

    ''' <summary>
    ''' SyncLock lets the same thread in again; InUse then makes a nested call skip drawing and
    ''' copying but still advance the counter. Both Static locals are per instance and visible only
    ''' inside this method.
    ''' </summary>
    Public Overrides Function GetImage(ByVal iFrameNumber As Integer, ByVal ip As IntPtr, ByVal iSize As Integer, ByRef iRead As Integer) As Integer
        Dim hr As Integer = 0 's_ok
        Static m_iFrameNumber As Long = 0
        Static InUse As Boolean
        SyncLock Me
            If Not InUse Then
                InUse = True

                ' In AVI mode the whole L1 bitmap is scaled to the frame rectangle with L1's
                ' attributes on every call.
                If IsAviPlayng Then
                    Dim bmp As New Bitmap(m_r.Width, m_r.Height)
                    Dim gr As Graphics = Graphics.FromImage(bmp)
                    gr.DrawImage(_L1Bmp.SrcBmp, m_r, 0, 0, L1Bmp.SrcBmp.Width, L1Bmp.SrcBmp.Height, GraphicsUnit.Pixel, _L1Bmp.Bmp_Attributes)
                    gr.Dispose()
                    OutBmp.SrcBmp.Dispose()
                    OutBmp.SrcBmp = bmp
                    bmp = Nothing
                ElseIf _IsNewImageNeeded Then
                    _IsNewImageNeeded = False
                    Try


                        Dim mbmp As New Bitmap(m_r.Width, m_r.Height)

                        Dim mgr As Graphics = Graphics.FromImage(mbmp)


                        ' The source origin arguments are both 0 because m_r starts at 0,0. L3 is
                        ' drawn after L2, so it lies on top.
                        mgr.DrawImage(_L2Bmp.SrcBmp, m_r, m_r.Top, m_r.Left, m_r.Width, m_r.Height, GraphicsUnit.Pixel, _L2Bmp.Bmp_Attributes)
                        mgr.DrawImage(_L3Bmp.SrcBmp, m_r, m_r.Top, m_r.Left, m_r.Width, m_r.Height, GraphicsUnit.Pixel, _L3Bmp.Bmp_Attributes)

                        mgr.Dispose()

                        ' The old frame bitmap is disposed before the new one replaces it.
                        OutBmp.SrcBmp.Dispose()
                        OutBmp.SrcBmp = mbmp
                        mbmp = Nothing
                    Catch ex As Exception
                        System.Diagnostics.Trace.WriteLine(ex.ToString())

                    End Try
                Else

                End If
                Try
                    ' The copy takes iSize bytes from Scan0, so iSize must not exceed width x
                    ' height x 4.
                    m_bmd = OutBmp.SrcBmp.LockBits(m_r, Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
                    If (ip <> IntPtr.Zero) Then
                        CopyMemory(ip, m_bmd.Scan0, iSize)
                        iRead = iSize
                    End If
                    OutBmp.SrcBmp.UnlockBits(m_bmd)
                Catch ex As Exception
                    ' An error in the lock or copy leaves hr at 0, so the caller sees success with
                    ' iRead unchanged.
                    hr = 0
                End Try
                InUse = False
            End If
            ' Increment frame number.


            m_iFrameNumber += 1
            ' The counter wraps after 1000: reaching 1001 resets it to 0.
            If m_iFrameNumber > 1000 Then m_iFrameNumber = 0
        End SyncLock
        Return hr
    End Function

    Public Overrides Function SetTimeStamps(ByVal pSample As IMediaSample) As Integer

        ' m_iFrameNumber here is not GetImage's Static local of the same name. Start is n x m_FPS
        ' and stop is one frame later; at 25 fps, n = 3 gives 1,200,000 to 1,600,000 (120 to 160
        ' ms).
        Dim t As New DsLong(m_iFrameNumber * m_FPS)
        Dim tAVI As New DsLong(t.ToInt64 + m_FPS)

        Dim hr As Integer = pSample.SetTime(t, tAVI)

        Return hr

    End Function

    ''' <summary>
    ''' Maps to the kernel's RtlMoveMemory, which copies Length bytes and handles overlapping
    ''' ranges.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("Kernel32.dll", EntryPoint:="RtlMoveMemory")> _
    Private Shared Sub CopyMemory(ByVal Destination As IntPtr, ByVal Source As IntPtr, ByVal Length As Integer)
    End Sub

End Class

' Drives a DirectShow graph whose source filter pulls each video frame from a managed callback.
' GSSF_Graph_Controller gives the source a media type built from a 32-bit top-down bitmap header
' and a frame duration, and registers itself as the sample callback. It then wires the source
' either to renderers the capture builder picks, or to a DeckLink renderer that can be teed to an
' on-screen video renderer. Each SampleCallback timestamps a sample from the frame counter and
' fills it through GetImage, which composes frames in a double buffer and queues full redraws to
' the thread pool. DX_Graph_Base owns the graph lifetime: Graph_Start builds the graph lazily and
' runs it, and Graph_Stop stops and disposes it.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports DecklinkPublicLib
Imports DirectShowLib
Imports commonObj
Public Class GSSF_Graph_Controller
    Inherits DX_Graph_Base
    Implements IGenericSampleCB
    Private m_FilterGraph As IFilterGraph2
    Private m_mediaCtrl As IMediaControl
    ''' <summary>
    ''' Number of frames GetImage lets pass before it may queue another full redraw; 0 allows one on
    ''' every frame.
    ''' </summary>
    Private retainFrames As Byte = 0
    Private Current_Fps As Int64 = 25
    ''' <summary>
    ''' Double buffer that frames are composed in and copied out of into each media sample.
    ''' </summary>
    Private m_BMP As grf_DblBuffer
    ''' <summary>
    ''' Off-screen bitmap drawn at m_s_Size and scaled into the output size, used only when
    ''' m_IsStretchRequired is set.
    ''' </summary>
    Private s_BMP As Bitmap
    Private m_IsStretchRequired As Boolean = False
    Private m_s_Size As Size

    ''' <summary>
    ''' Header given to the source filter as its media type; built once from the final m_size.
    ''' </summary>
    Private m_Bmi As BitmapInfoHeader
    ''' <summary>
    ''' Frame duration in 100-nanosecond units, not a rate: 25 fps gives 10,000,000 \ 25 = 400,000.
    ''' </summary>
    Private m_FPS As Int64
    ''' <summary>
    ''' Output frame size the graph carries, which can differ from the size requested in the
    ''' constructor.
    ''' </summary>
    Private m_size As Size
    Private m_IsInternalKeying As Boolean = False
    Private m_IsDeckLinkEnabled As Boolean = False
    Private m_IsVideoWindowEnabled As Boolean = False
    Private m_VideoWindow_Location As Point
    ''' <summary>
    ''' Paint callback; it receives a graphics target, the draw size, an overlay flag and the output
    ''' size.
    ''' </summary>
    Private m_Pfn_TickPaint As TickPaint
    Private m_AlphaLevel As Byte = 255
    Private m_isProcessing As Boolean = False
    Public ReadOnly Property Resolution As Size
        Get
            Return m_size
        End Get
    End Property
    Public Property AlphaLevel As Byte
        Get
            Return m_AlphaLevel
        End Get
        Set(value As Byte)
            m_AlphaLevel = value
            If Me.isDecklinkEnabled Then

            End If

        End Set
    End Property

    Public ReadOnly Property isInternalKeying As Boolean
        Get
            Return m_IsInternalKeying
        End Get
    End Property

    Public ReadOnly Property isDecklinkEnabled As Boolean
        Get
            Return m_IsDeckLinkEnabled
        End Get
    End Property

    Public ReadOnly Property IsVideoWindowEnabled As Boolean
        Get
            Return m_IsVideoWindowEnabled
        End Get
    End Property
    Public ReadOnly Property VideoWindow_Location As Point
        Get
            Return m_VideoWindow_Location
        End Get
    End Property
    ''' <summary>
    ''' Defaults to 25 fps and RES_SD, with internal keying and DeckLink output on.
    ''' </summary>
    Sub New()
        MyClass.New(K_FPS, GRF_ConstValues.RES_SD)
    End Sub
    Sub New(ByVal p_Fps As Int64, p_size As Size)
        MyClass.New(p_Fps, p_size, True, True)
    End Sub
    ''' <summary>
    ''' This chain passes no TickPaint callback, so GetImage draws nothing and returns 0.
    ''' </summary>
    Sub New(ByVal p_Fps As Int64, p_size As Size, ByVal p_isInternalKeying As Boolean, ByVal p_IsDeckLinkEnabled As Boolean)
        MyClass.New(p_Fps, p_size, p_isInternalKeying, p_IsDeckLinkEnabled, False, Nothing)
    End Sub
    ''' <summary>
    ''' Integer division truncates: 30 fps gives 10,000,000 \ 30 = 333,333 units per frame.
    ''' </summary>
    Private Sub setFPS(ByVal p_fps As Int64, ByVal p_retainFps As Byte)
        m_FPS = UNIT \ p_fps
        Me.Current_Fps = p_fps

        Me.retainFrames = p_retainFps

    End Sub

    Sub New(ByVal p_Fps As Int64, p_size As Size, ByVal p_isInternalKeying As Boolean, ByVal p_IsDeckLinkEnabled As Boolean, ByVal p_IsVideoWindowEnabled As Boolean, ByVal p_VideoWindow_Location As Point)
        MyClass.New(p_Fps, p_size, p_isInternalKeying, p_IsDeckLinkEnabled, p_IsVideoWindowEnabled, p_VideoWindow_Location, Nothing, 0, 255)

    End Sub
    Sub New(ByVal p_Fps As Int64, p_size As Size, ByVal p_isInternalKeying As Boolean, ByVal p_IsDeckLinkEnabled As Boolean, ByVal p_IsVideoWindowEnabled As Boolean, ByVal p_VideoWindow_Location As Point, p_pfn_TickPaint As TickPaint, p_RetainFPS As Byte, ByVal def_AlphaLevel As Byte)
        setFPS(p_Fps, p_RetainFPS)
        m_IsStretchRequired = False
        Dim p_def_size As Size = p_size

        ' With DeckLink only RES_HD or RES_SD pass unchanged; any other size is drawn at its own
        ' size and stretched to RES_HD when wider than RES_HD, otherwise to RES_SD. Without
        ' DeckLink only RES_SD169 is remapped, to RES_SD, and every other size is used as is.
        If p_IsDeckLinkEnabled = True Then
            If Not (p_size.Height = GRF_ConstValues.RES_HD.Height And p_size.Width = GRF_ConstValues.RES_HD.Width) And Not (p_size.Height = GRF_ConstValues.RES_SD.Height And p_size.Width = GRF_ConstValues.RES_SD.Width) Then
                If p_size.Width > GRF_ConstValues.RES_HD.Width Then
                    p_def_size = GRF_ConstValues.RES_HD
                Else : p_def_size = GRF_ConstValues.RES_SD
                End If
                s_BMP = New Bitmap(p_size.Width, p_size.Height, Imaging.PixelFormat.Format32bppArgb)
                m_s_Size = p_size
                m_IsStretchRequired = True


            Else
                ' Exact HD or SD size: no stretch, so the draw size equals the output size.
                m_s_Size = p_size
            End If
        Else
            If p_size.Height = GRF_ConstValues.RES_SD169.Height And p_size.Width = GRF_ConstValues.RES_SD169.Width Then
                p_def_size = GRF_ConstValues.RES_SD
                s_BMP = New Bitmap(p_size.Width, p_size.Height, Imaging.PixelFormat.Format32bppArgb)
                m_s_Size = p_size
                m_IsStretchRequired = True
            Else
            End If

        End If

        m_size = p_def_size
        ' The header and the double buffer depend on the final m_size, so they are built only
        ' after the size choice.
        m_Bmi = Create_BMI(m_size)

        m_BMP = New grf_DblBuffer(m_size, 2)

        m_Pfn_TickPaint = p_pfn_TickPaint
        m_AlphaLevel = def_AlphaLevel
        m_IsDeckLinkEnabled = p_IsDeckLinkEnabled
        m_IsInternalKeying = p_isInternalKeying
        m_IsVideoWindowEnabled = p_IsVideoWindowEnabled
        m_VideoWindow_Location = p_VideoWindow_Location

    End Sub


    ''' <summary>
    ''' The negative height marks a top-down bitmap, so row 0 is the image top; Compression 0 means
    ''' uncompressed RGB. ImageSize counts 4 bytes per pixel: a 100 x 50 frame needs 20,000 bytes.
    ''' </summary>
    Private Function Create_BMI(ByVal p_size As Size) As BitmapInfoHeader
        Dim _bmi As New BitmapInfoHeader
        With _bmi
            .Size = Marshal.SizeOf(GetType(BitmapInfoHeader))
            .Width = p_size.Width
            .Height = p_size.Height * -1
            .Planes = 1
            .BitCount = 32
            .Compression = 0
            .ImageSize = (.BitCount \ 8) * p_size.Width * p_size.Height
            .XPelsPerMeter = 0
            .YPelsPerMeter = 0
            .ClrUsed = 0
            .ClrImportant = 0
        End With
        Return _bmi
    End Function
    ''' <summary>
    ''' Runs on a thread-pool thread queued by GetImage and repaints a whole frame into the buffer
    ''' with the overlay flag False. When stretching it paints into a fresh s_BMP at the requested
    ''' size and scales it into the output rectangle; drawComplete(True) is called after both
    ''' graphics objects are disposed.
    ''' </summary>
    Protected Sub DoAsyncDraw(state As Object)

        m_BMP.InitBmp()
        Dim Grx As Graphics = m_BMP.getGraphics
        If m_IsStretchRequired = True Then
            ' The previous bitmap is disposed before it is replaced on each draw.
            If Not s_BMP Is Nothing Then s_BMP.Dispose()
            s_BMP = New Bitmap(m_s_Size.Width, m_s_Size.Height, Imaging.PixelFormat.Format32bppArgb)
            Dim s_Grx As Graphics = Graphics.FromImage(s_BMP)

            m_Pfn_TickPaint(s_Grx, m_s_Size, False, m_size)
            s_Grx.Dispose()
            Grx.DrawImage(s_BMP, New Rectangle(0, 0, m_size.Width, m_size.Height), New Rectangle(0, 0, m_s_Size.Width, m_s_Size.Height), GraphicsUnit.Pixel)

        Else
            m_Pfn_TickPaint(Grx, m_size, False, m_size)

        End If
        Grx.Dispose()

        m_BMP.drawComplete(True)

    End Sub
    ''' <summary>
    ''' Fills one sample buffer. c persists between calls and counts frames since the last queued
    ''' redraw: with retainFrames 2 it must reach 3, and it keeps growing while the buffer is not
    ''' Dirty, so the next Dirty state queues a redraw at once. The callback then draws over the
    ''' ready frame with the overlay flag True before m_BMP.GetImage copies it into ip. Without a
    ''' callback it returns 0 and leaves iRead untouched.
    ''' </summary>
    Public Overridable Function GetImage(iFrameNumber As Integer, ByVal ip As IntPtr, ByVal iSize As Integer, ByRef iRead As Integer) As Integer Implements IGenericSampleCB.GetImage
        Static c As Long = 0
        Dim sync1 As New Object

        Dim r1 As Integer = 0

        If Not m_Pfn_TickPaint Is Nothing Then
            c = c + 1

            m_BMP.CheckComplete()
            If c > Me.retainFrames Then
                If m_BMP.GetGraphicStatus = grf_DblBuffer.BufferStateEnum.Dirty Then
                    m_BMP.setInitrequired()
                    Threading.ThreadPool.QueueUserWorkItem(AddressOf DoAsyncDraw)
                    c = 0
                End If
            End If

            Dim Grx As Graphics = m_BMP.getReadyGraphics

            ' The overlay pass gets m_s_Size as draw size while painting straight onto the
            ' output-size graphics.
            m_Pfn_TickPaint(Grx, m_s_Size, True, m_size)
            Grx.Dispose()

            ' This result becomes the callback result; SampleCallback advances the frame only when
            ' it is 0.
            Return m_BMP.GetImage(iFrameNumber, ip, iSize, iRead)
        End If
        Return r1

    End Function

    ''' <summary>
    ''' Called by the source filter for each sample. Times run from frame number times duration to
    ''' one duration later: at 25 fps frame 3 covers 1,200,000 to 1,600,000. Every sample is marked
    ''' a sync point. A negative HRESULT skips the remaining steps and is returned; an exception
    ''' becomes E_FAIL, and the sample is released in every case.
    ''' </summary>
    Public Overridable Function SampleCallback(ByVal pSample As IMediaSample) As Integer Implements IGenericSampleCB.SampleCallback

        Dim hr As Integer
        Dim ip As IntPtr
        Dim EndTime As DsLong = CType(m_iFrameNumber * m_FPS, DsLong)

        Try


            hr = pSample.GetPointer(ip)

            If (Not (hr < 0)) Then

                hr = pSample.SetSyncPoint(True)

                If (Not (hr < 0)) Then

                    Dim sz As Integer = pSample.GetSize
                    Dim iRead As Integer

                    hr = pSample.SetTime(New DsLong(EndTime), New DsLong(EndTime.ToInt64() + m_FPS))

                    If (Not (hr < 0)) Then

                        hr = GetImage(m_iFrameNumber, ip, sz, iRead)
                        If hr = 0 Then
                            ' With no paint callback iRead is still 0, so the sample goes out with
                            ' zero data length and the frame number still advances.
                            pSample.SetActualDataLength(iRead)
                            m_iFrameNumber += 1
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            hr = E_FAIL
        Finally
            ' Release the sample
            If Marshal.IsComObject(pSample) Then Marshal.ReleaseComObject(pSample)
        End Try

        Return hr
    End Function

    ''' <summary>
    ''' Called by Build_Graph between Begin_CreateGraph and End_CreateGraph. The source's output pin
    ''' gets its media type and callback before the filter is added and connected, so pins negotiate
    ''' with the stored header and frame duration.
    ''' </summary>
    Protected Overrides Sub CreateGraph(Graph As IFilterGraph2, Builder As ICaptureGraphBuilder2)
        Dim hr As Int32
        Dim sgrab As IBaseFilter = DirectCast(New GenericSampleSourceFilter, IBaseFilter)
        Try

            Dim ips As IPin = DsFindPin.ByDirection(sgrab, PinDirection.Output, 0)
            Try

                ConfigurePusher(DirectCast(ips, IGenericSampleConfig))

            Finally
                If Marshal.IsComObject(ips) Then Marshal.ReleaseComObject(ips)
            End Try

            ' After AddFilter the graph holds its own reference, so the Finally below can release
            ' the local one.
            hr = Graph.AddFilter(sgrab, "GenericSampleSourceFilter")
            Marshal.ThrowExceptionForHR(hr)

            If Not Me.isDecklinkEnabled Then
                'Render the video and audio streams of the source
                hr = Builder.RenderStream(Nothing, Nothing, sgrab, Nothing, Nothing)
                hr = Builder.RenderStream(Nothing, MediaType.Audio, sgrab, Nothing, Nothing)

            Else
                Dim ColSpaceConv As IBaseFilter = Nothing

                Dim decklickRenderer As New DecklinkVideoRenderFilter

                Dim DecLinkFilter As IBaseFilter = Nothing
                Dim deckLinkRendererFilterCLSID As New Guid("{CEB13CC8-3591-45A5-BA0F-20E9A1D72F76}")
                ' The renderer is the object of that class ID made above (creating it through
                ' Type.GetTypeFromCLSID aborts the process under Mono).
                DecLinkFilter = DirectCast(decklickRenderer, IBaseFilter)
                hr = Graph.AddFilter(DecLinkFilter, "deckLink Video Renderer")
                DsError.ThrowExceptionForHR(hr)

                If Not Me.IsVideoWindowEnabled Then

                    'Connect the source directly to the DeckLink Renderer
                    hr = Graph.ConnectDirect(DsFindPin.ByName(sgrab, "Out"), DsFindPin.ByName(DecLinkFilter, "In"), Nothing)
                    DsError.ThrowExceptionForHR(hr)
                Else
                    'Add the Color Space Converter filter
                    ColSpaceConv = New DirectShowLib.Colour
                    hr = Graph.AddFilter(ColSpaceConv, "Color Space Converter")
                    DsError.ThrowExceptionForHR(hr)

                    'Add an Infinite Tee
                    Dim infTee As IBaseFilter = New DirectShowLib.InfTee
                    hr = Graph.AddFilter(infTee, "Infinite tee filter")
                    DsError.ThrowExceptionForHR(hr)

                    'Add a Video Renderer
                    Dim VidRender As IBaseFilter = New DirectShowLib.VideoRenderer
                    hr = Graph.AddFilter(VidRender, "Video Renderer")
                    DsError.ThrowExceptionForHR(hr)

                    'Connect the video to the Infinite tee, then the tee to both renderers

                    hr = Graph.ConnectDirect(DsFindPin.ByName(sgrab, "Out"), DsFindPin.ByName(infTee, "Input"), Nothing)
                    DsError.ThrowExceptionForHR(hr)


                    hr = Graph.ConnectDirect(DsFindPin.ByName(infTee, "Output1"), DsFindPin.ByName(DecLinkFilter, "In"), Nothing)
                    DsError.ThrowExceptionForHR(hr)
                    hr = Graph.ConnectDirect(DsFindPin.ByName(infTee, "Output2"), DsFindPin.ByName(ColSpaceConv, "Input"), Nothing)
                    DsError.ThrowExceptionForHR(hr)
                    hr = Graph.ConnectDirect(DsFindPin.ByName(ColSpaceConv, "XForm Out"), DsFindPin.ByName(VidRender, "Input"), Nothing)
                    DsError.ThrowExceptionForHR(hr)

                End If
                Dim m_Keyer As IADecklinkKeyer = New DecklinkVideoRenderFilter

                ' Internal keying maps to AlphaBlendModeOn 0, otherwise 1.
                m_Keyer.AlphaBlendModeOn = If(Me.isInternalKeying, 0, 1)

                m_Keyer.AlphaLevel = m_AlphaLevel
            End If



            ' The window settings go through the graph's IVideoWindow and are applied only when
            ' preview is on.
            If Me.IsVideoWindowEnabled Then
                Dim vwin As IVideoWindow = TryCast(Graph, IVideoWindow)
                ConfigureVideoWindow(vwin)

            End If

        Finally
            If Marshal.IsComObject(sgrab) Then Marshal.ReleaseComObject(sgrab)
        End Try


    End Sub
    ''' <summary>
    ''' Both steps must run before the source is connected: the media type from m_Bmi and m_FPS,
    ''' then this object as the callback serving GetImage and SampleCallback.
    ''' </summary>
    Private Sub ConfigurePusher(ByVal ips As IGenericSampleConfig)
        SetMediaType(ips)

        Dim hr As Integer = ips.SetBitmapCB(Me)
        DsError.ThrowExceptionForHR(hr)
    End Sub

    '/// <summary>
    '/// Set the media type of the pusher output object using the stored bitmap 
    '/// header and frame rate.
    '/// </summary>
    '/// <param name="psc">pointer to IGenericSampleConfig interface</param>
    Public Sub SetMediaType(ByVal psc As IGenericSampleConfig)


        ' m_FPS goes in as a frame duration in 100-nanosecond units, not frames per second.
        Dim hr As Integer = psc.SetMediaTypeFromBitmap(m_Bmi, m_FPS)
        DsError.ThrowExceptionForHR(hr)

    End Sub

    ''' <summary>
    ''' The window is sized to the output size m_size, not the requested draw size, and placed at
    ''' the stored location after its styles and visibility are set.
    ''' </summary>
    Private Sub ConfigureVideoWindow(ByVal videoWindow As DirectShowLib.IVideoWindow)
        Dim hr As Integer

        hr = videoWindow.put_WindowStyle(WindowStyle.Overlapped) : DsError.ThrowExceptionForHR(hr)
        hr = videoWindow.put_WindowStyleEx(WindowStyleEx.Transparent) : DsError.ThrowExceptionForHR(hr)

        hr = videoWindow.put_Visible(OABool.True) : DsError.ThrowExceptionForHR(hr)


        hr = videoWindow.SetWindowPosition(Me.m_VideoWindow_Location.X, Me.m_VideoWindow_Location.Y, Me.m_size.Width, Me.m_size.Height) : DsError.ThrowExceptionForHR(hr)
    End Sub


End Class

''' <summary>
''' Holds capture and playback flags and a reference to a video player.
''' </summary>
Public Class Controller
    Implements System.IDisposable
    Private _IsCapturing As Boolean
    Private _IsPlayingVideo As Boolean
    Private _IS_KF_Enabled As Boolean
    Public _Videoplayer As DX_Video_Player

#Region "Interface da implementare"

    Sub New()


    End Sub

    Public Sub Video_Start(ByVal Filename As String)


    End Sub
    ''' <summary>
    ''' Clears the player reference and playing flag and forces a collection; any exception is
    ''' swallowed.
    ''' </summary>
    Public Sub Video_Stop()
        Try
            If Not Me._Videoplayer Is Nothing Then
                Me._IsPlayingVideo = False
                Me._Videoplayer = Nothing

                GC.Collect()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Public Sub GSSF_Start()
        Try


        Catch ex As Exception

        End Try
    End Sub
    Public Sub GSSF_Stop()
        Try


        Catch ex As Exception

        End Try

    End Sub
    Public Sub Capture_Start()
        Try

        Catch ex As Exception

        End Try

    End Sub
    Public Sub Capture_Stop()

        Try

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region " IDisposable Support "
    ' To detect redundant calls
    Private disposedValue As Boolean = False

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Do not change this code. Put cleanup code in Dispose(disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class

''' <summary>
''' Subclasses override CreateGraph to add and connect filters; the base creates, runs, stops and
''' releases the graph around it.
''' </summary>
Public MustInherit Class DX_Graph_Base
    Implements IDisposable

    ''' <summary>
    ''' Win32 imports CreateFilter uses to turn a moniker display name into a filter.
    ''' </summary>
    Public Declare Function CreateBindCtx Lib "ole32.dll" (ByVal reserved As Int32, ByRef ppbc As System.Runtime.InteropServices.ComTypes.IBindCtx) As Int32
    Public Declare Function MkParseDisplayName Lib "ole32.dll" (ByVal pcb As System.Runtime.InteropServices.ComTypes.IBindCtx, <MarshalAs(UnmanagedType.LPWStr)> ByVal szUserName As String, ByRef pchEaten As Int32, ByRef ppmk As System.Runtime.InteropServices.ComTypes.IMoniker) As Int32


    ''' <summary>
    ''' DirectShow reference time counts 100-nanosecond ticks, so one second is this many units.
    ''' </summary>
    Protected Const UNIT As Int64 = 10000000
    Protected Const K_FPS As Integer = 25

    Public Const S_OK As Integer = &H0
    Public Const VFW_E_UNSUPPORTED_AUDIO As Integer = &H8004025C
    Public Const E_FAIL As Integer = &H80004005
    Public Const E_INVALIDARG As Integer = &H80070057
    Public Const VFW_S_STATE_INTERMEDIATE As Integer = &H40237
    Public Const E_NOINTERFACE As Integer = &H80004002
    Public Const WM_GRAPHNOTIFY As Integer = &H8001


    ''' <summary>
    ''' Needed only while a graph is built; End_CreateGraph releases it.
    ''' </summary>
    Protected m_Builder As ICaptureGraphBuilder2 = Nothing
    Protected m_Graph As IGraphBuilder = Nothing
    ''' <summary>
    ''' Running-object-table entry; Local_Obj_Release disposes it when set.
    ''' </summary>
    Protected m_rot As DsROTEntry = Nothing
    Protected m_IsStarted As Boolean
    ''' <summary>
    ''' Frame counter SampleCallback uses for timestamps; nothing here resets it, so a rebuilt graph
    ''' continues the count.
    ''' </summary>
    Protected m_iFrameNumber As Integer = 0
    Protected m_w As Integer
    Protected m_h As Integer

    Sub New()
        Me.m_Builder = Nothing
        Me.m_Graph = Nothing
        Me.m_rot = Nothing
        Me.m_IsStarted = False
    End Sub
    Protected ReadOnly Property videowindow As IVideoWindow
        Get
            If Not Me.m_Graph Is Nothing Then
                Return DirectCast(Me.m_Graph, IVideoWindow)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property IsStarted As Boolean
        Get
            Return Me.m_IsStarted
        End Get
    End Property

    ''' <summary>
    ''' DirectCast of Nothing yields Nothing, which lets Graph_Start detect a graph not yet built.
    ''' </summary>
    Public ReadOnly Property Graph As IFilterGraph2
        Get
            Return DirectCast(m_Graph, IFilterGraph2)
        End Get
    End Property
    Public ReadOnly Property MediaControl As IMediaControl
        Get
            If Not Me.m_Graph Is Nothing Then
                Return DirectCast(Me.m_Graph, IMediaControl)
            Else
                Return Nothing
            End If
        End Get
    End Property


    ''' <summary>
    ''' Builds the graph on first use, then runs it once. The flag is set before Run, so a failing
    ''' build or Run leaves it False through the Catch; errors are not rethrown, only reflected in
    ''' the returned flag.
    ''' </summary>
    Public Overridable Function Graph_Start() As Boolean
        Try
            If Me.Graph Is Nothing Then
                Build_Graph()
            End If

            If Not Me.m_IsStarted Then
                Me.m_IsStarted = True
                ' Only a failing result of Run is treated as an error. A start that is still
                ' transitioning counts as started.
                checkHR(Me.MediaControl.Run(), "Can't run graph")

            End If
        Catch ex As Exception
            m_IsStarted = False
        End Try
        Return Me.m_IsStarted
    End Function

    ''' <summary>
    ''' Only an S_OK stop clears the flag and disposes the graph, so a later Graph_Start rebuilds
    ''' it; any other result keeps the graph and returns False. An exception clears the flag but
    ''' keeps the graph. Returns True when the graph was not started.
    ''' </summary>
    Public Function Graph_Stop() As Boolean
        Dim ris As Int32 = DirectShowLib.HRESULT.S_OK
        If Me.m_IsStarted Then

            Try
                ris = Me.MediaControl.Stop()
                If ris = DirectShowLib.HRESULT.S_OK Then
                    Me.m_IsStarted = False
                    Me.Graph_Dispose()
                End If

            Catch ex As Exception
                Me.m_IsStarted = False
            Finally

            End Try
        End If
        'Fallback
        Return Not Me.m_IsStarted
    End Function
    ''' <summary>
    ''' On failure the half-built graph is released and the exception rethrown; the builder is
    ''' released either way.
    ''' </summary>
    Protected Overridable Sub Build_Graph()
        Begin_CreateGraph()
        Try
            CreateGraph(Me.m_Graph, m_Builder)
        Catch
            Graph_Dispose()
            Throw
        Finally
            End_CreateGraph()
        End Try
    End Sub

    Protected Sub Begin_CreateGraph()
        Me.m_Graph = DirectCast(New FilterGraph, IFilterGraph2)
        Me.m_Builder = DirectCast(New CaptureGraphBuilder2, ICaptureGraphBuilder2)

        ' Binding the builder to the new graph makes RenderStream add its filters to that graph.
        checkHR(Me.m_Builder.SetFiltergraph(Me.m_Graph), "Can't SetFiltergraph")

    End Sub
    Protected Sub End_CreateGraph()

        If Not Me.m_Graph Is Nothing Then
        End If

        ReleaseCOMObj(Me.m_Builder)

    End Sub
    Protected Overridable Sub CreateGraph(Graph As IFilterGraph2, Builder As ICaptureGraphBuilder2)
    End Sub



    Protected Overridable Sub CreateCaptureGraph(Graph As IGraphBuilder, Builder As ICaptureGraphBuilder2)
    End Sub

    ''' <summary>
    ''' Clearing the field makes Graph return Nothing, so the next Graph_Start builds a new graph.
    ''' </summary>
    Protected Overridable Sub Graph_Dispose()
        Local_Obj_Release()
        ReleaseCOMObj(Me.m_Graph)
        Me.m_Graph = Nothing

    End Sub
    Private Sub Local_Obj_Release()

        If Not m_rot Is Nothing Then
            m_rot.Dispose()
            m_rot = Nothing

            GC.Collect()
        End If


    End Sub
#Region " IDisposable Support "
    ' To detect redundant calls
    Private disposedValue As Boolean = False

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Stops the graph, hides its window and detaches the owner, and releases the graph even if
        ' those calls throw. Every exception is swallowed, and the object counts as disposed
        ' afterwards.
        If Not Me.disposedValue Then

            Try
                If Not Me.Graph Is Nothing Then
                    Try
                        DirectCast(Me.Graph, IMediaControl).Stop()

                        checkHR(Me.videowindow.put_Visible(DirectShowLib.OABool.False), "error destroy video window")
                        checkHR(Me.videowindow.put_Owner(IntPtr.Zero), "Error setting owner to null")
                    Finally
                        Me.Graph_Dispose()
                        GC.Collect()
                    End Try
                End If
            Catch ex As Exception
            End Try

        End If
        Me.disposedValue = True
    End Sub

    ' Do not change this code. Put cleanup code in Dispose(disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region


    ''' <summary>
    ''' obj is passed ByVal, so setting it to Nothing clears only the parameter; callers clear their
    ''' own field where needed, as Graph_Dispose does.
    ''' </summary>
    Public Shared Sub ReleaseCOMObj(ByVal obj As Object)
        If Not obj Is Nothing Then
            If Marshal.IsComObject(obj) Then Marshal.ReleaseComObject(obj)
            obj = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Throws only for negative codes; success codes such as S_FALSE are returned unchanged, and
    ''' msg is not used.
    ''' </summary>
    Public Shared Function checkHR(ByVal hr As Int32, ByVal msg As String) As Integer
        If (hr < 0) Then DirectShowLib.DsError.ThrowExceptionForHR(hr)
        Return hr
    End Function

    ''' <summary>
    ''' Walks the pins one at a time and returns the first whose name equals pinname, keeping its
    ''' reference for the caller; each other pin is released as it is passed. The 4-byte block
    ''' receives the fetched count. With no match checkHR(-1) throws, so Nothing is never returned.
    ''' </summary>
    Public Shared Function GetPin(ByVal filter As IBaseFilter, ByVal pinname As String) As IPin
        ' Find the pin in the filter

        Dim ppEnum As IEnumPins = Nothing
        Dim hr As Integer = checkHR(filter.EnumPins(ppEnum), "Can't enumerate pins")

        Dim iPinNotUsed As IntPtr = Marshal.AllocCoTaskMem(4)
        Try
            Dim oPins(0 To 0) As IPin
            While ppEnum.Next(1, oPins, iPinNotUsed) = 0

                Dim pinfo As PinInfo = New PinInfo()
                oPins(0).QueryPinInfo(pinfo)

                Dim iFound As Boolean = (pinfo.name = pinname)
                DsUtils.FreePinInfo(pinfo)
                If iFound Then
                    Return oPins(0)
                End If
                ReleaseCOMObj(oPins(0))
            End While
        Finally
            Marshal.FreeCoTaskMem(iPinNotUsed)
            ReleaseCOMObj(ppEnum)
        End Try
        checkHR(-1, "Pin not found")
        Return Nothing
    End Function


    ''' <summary>
    ''' Parses a moniker display name and binds it to IBaseFilter; a failing HRESULT throws, and the
    ''' bind context and moniker are released either way.
    ''' </summary>
    Public Shared Function CreateFilter(ByVal displayName As String) As IBaseFilter
        Dim hr As Int32 = 0

        Dim filter As IBaseFilter = Nothing
        Dim bindCtx As System.Runtime.InteropServices.ComTypes.IBindCtx = Nothing
        Dim moniker As System.Runtime.InteropServices.ComTypes.IMoniker = Nothing
        Dim eaten As Int32
        Try
            hr = CreateBindCtx(0, bindCtx)
            Marshal.ThrowExceptionForHR(hr)

            hr = MkParseDisplayName(bindCtx, displayName, eaten, moniker)
            Marshal.ThrowExceptionForHR(hr)

            Dim guid As Guid = GetType(IBaseFilter).GUID
            Dim obj As Object = Nothing
            moniker.BindToObject(bindCtx, Nothing, guid, obj)
            filter = DirectCast(obj, IBaseFilter)
        Finally
            If Not bindCtx Is Nothing Then Marshal.ReleaseComObject(bindCtx)
            If Not moniker Is Nothing Then Marshal.ReleaseComObject(moniker)
        End Try
        Return filter

    End Function

    ''' <summary>
    ''' Returns the first device in the category whose name compares equal to friendlyname, or
    ''' Nothing when none matches.
    ''' </summary>
    Public Shared Function CreateFilter(ByVal category As Guid, ByVal friendlyname As String) As IBaseFilter
        Dim filter As Object = Nothing
        Dim guid As Guid = GetType(IBaseFilter).GUID
        For Each device As DsDevice In DsDevice.GetDevicesOfCat(category)
            If device.Name.CompareTo(friendlyname) = 0 Then
                device.Mon.BindToObject(Nothing, Nothing, guid, filter)
                Exit For
            End If
        Next

        Return DirectCast(filter, IBaseFilter)

    End Function

End Class

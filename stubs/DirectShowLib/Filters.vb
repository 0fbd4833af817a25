' Stands in for DirectShow's filter graph manager, capture graph builder and the stock filters
' (Colour Space Converter, Infinite Tee, Video Renderer, File Source (Async.), Video Mixing
' Renderer 9) that 002_zenriTor and 005_SigmaG4 create. Plain managed code, no COM: the graph keeps
' the filters and connections it is given; a graph with a clip or a song reports Complete once its
' playing time has passed, a graph with nothing connected at once; the VMR9's current image is a blank frame of the size asked by SetVideoPosition.
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace DirectShowLib

    Friend Class Pin
        Implements IPin
        Friend ReadOnly Owner As IBaseFilter
        Friend ReadOnly Name As String
        Friend ReadOnly Dir As PinDirection
        Friend ConnectedTo As IPin
        Friend Sub New(owner As IBaseFilter, name As String, dir As PinDirection)
            Me.Owner = owner : Me.Name = name : Me.Dir = dir
        End Sub
        Public Function QueryPinInfo(ByRef pInfo As PinInfo) As Integer Implements IPin.QueryPinInfo
            pInfo.filter = Owner : pInfo.dir = Dir : pInfo.name = Name
            Return 0
        End Function
    End Class

    Friend Class PinEnum
        Implements IEnumPins
        Private ReadOnly m_Pins As IList(Of IPin)
        Private m_Pos As Integer
        Friend Sub New(pins As IList(Of IPin))
            m_Pins = pins
        End Sub
        Public Function [Next](cPins As Integer, ppPins() As IPin, pcFetched As IntPtr) As Integer Implements IEnumPins.Next
            Dim n As Integer = 0
            While n < cPins AndAlso m_Pos < m_Pins.Count
                ppPins(n) = m_Pins(m_Pos)
                n += 1 : m_Pos += 1
            End While
            If pcFetched <> IntPtr.Zero Then Marshal.WriteInt32(pcFetched, n)
            Return If(n = cPins, 0, 1)
        End Function
    End Class

    ''' <summary>Base of the filters of these stand-ins: the name and graph AddFilter gives it, and its pins
    ''' (name and direction of each, in turn).</summary>
    Public MustInherit Class DsFilter
        Implements IBaseFilter
        Friend Name As String = ""
        Friend Graph As IFilterGraph
        Friend ReadOnly Pins As New List(Of IPin)
        Protected Sub New(ParamArray pins() As Object)
            For i As Integer = 0 To pins.Length - 1 Step 2
                Me.Pins.Add(New Pin(Me, CStr(pins(i)), CType(pins(i + 1), PinDirection)))
            Next
        End Sub
        Public Function EnumPins(ByRef ppEnum As IEnumPins) As Integer Implements IBaseFilter.EnumPins
            ppEnum = New PinEnum(Pins)
            Return 0
        End Function
        Public Function QueryFilterInfo(ByRef pInfo As FilterInfo) As Integer Implements IBaseFilter.QueryFilterInfo
            pInfo.achName = Name : pInfo.pGraph = Graph
            Return 0
        End Function
    End Class

    Public Class Colour
        Inherits DsFilter
        Public Sub New()
            MyBase.New("Input", PinDirection.Input, "XForm Out", PinDirection.Output)
        End Sub
    End Class

    Public Class InfTee
        Inherits DsFilter
        Public Sub New()
            MyBase.New("Input", PinDirection.Input, "Output1", PinDirection.Output, "Output2", PinDirection.Output)
        End Sub
    End Class

    Public Class VideoRenderer
        Inherits DsFilter
        Public Sub New()
            MyBase.New("Input", PinDirection.Input)
        End Sub
    End Class

    ''' <summary>File Source (Async.): loads an existing file; a missing one fails as DirectShow does.
    ''' The playing time is read where the file states it (AVI main header), else it is taken as 0.</summary>
    Public Class AsyncReader
        Inherits DsFilter
        Implements IFileSourceFilter
        Friend FileName As String
        Friend Duration As TimeSpan
        Public Sub New()
            MyBase.New("Output", PinDirection.Output)
        End Sub
        Public Function Load(pszFileName As String, pmt As AMMediaType) As Integer Implements IFileSourceFilter.Load
            If pszFileName Is Nothing Then Return DsError.E_POINTER
            If Not IO.File.Exists(pszFileName) Then Return DsError.FILE_NOT_FOUND
            FileName = pszFileName
            Duration = TimeSpan.Zero
            Dim h(55) As Byte
            Using fs As New IO.FileStream(pszFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                If fs.Read(h, 0, h.Length) = h.Length AndAlso Text.Encoding.ASCII.GetString(h, 0, 4) = "RIFF" AndAlso Text.Encoding.ASCII.GetString(h, 8, 4) = "AVI " AndAlso Text.Encoding.ASCII.GetString(h, 24, 4) = "avih" Then
                    ' The duration comes from the AVI main header: microseconds per frame at
                    ' offset 32 times total frames at offset 48, times 10 for ticks, so 40000 ×
                    ' 250 gives 10 s. The real File Source reads no duration and only serves bytes
                    ' to a parser.
                    Duration = TimeSpan.FromTicks(10L * BitConverter.ToUInt32(h, 32) * BitConverter.ToUInt32(h, 48))
                End If
            End Using
            Return 0
        End Function
    End Class

    ''' <summary>Video Mixing Renderer 9 in windowless mode. No video is decoded here, so the current
    ''' image is a blank (black) 32-bit bottom-up DIB of the destination size.</summary>
    Public Class VideoMixingRenderer9
        Inherits DsFilter
        Implements IVMRFilterConfig9, IVMRWindowlessControl9
        Private m_Dst As DsRect
        Public Sub New()
            MyBase.New("VMR Input0", PinDirection.Input)
        End Sub
        ''' <summary>
        ''' Accepts any stream count and mode and changes nothing, unlike the real VMR9, which
        ''' configures itself from them.
        ''' </summary>
        Public Function SetNumberOfStreams(dwMaxStreams As Integer) As Integer Implements IVMRFilterConfig9.SetNumberOfStreams
            Return 0
        End Function
        Public Function SetRenderingMode(Mode As VMR9Mode) As Integer Implements IVMRFilterConfig9.SetRenderingMode
            Return 0
        End Function
        Public Function SetVideoPosition(lpSRCRect As DsRect, lpDSTRect As DsRect) As Integer Implements IVMRWindowlessControl9.SetVideoPosition
            If lpDSTRect IsNot Nothing Then m_Dst = lpDSTRect
            Return 0
        End Function
        Public Function SetAspectRatioMode(AspectRatioMode As VMR9AspectRatioMode) As Integer Implements IVMRWindowlessControl9.SetAspectRatioMode
            Return 0
        End Function
        Public Function SetVideoClippingWindow(hwnd As IntPtr) As Integer Implements IVMRWindowlessControl9.SetVideoClippingWindow
            Return 0
        End Function
        Public Function RepaintVideo(hwnd As IntPtr, hdc As IntPtr) As Integer Implements IVMRWindowlessControl9.RepaintVideo
            Return 0
        End Function
        Public Function DisplayModeChanged() As Integer Implements IVMRWindowlessControl9.DisplayModeChanged
            Return 0
        End Function
        Public Function GetCurrentImage(ByRef lpDib As IntPtr) As Integer Implements IVMRWindowlessControl9.GetCurrentImage
            If m_Dst Is Nothing OrElse m_Dst.right - m_Dst.left <= 0 OrElse m_Dst.bottom - m_Dst.top <= 0 Then Return DsError.E_FAIL
            Dim hdr As New BitmapInfoHeader
            hdr.Size = Marshal.SizeOf(GetType(BitmapInfoHeader))
            hdr.Width = m_Dst.right - m_Dst.left
            hdr.Height = m_Dst.bottom - m_Dst.top
            hdr.Planes = 1
            hdr.BitCount = 32
            hdr.ImageSize = 4 * hdr.Width * hdr.Height
            lpDib = Marshal.AllocCoTaskMem(hdr.Size + hdr.ImageSize)
            Marshal.StructureToPtr(hdr, lpDib, False)
            ' Black pixels; the fourth (unused) byte is set so GDI+ on Mono, which reads it as alpha, shows them.
            Dim px(hdr.Width * hdr.Height - 1) As Integer
            For i As Integer = 0 To px.Length - 1
                px(i) = &HFF000000
            Next
            Marshal.Copy(px, 0, New IntPtr(lpDib.ToInt64() + hdr.Size), px.Length)
            Return 0
        End Function
    End Class

    ''' <summary>Capture graph builder: records the streams it is asked to render in its graph.</summary>
    Public Class CaptureGraphBuilder2
        Implements ICaptureGraphBuilder2
        Private m_Graph As FilterGraph
        Public Function SetFiltergraph(pfg As IGraphBuilder) As Integer Implements ICaptureGraphBuilder2.SetFiltergraph
            ' Only this stub's FilterGraph is accepted, and any other graph gives E_NOINTERFACE;
            ' the real builder accepts any IGraphBuilder.
            m_Graph = TryCast(pfg, FilterGraph)
            Return If(m_Graph Is Nothing, DsError.E_NOINTERFACE, 0)
        End Function
        Public Function RenderStream(PinCategory As DsGuid, MediaType As DsGuid, pSource As Object, pfCompressor As IBaseFilter, pfRenderer As IBaseFilter) As Integer Implements ICaptureGraphBuilder2.RenderStream
            If m_Graph Is Nothing Then Return DsError.E_FAIL
            Dim src As IBaseFilter = TryCast(pSource, IBaseFilter)
            If src Is Nothing Then Return DsError.E_POINTER
            ' Nothing is built downstream, and the category, media type, compressor and renderer
            ' are ignored, unlike the real builder, which adds and connects a renderer.
            m_Graph.MarkRendered(src)
            Return 0
        End Function
    End Class

    ''' <summary>Filter graph manager. Keeps the filters and pin connections; Run starts the sample
    ''' sources in it; a graph playing a file (RenderFile or a loaded File Source) or with nothing
    ''' connected posts Complete.</summary>
    Public Class FilterGraph
        Implements IFilterGraph2, IMediaControl, IMediaEventEx, IVideoWindow
        Private ReadOnly m_Filters As New List(Of IBaseFilter)
        Private ReadOnly m_Events As New Queue(Of EventCode)
        Private ReadOnly m_Lock As New Object
        Private m_PlaysMedia As Boolean
        Private m_Duration As TimeSpan
        Private m_EndTimer As Timer
        Private m_Running As Boolean

        Public Function AddFilter(pFilter As IBaseFilter, pName As String) As Integer Implements IFilterGraph.AddFilter
            If pFilter Is Nothing Then Return DsError.E_POINTER
            Dim f As DsFilter = TryCast(pFilter, DsFilter)
            If f IsNot Nothing Then f.Name = pName : f.Graph = Me
            SyncLock m_Lock
                m_Filters.Add(pFilter)
            End SyncLock
            Return 0
        End Function

        Public Function ConnectDirect(ppinOut As IPin, ppinIn As IPin, pmt As AMMediaType) As Integer Implements IFilterGraph.ConnectDirect
            If ppinOut Is Nothing OrElse ppinIn Is Nothing Then Return DsError.E_POINTER
            Dim a As Pin = TryCast(ppinOut, Pin), b As Pin = TryCast(ppinIn, Pin)
            ' No media type is negotiated and pin directions are not checked, so any two free pins
            ' connect; the real ConnectDirect fails for pins that cannot agree on a type.
            If (a IsNot Nothing AndAlso a.ConnectedTo IsNot Nothing) OrElse (b IsNot Nothing AndAlso b.ConnectedTo IsNot Nothing) Then Return DsError.VFW_E_ALREADY_CONNECTED
            If a IsNot Nothing Then a.ConnectedTo = ppinIn
            If b IsNot Nothing Then b.ConnectedTo = ppinOut
            Return 0
        End Function

        Public Function RenderFile(lpcwstrFile As String, lpcwstrPlayList As String) As Integer Implements IGraphBuilder.RenderFile
            ' Unlike the real RenderFile, this adds no parser, decoder or renderer, only a source
            ' named after the path, and it ignores the playlist argument.
            Dim src As New AsyncReader
            Dim hr As Integer = src.Load(lpcwstrFile, Nothing)
            If hr < 0 Then Return hr
            AddFilter(src, lpcwstrFile)
            MarkRendered(src)
            Return 0
        End Function

        Friend Sub MarkRendered(src As IBaseFilter)
            Dim f As DsFilter = TryCast(src, DsFilter)
            If f IsNot Nothing Then
                For Each p As Pin In f.Pins
                    If p.Dir = PinDirection.Output AndAlso p.ConnectedTo Is Nothing Then p.ConnectedTo = p
                Next
            End If
            Dim r As AsyncReader = TryCast(src, AsyncReader)
            If r IsNot Nothing AndAlso r.FileName IsNot Nothing Then
                m_PlaysMedia = True
                If r.Duration > m_Duration Then m_Duration = r.Duration
            End If
        End Sub

        Public Function Run() As Integer Implements IMediaControl.Run
            SyncLock m_Lock
                If m_Running Then Return 0
                m_Running = True
                For Each f In m_Filters
                    Dim s = TryCast(f, GenericSampleSourceFilterClasses.GenericSampleSourceFilter)
                    If s IsNot Nothing Then s.StartStreaming()
                Next
                ' Nothing is decoded here: the stream ends when its playing time has passed, at once
                ' for a graph with nothing connected.
                If m_PlaysMedia OrElse Not m_Filters.Exists(Function(f) TypeOf f Is DsFilter AndAlso CType(f, DsFilter).Pins.Exists(Function(p) CType(p, Pin).ConnectedTo IsNot Nothing)) Then
                    If m_Duration > TimeSpan.Zero Then
                        m_EndTimer = New Timer(Sub(o)
                                                   SyncLock m_Lock
                                                       If m_Running Then Post(EventCode.Complete)
                                                   End SyncLock
                                               End Sub, Nothing, m_Duration, Timeout.InfiniteTimeSpan)
                    Else
                        Post(EventCode.Complete)
                    End If
                End If
            End SyncLock
            Return 0
        End Function

        Public Function [Stop]() As Integer Implements IMediaControl.Stop
            SyncLock m_Lock
                m_Running = False
                If m_EndTimer IsNot Nothing Then m_EndTimer.Dispose() : m_EndTimer = Nothing
                For Each f In m_Filters
                    Dim s = TryCast(f, GenericSampleSourceFilterClasses.GenericSampleSourceFilter)
                    If s IsNot Nothing Then s.StopStreaming()
                Next
                m_Events.Clear()
            End SyncLock
            Return 0
        End Function

        Public Function StopWhenReady() As Integer Implements IMediaControl.StopWhenReady
            ' Stops at once, without the pause to cue data that the real StopWhenReady makes
            ' first.
            Return [Stop]()
        End Function

        Private Sub Post(code As EventCode)
            m_Events.Enqueue(code)
            Monitor.PulseAll(m_Lock)
        End Sub

        Public Function GetEvent(ByRef lEventCode As EventCode, ByRef lParam1 As IntPtr, ByRef lParam2 As IntPtr, msTimeout As Integer) As Integer Implements IMediaEvent.GetEvent
            SyncLock m_Lock
                If m_Events.Count = 0 AndAlso msTimeout <> 0 Then Monitor.Wait(m_Lock, msTimeout)
                If m_Events.Count = 0 Then Return DsError.E_ABORT
                lEventCode = m_Events.Dequeue()
                ' Event parameters are always zero in this stub, so FreeEventParams has nothing to
                ' release.
                lParam1 = IntPtr.Zero : lParam2 = IntPtr.Zero
                Return 0
            End SyncLock
        End Function

        Public Function FreeEventParams(lEvCode As EventCode, lParam1 As IntPtr, lParam2 As IntPtr) As Integer Implements IMediaEvent.FreeEventParams
            Return 0
        End Function

        ''' <summary>
        ''' Ignored: no window message is ever posted, so events come only through GetEvent, unlike
        ''' the real graph, which posts lMsg to the window.
        ''' </summary>
        Public Function SetNotifyWindow(hwnd As IntPtr, lMsg As Integer, lInstanceData As IntPtr) As Integer Implements IMediaEventEx.SetNotifyWindow
            Return 0
        End Function

        ''' <summary>
        ''' Each IVideoWindow call here accepts anything and does nothing, because there is no video
        ''' window to style, show, parent or move.
        ''' </summary>
        Public Function put_WindowStyle(windowStyle As WindowStyle) As Integer Implements IVideoWindow.put_WindowStyle
            Return 0
        End Function
        Public Function put_WindowStyleEx(windowStyleEx As WindowStyleEx) As Integer Implements IVideoWindow.put_WindowStyleEx
            Return 0
        End Function
        Public Function put_Visible(visibility As OABool) As Integer Implements IVideoWindow.put_Visible
            Return 0
        End Function
        Public Function put_Owner(owner As IntPtr) As Integer Implements IVideoWindow.put_Owner
            Return 0
        End Function
        Public Function SetWindowPosition(left As Integer, top As Integer, width As Integer, height As Integer) As Integer Implements IVideoWindow.SetWindowPosition
            Return 0
        End Function
        Public Function NotifyOwnerMessage(hwnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As Integer Implements IVideoWindow.NotifyOwnerMessage
            Return 0
        End Function
    End Class

    ''' <summary>A media sample over an unmanaged buffer, handed to a sample source's callback.</summary>
    Friend Class MediaSample
        Implements IMediaSample
        Friend ReadOnly Buffer As IntPtr
        Friend ReadOnly Size As Integer
        Friend Sub New(size As Integer)
            Me.Size = size
            Buffer = Marshal.AllocHGlobal(Math.Max(size, 1))
        End Sub
        Public Function GetPointer(ByRef ppBuffer As IntPtr) As Integer Implements IMediaSample.GetPointer
            ppBuffer = Buffer
            Return 0
        End Function
        Public Function GetSize() As Integer Implements IMediaSample.GetSize
            Return Size
        End Function
        Public Function SetTime(pTimeStart As DsLong, pTimeEnd As DsLong) As Integer Implements IMediaSample.SetTime
            Return 0
        End Function
        Public Function SetSyncPoint(bIsSyncPoint As Boolean) As Integer Implements IMediaSample.SetSyncPoint
            Return 0
        End Function
        ''' <summary>
        ''' Timestamps, sync point and actual data length are discarded here, not stored as in a
        ''' real sample.
        ''' </summary>
        Public Function SetActualDataLength(len As Integer) As Integer Implements IMediaSample.SetActualDataLength
            Return 0
        End Function
        Friend Sub Free()
            Marshal.FreeHGlobal(Buffer)
        End Sub
    End Class

End Namespace

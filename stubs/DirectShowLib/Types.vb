' Stands in for the DirectShowLib interop library (DirectShow, Windows only): the enums, GUIDs,
' structures, interfaces and helpers that 002_zenriTor and 005_SigmaG4 call. Plain managed code, no COM.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Namespace DirectShowLib

    Public Enum PinDirection
        Input = 0
        Output = 1
    End Enum

    Public Enum OABool
        [False] = 0
        [True] = -1
    End Enum

    <Flags>
    Public Enum WindowStyle
        Overlapped = &H0
        ClipChildren = &H2000000
        ClipSiblings = &H4000000
        Child = &H40000000
    End Enum

    <Flags>
    Public Enum WindowStyleEx
        Transparent = &H20
    End Enum

    Public Enum VMR9Mode
        Windowed = 1
        Windowless = 2
    End Enum

    Public Enum VMR9AspectRatioMode
        LetterBox = 1
    End Enum

    Public Enum EventCode
        Complete = 1
        UserAbort = 2
        ErrorAbort = 3
    End Enum

    Public Enum VfwCompressDialogs
        Config = 1
    End Enum

    ''' <summary>HRESULT values (not part of the original library; used as DirectShowLib.HRESULT.S_OK).</summary>
    Public Enum HRESULT
        S_OK = 0
    End Enum

    Public NotInheritable Class MediaType
        Public Shared ReadOnly Video As New Guid("73646976-0000-0010-8000-00AA00389B71")
        Public Shared ReadOnly Audio As New Guid("73647561-0000-0010-8000-00AA00389B71")
    End Class

    Public NotInheritable Class PinCategory
        Public Shared ReadOnly Capture As New Guid("fb6c4281-0353-11d1-905f-0000c0cc16ba")
    End Class

    Public NotInheritable Class FilterCategory
        Public Shared ReadOnly VideoInputDevice As New Guid("860BB310-5D01-11d0-BD3B-00A0C911CE86")
    End Class

    <StructLayout(LayoutKind.Sequential, Pack:=2)>
    Public Class BitmapInfoHeader
        Public Size As Integer
        Public Width As Integer
        Public Height As Integer
        Public Planes As Short
        Public BitCount As Short
        Public Compression As Integer
        Public ImageSize As Integer
        Public XPelsPerMeter As Integer
        Public YPelsPerMeter As Integer
        Public ClrUsed As Integer
        Public ClrImportant As Integer
    End Class

    ''' <summary>
    ''' Has no fields in this stub, unlike DirectShowLib, whose AMMediaType carries the major type,
    ''' subtype and format block; the calls in these stubs that take one ignore it.
    ''' </summary>
    Public Class AMMediaType
    End Class

    Public Class DsLong
        Private ReadOnly m_Value As Long
        Public Sub New(value As Long)
            m_Value = value
        End Sub
        Public Function ToInt64() As Long
            Return m_Value
        End Function
        Public Shared Widening Operator CType(value As Long) As DsLong
            Return New DsLong(value)
        End Operator
        Public Shared Widening Operator CType(value As DsLong) As Long
            Return value.m_Value
        End Operator
    End Class

    Public Class DsGuid
        Private ReadOnly m_Guid As Guid
        Public Sub New(g As Guid)
            m_Guid = g
        End Sub
        Public Shared Widening Operator CType(g As Guid) As DsGuid
            Return New DsGuid(g)
        End Operator
    End Class

    Public Class DsRect
        Public left, top, right, bottom As Integer
        Public Shared Widening Operator CType(r As Rectangle) As DsRect
            Return New DsRect With {.left = r.Left, .top = r.Top, .right = r.Right, .bottom = r.Bottom}
        End Operator
    End Class

    Public Structure DsCAUUID
        Public cElems As Integer
        Public pElems As IntPtr
    End Structure

    Public Structure PinInfo
        Public filter As IBaseFilter
        Public dir As PinDirection
        Public name As String
    End Structure

    Public Structure FilterInfo
        Public achName As String
        Public pGraph As IFilterGraph
    End Structure

    ''' <summary>
    ''' Declares only QueryPinInfo, whereas the library's IPin also has Connect, Disconnect,
    ''' ConnectedTo and more; IEnumPins, IBaseFilter, IMediaControl and IMediaSample below likewise
    ''' hold only a few of the library's members.
    ''' </summary>
    Public Interface IPin
        Function QueryPinInfo(ByRef pInfo As PinInfo) As Integer
    End Interface

    Public Interface IEnumPins
        Function [Next](cPins As Integer, ppPins() As IPin, pcFetched As IntPtr) As Integer
    End Interface

    <Guid("56a86895-0ad4-11ce-b03a-0020af0ba770")>
    Public Interface IBaseFilter
        Function EnumPins(ByRef ppEnum As IEnumPins) As Integer
        Function QueryFilterInfo(ByRef pInfo As FilterInfo) As Integer
    End Interface

    Public Interface IMediaSample
        Function GetPointer(ByRef ppBuffer As IntPtr) As Integer
        Function GetSize() As Integer
        Function SetTime(pTimeStart As DsLong, pTimeEnd As DsLong) As Integer
        Function SetSyncPoint(bIsSyncPoint As Boolean) As Integer
        Function SetActualDataLength(len As Integer) As Integer
    End Interface

    Public Interface IFilterGraph
        Function AddFilter(pFilter As IBaseFilter, pName As String) As Integer
        Function ConnectDirect(ppinOut As IPin, ppinIn As IPin, pmt As AMMediaType) As Integer
    End Interface

    Public Interface IGraphBuilder
        Inherits IFilterGraph
        Function RenderFile(lpcwstrFile As String, lpcwstrPlayList As String) As Integer
    End Interface

    Public Interface IFilterGraph2
        Inherits IGraphBuilder
    End Interface

    Public Interface ICaptureGraphBuilder2
        Function SetFiltergraph(pfg As IGraphBuilder) As Integer
        Function RenderStream(PinCategory As DsGuid, MediaType As DsGuid, pSource As Object, pfCompressor As IBaseFilter, pfRenderer As IBaseFilter) As Integer
    End Interface

    Public Interface IMediaControl
        Function Run() As Integer
        Function [Stop]() As Integer
        Function StopWhenReady() As Integer
    End Interface

    Public Interface IMediaEvent
        Function GetEvent(ByRef lEventCode As EventCode, ByRef lParam1 As IntPtr, ByRef lParam2 As IntPtr, msTimeout As Integer) As Integer
        Function FreeEventParams(lEvCode As EventCode, lParam1 As IntPtr, lParam2 As IntPtr) As Integer
    End Interface

    Public Interface IMediaEventEx
        Inherits IMediaEvent
        Function SetNotifyWindow(hwnd As IntPtr, lMsg As Integer, lInstanceData As IntPtr) As Integer
    End Interface

    Public Interface IVideoWindow
        Function put_WindowStyle(windowStyle As WindowStyle) As Integer
        Function put_WindowStyleEx(windowStyleEx As WindowStyleEx) As Integer
        Function put_Visible(visibility As OABool) As Integer
        Function put_Owner(owner As IntPtr) As Integer
        Function SetWindowPosition(left As Integer, top As Integer, width As Integer, height As Integer) As Integer
        Function NotifyOwnerMessage(hwnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As Integer
    End Interface

    Public Interface IFileSourceFilter
        Function Load(pszFileName As String, pmt As AMMediaType) As Integer
    End Interface

    Public Interface IVMRFilterConfig9
        Function SetNumberOfStreams(dwMaxStreams As Integer) As Integer
        Function SetRenderingMode(Mode As VMR9Mode) As Integer
    End Interface

    Public Interface IVMRWindowlessControl9
        Function SetVideoPosition(lpSRCRect As DsRect, lpDSTRect As DsRect) As Integer
        Function SetAspectRatioMode(AspectRatioMode As VMR9AspectRatioMode) As Integer
        Function SetVideoClippingWindow(hwnd As IntPtr) As Integer
        Function RepaintVideo(hwnd As IntPtr, hdc As IntPtr) As Integer
        Function DisplayModeChanged() As Integer
        Function GetCurrentImage(ByRef lpDib As IntPtr) As Integer
    End Interface

    ''' <summary>
    ''' No filter in these stubs implements this interface or IAMVfwCompressDialogs, so casting any
    ''' filter to either fails and no property page or compressor dialog can be shown, where real
    ''' filters that offer them do.
    ''' </summary>
    Public Interface ISpecifyPropertyPages
        Function GetPages(ByRef pPages As DsCAUUID) As Integer
    End Interface

    Public Interface IAMVfwCompressDialogs
        Function ShowDialog(iDialog As VfwCompressDialogs, hwnd As IntPtr) As Integer
    End Interface

    ''' <summary>A device of a category. There are no DirectShow devices here, so none is ever listed.</summary>
    Public Class DsDevice
        Implements IDisposable
        Private ReadOnly m_Name As String
        Private ReadOnly m_Mon As IMoniker
        Private Sub New(name As String, mon As IMoniker)
            m_Name = name
            m_Mon = mon
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return m_Name
            End Get
        End Property
        Public ReadOnly Property Mon As IMoniker
            Get
                Return m_Mon
            End Get
        End Property
        Public Shared Function GetDevicesOfCat(FilterCategory As Guid) As DsDevice()
            Return New DsDevice() {}
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Running-object-table entry for graph inspection tools; nothing to register with here.</summary>
    Public Class DsROTEntry
        Implements IDisposable
        Public Sub New(graph As IFilterGraph)
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public NotInheritable Class DsError
        Friend Const E_POINTER As Integer = &H80004003
        Friend Const E_FAIL As Integer = &H80004005
        Friend Const E_ABORT As Integer = &H80004004
        Friend Const E_NOINTERFACE As Integer = &H80004002
        Friend Const FILE_NOT_FOUND As Integer = &H80070002
        Friend Const VFW_E_ALREADY_CONNECTED As Integer = &H80040204

        ''' <summary>
        ''' Knows only the codes these stubs return; the library asks DirectShow for the message
        ''' text, while here any other code comes back as "Error 0x" followed by its eight hex
        ''' digits.
        ''' </summary>
        Public Shared Function GetErrorText(hr As Integer) As String
            Select Case hr
                Case 0 : Return "No error."
                Case E_POINTER : Return "Invalid pointer."
                Case E_FAIL : Return "Unspecified error."
                Case E_NOINTERFACE : Return "No such interface supported."
                Case FILE_NOT_FOUND : Return "The system cannot find the file specified."
                Case VFW_E_ALREADY_CONNECTED : Return "The pin is already connected."
                Case Else : Return "Error 0x" & hr.ToString("X8")
            End Select
        End Function

        Public Shared Sub ThrowExceptionForHR(hr As Integer)
            If hr < 0 Then Throw New COMException(GetErrorText(hr), hr)
        End Sub
    End Class

    Public NotInheritable Class DsUtils
        ''' <summary>Releases the filter reference a PinInfo holds; managed references need nothing.</summary>
        Public Shared Sub FreePinInfo(pinInfo As PinInfo)
            pinInfo.filter = Nothing
        End Sub
    End Class

    Public NotInheritable Class DsFindPin
        Public Shared Function ByDirection(vSource As IBaseFilter, vDir As PinDirection, iIndex As Integer) As IPin
            For Each p As IPin In AllPins(vSource)
                Dim info As New PinInfo
                p.QueryPinInfo(info)
                If info.dir = vDir Then
                    If iIndex = 0 Then Return p
                    iIndex -= 1
                End If
            Next
            Return Nothing
        End Function

        Public Shared Function ByName(vSource As IBaseFilter, vPinName As String) As IPin
            For Each p As IPin In AllPins(vSource)
                Dim info As New PinInfo
                p.QueryPinInfo(info)
                If info.name = vPinName Then Return p
            Next
            Return Nothing
        End Function

        Private Shared Function AllPins(f As IBaseFilter) As List(Of IPin)
            Dim l As New List(Of IPin)
            Dim en As IEnumPins = Nothing
            If f Is Nothing OrElse f.EnumPins(en) < 0 Then Return l
            Dim one(0) As IPin
            While en.Next(1, one, IntPtr.Zero) = 0
                l.Add(one(0))
            End While
            Return l
        End Function
    End Class

End Namespace

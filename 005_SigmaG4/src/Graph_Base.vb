' Supplies the DirectShow plumbing shared by the graph classes: creating and registering a filter
' graph, starting and stopping it, and releasing it on Dispose. Subclasses build their graph
' between Begin_CreateGraph, which creates the graph and a capture graph builder, and
' end_CreateGraph, which releases the builder, so pBuilder is usable only in between. Shared
' helpers find pins by name, create filters from moniker display names or device friendly names,
' and turn failing HRESULTs into exceptions through checkHR. Dispose stops the graph and then
' calls the overridable Graph_Dispose, so subclass cleanup runs before the graph is released.
Imports System.Runtime.InteropServices
Imports DirectShowLib
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices.ComTypes

Public MustInherit Class Graph_Base
    Implements IDisposable

    Public Const S_OK As Integer = &H0

    Public Const VFW_E_UNSUPPORTED_AUDIO As Integer = -2147220900
    Public Const E_FAIL As Integer = -2147467259
    Public Const E_INVALIDARG As Integer = -2147483645
    Public Const VFW_S_STATE_INTERMEDIATE As Integer = &H40237
    Public Const E_NOINTERFACE As Integer = &H80000004


    Private D As Integer = Convert.ToInt32("0X8000", 16)
    ''' <summary>
    ''' One above 0x8000, the first value of the application-defined window message range.
    ''' </summary>
    Public WM_GRAPHNOTIFY As Integer = D + &H1


    Protected pBuilder As ICaptureGraphBuilder2 = Nothing
    Public Graph As IFilterGraph2 = Nothing
    Protected _rot As DsROTEntry = Nothing
    Protected _IsStarted As Boolean
    Private disposedValue As Boolean = False
    Public Declare Function CreateBindCtx Lib "ole32.dll" (ByVal reserved As Int32,
ByRef ppbc As IBindCtx) As Int32
    Public Declare Function _
MkParseDisplayName Lib "ole32.dll" (ByVal pcb As IBindCtx, <MarshalAs(UnmanagedType.LPWStr)> ByVal szUserName As String,
ByRef pchEaten As Int32, ByRef ppmk As IMoniker) As Int32
    Protected ReadOnly Property videowindow As IVideoWindow
        Get
            Return TryCast(Graph, IVideoWindow)
        End Get
    End Property

    ReadOnly Property IsStarted As Boolean
        Get
            Return _IsStarted
        End Get
    End Property


    Public Sub Graph_Start()


        ' The flag is set before Run and cleared if the call throws, so a repeated call on a
        ' running graph does nothing and a failed start leaves IsStarted False.
        If (_IsStarted = False) Then
            _IsStarted = True
            Try
                CType(Graph, IMediaControl).Run()
            Catch ex As Exception
                _IsStarted = False
            End Try

        End If

    End Sub

    Public Sub Graph_Stop()
        If (Me._IsStarted) Then
            Try
                CType(Graph, IMediaControl).Stop()
                ' Cleared only when Stop returns without throwing; after an exception the graph is
                ' still treated as started.
                _IsStarted = False
            Catch ex As Exception
            End Try
        End If


    End Sub

    Protected Sub Begin_CreateGraph()
        Graph = New FilterGraph()
        ' Registers the graph in the running object table so external graph tools can inspect it;
        ' Local_Obj_Release removes the entry.
        _rot = New DsROTEntry(Graph)
        pBuilder = New CaptureGraphBuilder2
        Dim hr As Integer = pBuilder.SetFiltergraph(Graph)
        checkHR(hr, "Can't SetFiltergraph")
    End Sub
    'the class specific graph creation code creates the filters, adds them to the graph then
    Protected Sub end_CreateGraph()
        ' The builder is released here, so every RenderStream call must come before
        ' end_CreateGraph.
        ReleaseCOMObj(pBuilder)
    End Sub
    Private Sub Local_Obj_Release()

        If _rot IsNot Nothing Then
            _rot.Dispose()
            _rot = Nothing
        End If
    End Sub

    Protected Overridable Sub CreateGraph()

    End Sub
    Protected Overridable Sub Graph_Dispose()
        Local_Obj_Release()
        ' Overrides release their own objects and then call this, which drops the ROT registration
        ' before the graph reference.
        ReleaseCOMObj(Graph)
    End Sub
    Public Shared Sub checkHR(hr As Integer, msg As String)
        ' Only negative HRESULTs count as failures; success codes such as VFW_S_STATE_INTERMEDIATE
        ' pass through.
        If hr < 0 Then
            Debug.WriteLine(msg)
            DsError.ThrowExceptionForHR(hr)
        End If

    End Sub
    Public Shared Function GetPin(filter As IBaseFilter, pinname As String) As IPin

        Dim enumpins As IEnumPins = Nothing
        Dim hr As Integer = filter.EnumPins(enumpins)
        checkHR(hr, "Can't enumerate pins")
        ' Four bytes receive the fetched count from IEnumPins.Next, which is asked for one pin per
        ' call.
        Dim f As IntPtr = Marshal.AllocCoTaskMem(4)
        Dim pins(0) As IPin
        Try
            While enumpins.Next(1, pins, f) = 0
                Dim pininfo As New PinInfo

                pins(0).QueryPinInfo(pininfo)
                Dim found As Boolean = pininfo.name = pinname
                DsUtils.FreePinInfo(pininfo)
                ' The matching pin is returned still referenced, so the caller owns it; each
                ' non-matching pin is released before the next fetch.
                If found Then
                    Return pins(0)
                End If
                ReleaseCOMObj(pins(0))
            End While
        Finally
            Marshal.FreeCoTaskMem(f)
            ReleaseCOMObj(enumpins)
        End Try
        ' Reached only when enumeration ends without a match; the negative code makes checkHR
        ' throw, so the Return below is not reached.
        checkHR(-1, "Pin not found")
        Return Nothing
    End Function
    Public Shared Sub ReleaseCOMObj(obj As Object)

        If (Not obj Is Nothing) Then
            If Marshal.IsComObject(obj) Then Marshal.ReleaseComObject(obj)
            obj = Nothing
        End If
    End Sub
    Public Shared Function CreateFilter(displayName As String) As IBaseFilter
        Dim hr As Integer = 0
        Dim bindCtx As IBindCtx = Nothing
        Dim moniker As IMoniker = Nothing
        Dim eaten As Integer
        Dim result As IBaseFilter = Nothing
        Try
            hr = CreateBindCtx(0, bindCtx)
            Marshal.ThrowExceptionForHR(hr)
            ' The display name is parsed into a moniker that is bound straight to IBaseFilter;
            ' both COM helpers are released in Finally even when binding fails.
            hr = MkParseDisplayName(bindCtx, displayName, eaten, moniker)
            Marshal.ThrowExceptionForHR(hr)
            Dim filterId As Guid = GetType(IBaseFilter).GUID
            Dim comObj As Object = Nothing
            moniker.BindToObject(bindCtx, Nothing, filterId, comObj)
            result = CType(comObj, IBaseFilter)
        Finally
            If Not bindCtx Is Nothing Then
                Marshal.ReleaseComObject(bindCtx)
            End If
            If (Not moniker Is Nothing) Then
                Marshal.ReleaseComObject(moniker)
            End If
        End Try
        Return result
    End Function
    Public Shared Function CreateFilter(category As Guid, friendlyname As String) As IBaseFilter


        Dim source As Object = Nothing
        Dim iid As Guid = GetType(IBaseFilter).GUID
        Dim devices As DsDevice() = DsDevice.GetDevicesOfCat(category)
        Try
            For Each device As DsDevice In devices
                ' The first device whose friendly name compares equal is bound; if none matches,
                ' source stays Nothing and Nothing is returned.
                If device.Name.CompareTo(friendlyname) = 0 Then
                    device.Mon.BindToObject(Nothing, Nothing, iid, source)
                    Exit For
                End If
            Next
        Finally
            ' Every enumerated DsDevice is disposed, including the matched one, after its moniker
            ' has been bound.
            For Each device As DsDevice In devices
                device.Dispose()
            Next
        End Try
        Return source
    End Function

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Try
                    If Graph IsNot Nothing Then
                        With CType(Graph, IMediaControl)
                            ' The graph leaves the running state before Graph_Dispose releases its
                            ' filters; any error here is only written to debug output.
                            .Stop()
                        End With
                        Graph_Dispose()
                        GC.Collect()
                    End If
                Catch ex As Exception
                    Debug.WriteLine(ex.Message)
                End Try

            End If

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class

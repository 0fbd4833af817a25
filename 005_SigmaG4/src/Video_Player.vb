' Plays a media file through a DirectShow graph that renders video into a windowless VMR9 helper
' attached to a given window handle. The constructor builds the graph, choosing an AVI path or a
' generic path by file extension, and cleans up before rethrowing if building fails. Play_Start
' runs the graph and starts frame delivery either through a timed callback or through a frmLayer1;
' Play_Stop stops the graph and releases it with the renderer helper.
Imports DirectShowLib
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices.ComTypes
Public Class Video_Player
    Inherits Graph_Base
    Private _play_Status As Integer
    Private _filename As String
    Public _Vmr9 As BMPVMR9RenderLessHelper

    Private IsLayer As Boolean
    Public Sub New(filename As String, hdl As IntPtr, Dst_rect As Rectangle)
        _filename = filename
        Try
            BuildGraph(_filename, hdl, Dst_rect)
        Catch
            Try
                ' When the helper was never created only the base cleanup runs, because the
                ' override's Local_Obj_Release would call Dispose on Nothing; cleanup errors are
                ' ignored so Throw rethrows the original exception.
                If _Vmr9 Is Nothing Then MyBase.Graph_Dispose() Else Graph_Dispose()
            Catch
            End Try
            Throw
        End Try
    End Sub

    ReadOnly Property play_status As Integer
        Get
            Return _play_Status
        End Get
    End Property


    Public Sub Play_Start(milliseconds As Integer, pVmr9RequestDrawBitmapCB As VMR9RequestDrawBitMapCallBack) 'Starts The Player Interval In Milliseconds    
        Graph_Start()
        If milliseconds > 0 Then
            _Vmr9.SetAutoRefreshBMPInterval(milliseconds, pVmr9RequestDrawBitmapCB)
        End If
        IsLayer = False
    End Sub

    Public Sub Play_Start(milliseconds As Integer, layer As frmLayer1) 'Starts The Player Interval In Milliseconds    
        Graph_Start()
        ' With zero or a negative interval the graph still runs, but no drawing starts and IsLayer
        ' keeps its earlier value.
        If milliseconds > 0 Then
            layer.Visible = True
            layer.startVideo(milliseconds, _Vmr9)
            IsLayer = True
        End If

    End Sub

    Public Sub Play_Stop()
        If IsLayer = False Then
        Else
            _Vmr9.SetAutoRefreshBMPInterval(0, Nothing)
        End If
        ' After Graph_Stop the graph and renderer helper are released, so this player cannot be
        ' started again.
        Graph_Stop()
        'terminates the threaded loop to update current time and 
        'detach the window
        Graph_Dispose()
    End Sub
    Private Sub BuildGraph(Filename As String, hdl As IntPtr, Dst_rect As Rectangle)
        Me.Begin_CreateGraph()


        ' The renderer gets the destination size at origin 0,0 and is added to the graph before
        ' rendering, so RenderStream can connect to it.
        _Vmr9 = New BMPVMR9RenderLessHelper(Dst_rect.Width, Dst_rect.Height, hdl)
        checkHR(Graph.AddFilter(CType(_Vmr9.vmr, IBaseFilter), "VMR9 Video Renderer"), "Can't add Video Renderer to graph")

        ' The comparison is case-sensitive, so a name ending in .AVI takes the generic path.
        If Filename.EndsWith(".avi") Then 'different rendering when is .avi file
            BuildGraph_AVI(Filename, hdl, Dst_rect)
        Else
            BuildGraph_Generic(Filename, hdl, Dst_rect)
        End If


        'in case of decklink we need to add different filters before 
        ' this code 
        end_CreateGraph()

    End Sub
    Private Sub BuildGraph_AVI(Filename As String, hdl As IntPtr, Dst_rect As Rectangle)

        Dim hr As Integer = 0
        Dim srcFilter As IBaseFilter = addfiletograph(Filename)
        ' Adding the converter up front makes it available to RenderStream when it connects the
        ' source towards the renderer.
        Dim Col_Sp_Cv1 As IBaseFilter = New Colour() 'Color Space Converter    
        checkHR(Graph.AddFilter(Col_Sp_Cv1, "Color Space Converter1"), "Can't add Color Space Converter1 to graph")

        hr = pBuilder.RenderStream(Nothing, Nothing, srcFilter, Nothing, CType(_Vmr9.vmr, IBaseFilter))
        Me.checkHR(hr, "error rendering Video graph " & Filename)
        Try
            ' Audio is optional: a failure here is caught, so a file without a usable audio stream
            ' still plays its video.
            hr = pBuilder.RenderStream(Nothing, MediaType.Audio, srcFilter, Nothing, Nothing)
            Me.checkHR(hr, "error rendering Audio graph " & Filename)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub BuildGraph_Generic(Filename As String, hdl As IntPtr, Dst_rect As Rectangle)

        Dim hr As Integer = 0
        Dim srcFilter As IBaseFilter = addfiletograph(Filename)

        hr = pBuilder.RenderStream(Nothing, Nothing, srcFilter, Nothing, CType(_Vmr9.vmr, IBaseFilter))
        Me.checkHR(hr, "error rendering Video graph " & Filename)
        Try
            hr = pBuilder.RenderStream(Nothing, MediaType.Audio, srcFilter, Nothing, Nothing)
            Me.checkHR(hr, "error rendering Audio graph " & Filename)
        Catch ex As Exception
        End Try

    End Sub
    Private Function addfiletograph(srcfile As String) As IBaseFilter

        Dim srcFilter As IBaseFilter = New AsyncReader()
        Me.checkHR(Graph.AddFilter(srcFilter, "File Source (Async.)"), "Can't add File Source (Async.) to graph")
        Dim pInterface As IFileSourceFilter = TryCast(srcFilter, IFileSourceFilter)
        If pInterface Is Nothing Then
            ' 0x80004002 is E_NOINTERFACE, a negative HRESULT, so checkHR throws here.
            checkHR(&H80004002, "Can't get IFileSourceFilter")
        End If

        Me.checkHR(pInterface.Load(srcfile, Nothing), "Can't load file")
        Return srcFilter
    End Function

    Private Sub Local_Obj_Release()

        _Vmr9.Dispose()
        _Vmr9 = Nothing

    End Sub


    Protected Overrides Sub Graph_Dispose()
        ' The renderer helper is disposed first, then the base releases the ROT entry and the
        ' graph.
        Local_Obj_Release()
        MyBase.Graph_Dispose()
    End Sub

End Class

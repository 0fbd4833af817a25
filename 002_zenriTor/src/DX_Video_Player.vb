Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports DirectShowLib

''' <summary>
''' Replay Video custom class 
''' </summary>
''' <remarks></remarks>
Public Class DX_Video_Player
    Inherits DX_Graph_Base
    Private _play_Status As Integer
    Private _filename As String
    Public _Vmr9 As BMPVMR9RenderLessHelper
    Private IsLayer As Boolean
    Private medevt As IMediaEvent


    ''' <summary>
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="dst_rect"></param>
    ''' <remarks></remarks>
    Public Sub DrawVmr9Bmp(ByVal g As Graphics, ByVal dst_rect As Rectangle)

    End Sub

    ''' <summary>
    ''' </summary>
    ''' <param name="filename"></param>
    ''' <param name="hdl"></param>
    ''' <param name="Dst_rect"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal filename As String, ByVal hdl As IntPtr, ByVal Dst_rect As Rectangle)
        MyBase.New()
        _filename = filename


        ' The graph is built in the constructor, so a file that fails to load still gives a
        ' player; it just has nothing connected to the renderer.
        BuildGraph(_filename, hdl, Dst_rect)

    End Sub

    ''' <summary>
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property play_status() As Integer
        Get
            Return _play_Status
        End Get
    End Property

    ''' <summary>
    ''' Start play Unit 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Play_Start(ByVal milliseconds As Integer, ByVal pVmr9RequestDrawBitmapCB As VMR9RequestDrawBitMapCallBack)
        ' The graph is started before the refresh timer, so the first frame request does not come
        ' before the graph runs.
        Graph_Start()
        ' A zero or negative interval starts playback without frames being passed to the callback.
        If milliseconds > 0 Then
            _Vmr9.SetAutoRefreshBMPInterval(milliseconds, pVmr9RequestDrawBitmapCB)
        End If

        ' Play_Stop turns the refresh timer off itself only when this is True. Otherwise the timer
        ' is stopped when Graph_Dispose disposes _Vmr9.
        IsLayer = False


    End Sub

    ''' <summary>
    ''' Stop play Unit
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Play_Stop()
        ' check play on previewmonitor or livemonitor
        If IsLayer Then
            _Vmr9.SetAutoRefreshBMPInterval(0, Nothing)
        End If

        ' Stop comes before dispose. After Play_Stop the renderer is Nothing and the graph is
        ' released, so this player cannot be started again.
        Graph_Stop()
        Graph_Dispose()

    End Sub

    ''' <summary>
    ''' Built Com graph object 
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub CreateGraph(ByVal Graph As DirectShowLib.IFilterGraph2, ByVal Builder As DirectShowLib.ICaptureGraphBuilder2)

    End Sub

    ''' <summary>
    ''' Build com graph 
    ''' </summary>
    ''' <param name="Filename"></param>
    ''' <param name="Dst_rect"></param>
    ''' <remarks></remarks>
    Private Sub BuildGraph(ByVal Filename As String, ByVal Dst_rect As Rectangle)
        ' A zero handle means no clipping window and no video position are set on the renderer.
        BuildGraph(Filename, IntPtr.Zero, Dst_rect)
    End Sub


    Private Sub BuildGraph(ByVal Filename As String, ByVal hdl As IntPtr, ByVal Dst_rect As Rectangle)
        Begin_CreateGraph()
        Try

            'vmr9 - Renderer
            _Vmr9 = New BMPVMR9RenderLessHelper(Dst_rect.Width, Dst_rect.Height, hdl)

            ' The renderer must already be in the graph, because both RenderStream calls below use
            ' it as the video sink.
            checkHR(Graph.AddFilter(_Vmr9.vmr, "VMR9 Video Renderer"), "Can't add Video Renderer to graph")


            ' Ok, finally ready to create the graph
            ' Figure out the audio/video codecs and deal with any necessary pre-connections
            If Filename.EndsWith(".avi") Then
                BuildGraph_AVI(Filename)
            Else
                BuildGraph_Generic(Filename)
            End If
        Catch
            Graph_Dispose()
            Throw
        Finally
            ' All done, release and close
            End_CreateGraph()
        End Try
    End Sub

    Private Sub BuildGraph_AVI(ByVal Filename As String)
        Dim hr As Integer = 0
        ' Build the File
        Dim bmpfilter As IBaseFilter = addfiletograph(Filename)
        ' If the file could not be loaded, nothing is connected and no error is raised.
        ' End_CreateGraph still runs.
        If bmpfilter IsNot Nothing Then
            ' The converter is only added to the graph, not wired by hand. RenderStream may use it
            ' when it connects the source to the VMR9.
            Dim pColour As IBaseFilter = New DirectShowLib.Colour
            checkHR(Graph.AddFilter(pColour, "Color Space Converter1"), "Can't add Color Space Converter1 to graph")

            ' Connect the video directly into the VMR9
            hr = m_Builder.RenderStream(Nothing, Nothing, bmpfilter, Nothing, _Vmr9.vmr)
            checkHR(hr, "error rendering Video graph " & Filename)

            ' Connect the audio into nothing
            Try
                ' A null sink lets the builder choose the audio renderer. Any exception, for
                ' example from a file with no audio stream, is caught below so video still plays.
                hr = m_Builder.RenderStream(Nothing, MediaType.Audio, bmpfilter, Nothing, Nothing)
                checkHR(hr, "error rendering Audio graph " & Filename)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub BuildGraph_Generic(ByVal Filename As String)
        Dim hr As Integer = 0
        ' Build the File
        Dim bmpfilter As IBaseFilter = addfiletograph(Filename)
        If bmpfilter IsNot Nothing Then
            ' Connect the video directly into the VMR9
            hr = m_Builder.RenderStream(Nothing, Nothing, bmpfilter, Nothing, _Vmr9.vmr)
            checkHR(hr, "error rendering Video graph " & Filename)

            ' Connect the audio into nothing
            Try
                hr = m_Builder.RenderStream(Nothing, MediaType.Audio, bmpfilter, Nothing, Nothing)
                checkHR(hr, "error rendering Audio graph " & Filename)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Add File Source filter to Play Graph 
    ''' </summary>
    ''' <param name="srcfile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function addfiletograph(ByVal srcfile As String) As IBaseFilter
        ' Every failure in here returns Nothing instead of throwing. Callers test for Nothing.
        Try
            'create instance of the base & querry interface
            Dim fsrc As IBaseFilter = New DirectShowLib.AsyncReader

            ' Add it to the graph
            Dim res As Integer = Graph.AddFilter(fsrc, "File Source (Async.)")
            checkHR(res, "Can't add File Source (Async.) to graph")

            ' Tell the source which file to play
            Dim fSpec As IFileSourceFilter = TryCast(fsrc, IFileSourceFilter)
            If fSpec Is Nothing Then
                ' E_NOINTERFACE
                checkHR(&H80004002, "Can't get IFileSourceFilter")
            End If

            res = fSpec.Load(srcfile, Nothing)
            checkHR(res, "Can't load file")
            Return fsrc
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#Region " Local Object Release "
    ''' <summary>
    ''' _Vmr9 is set to Nothing, so a second call does nothing.
    ''' </summary>
    Private Sub Local_Obj_Release()
        If _Vmr9 IsNot Nothing Then
            _Vmr9.Dispose()
            _Vmr9 = Nothing
        End If
    End Sub

    Protected Overrides Sub Graph_Dispose()
        Local_Obj_Release()
        ' The renderer helper is released before the base class tears down the graph.
        MyBase.Graph_Dispose()

    End Sub
#End Region

End Class

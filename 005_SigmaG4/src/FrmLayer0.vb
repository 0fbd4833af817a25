' Shows a live preview from a video capture device inside this form, using a DirectShow filter
' graph. startVideo runs the setup in a fixed order. GetInterfaces creates the graph and its
' builder and registers the form for graph event messages. SetupGraph adds the device and renders
' its capture pin. SetupVideoWindow makes the renderer window a child of the form. The graph is
' then published in the running object table and run. WndProc drains graph events and forwards
' messages to the renderer window, and Resize stops or restarts the preview. closeinterfaces,
' reached through stopvideo or myDispose, tears everything down and leaves the fields Nothing so
' startVideo can build a new graph.
Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Diagnostics
Imports DirectShowLib


Public Class FrmLayer0

    ''' <summary>
    ''' CurrentState is only ever set to Stopped or Running in this class.
    ''' </summary>
    Enum PlayState
        Stopped = 0
        Paused = 1
        Running = 2
        Init = 3
    End Enum


    ''' <summary>
    ''' Lets ChangePreviewState(True) skip calling Run when the graph was already run.
    ''' </summary>
    Dim CurrentState As PlayState = PlayState.Stopped

    ''' <summary>
    ''' Parsing "0X8000" in base 16 gives 32768, so WM_GRAPHNOTIFY is 32769. The same value must
    ''' reach both SetNotifyWindow and the Select in WndProc, or queued graph events are never
    ''' drained.
    ''' </summary>
    Dim D As Integer = Convert.ToInt32("0X8000", 16)
    Public WM_GRAPHNOTIFY As Integer = D + 1

    ''' <summary>
    ''' Kept after setup so setCaptureProperties can open this filter's property page.
    ''' </summary>
    Dim sourceFilter As IBaseFilter = Nothing
    ''' <summary>
    ''' VideoWindow, MediaControl and MediaEventEx are all casts of the same FilterGraph object
    ''' created in GetInterfaces; closeinterfaces releases each of them separately.
    ''' </summary>
    Dim VideoWindow As IVideoWindow = Nothing
    Dim MediaControl As IMediaControl = Nothing
    Dim MediaEventEx As IMediaEventEx = Nothing
    Dim GraphBuilder As IGraphBuilder = Nothing
    Dim CaptureGraphBuilder As ICaptureGraphBuilder2 = Nothing
    ''' <summary>
    ''' Publishes the graph in the running object table while it exists; it is disposed in
    ''' closeinterfaces.
    ''' </summary>
    Dim rot As DsROTEntry = Nothing


    ''' <summary>
    ''' Each step depends on the one before it: if SetupGraph returns False, the window, table entry
    ''' and Run are skipped. Exceptions from GetInterfaces or SetupVideoWindow end up in the Catch,
    ''' and interfaces already created stay assigned until closeinterfaces.
    ''' </summary>
    Private Sub CaptureVideo(ByVal devname As String)
        Dim hr As Integer = 0

        Try
            'Get DirectShow interfaces
            GetInterfaces()

            ' Build the graph
            If SetupGraph(devname) Then
                ' Is video size small enough?
                If SetupVideoWindow() Then
                    rot = New DsROTEntry(GraphBuilder)
                    ' I know I can start
                    If StartPlay() Then

                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("CaptureVideo:An unrecoverable error has occurred.With error : " + ex.ToString)

        End Try
    End Sub


    ''' <summary>
    ''' A negative HRESULT is a failure, so its error text is logged and then thrown; zero and
    ''' positive codes are logged as OK.
    ''' </summary>
    Private Shared Sub checkHR(ByVal hr As Integer, ByVal msg As String)
        If hr < 0 Then
            Debug.WriteLine(msg + DsError.GetErrorText(hr))
            DsError.ThrowExceptionForHR(hr)
        Else
            Debug.WriteLine(msg + " OK")
        End If
    End Sub

    ''' <summary>
    ''' The graph must be attached to the capture builder before RenderStream, which inserts filters
    ''' into the attached graph. Passing Nothing for the compressor and renderer lets the builder
    ''' add a default renderer, and that renderer is the window VideoWindow later controls. Any
    ''' failure shows a message and returns False.
    ''' </summary>
    Private Function SetupGraph(ByVal devname As String) As Boolean
        Dim hr As Integer = 0
        Dim res As Boolean = False
        hr = 0

        Dim smartTeeCapture As IBaseFilter = Nothing


        Try
            hr = CaptureGraphBuilder.SetFiltergraph(GraphBuilder)
            'Add the Capture filter to the Graph
            checkHR(hr, "Attach the filter graph to the capture graph :")
            ' Find the Capture device
            sourceFilter = FindCaptureDevice(devname)
            '
            hr = GraphBuilder.AddFilter(sourceFilter, "Video Capture")
            checkHR(hr, "Add capture filter to graph")
            '
            'Render the Capture pin.
            hr = CaptureGraphBuilder.RenderStream((PinCategory.Capture), MediaType.Video, sourceFilter, Nothing, Nothing)

            Debug.WriteLine("Render the Capture pin on the video capture filter : " + DsError.GetErrorText(hr))
            ' ThrowExceptionForHR throws only for negative codes, so a positive success code still
            ' counts as connected.
            DsError.ThrowExceptionForHR(hr)

            ' Everything is connected
            res = True
        Catch ex As Exception
            MessageBox.Show("SetupGraph:An unrecoverable error has occurred.With error : " + ex.ToString)
            res = False
        End Try
        Return res

    End Function

    ''' <summary>
    ''' Run can return a positive code while the transition is still pending; only negative codes
    ''' throw. CurrentState changes only after Run did not fail.
    ''' </summary>
    Private Function StartPlay() As Boolean
        Dim hr As Integer = 0
        Dim res As Boolean = False
        hr = 0

        Try

            hr = MediaControl.Run()
            Debug.WriteLine("Start previewing video data : " + DsError.GetErrorText(hr))
            DsError.ThrowExceptionForHR(hr)
            ' Remember the current state
            CurrentState = PlayState.Running
            Debug.WriteLine("The currentstate : " + CurrentState.ToString())

        Catch ex As Exception
            MessageBox.Show("StartPlay:An unrecoverable error has occurred.With error : " + ex.ToString)

        End Try
    End Function

    ''' <summary>
    ''' A cast of the graph to an interface it lacks throws InvalidCastException. SetNotifyWindow
    ''' makes the graph post WM_GRAPHNOTIFY to this form's handle, and reading Me.Handle creates
    ''' that handle if it does not exist yet.
    ''' </summary>
    Private Sub GetInterfaces()
        Dim hr As Integer = 0

        ' An exception is thrown if cast fail
        Me.GraphBuilder = New FilterGraph
        Me.CaptureGraphBuilder = New CaptureGraphBuilder2

        Me.MediaControl = GraphBuilder
        Me.VideoWindow = GraphBuilder
        Me.MediaEventEx = GraphBuilder
        '
        'Message for Graph Events
        hr = Me.MediaEventEx.SetNotifyWindow(Me.Handle, WM_GRAPHNOTIFY, IntPtr.Zero)
        'Check HResult
        DsError.ThrowExceptionForHR(hr)
        Debug.WriteLine("I started Sub Get interfaces , the result is : " + DsError.GetErrorText(hr))
    End Sub

    Public Function FindCaptureDevice() As IBaseFilter
        Return CaptureObj.FindCaptureDevice("")
    End Function
    ''' <summary>
    ''' An exception from the named lookup is swallowed and handled like Nothing, which triggers a
    ''' retry with an empty name. The retry is unguarded, so its exception reaches SetupGraph's
    ''' Catch.
    ''' </summary>
    Public Function FindCaptureDevice(ByVal devName As String) As IBaseFilter
        Dim filter As IBaseFilter = Nothing
        Try
            filter = CaptureObj.FindCaptureDevice(devName)
        Catch ex As Exception
        End Try

        If filter Is Nothing Then
            filter = CaptureObj.FindCaptureDevice("")

        End If
        Return filter
    End Function

    ''' <summary>
    ''' The owner is set before the style, size and visibility are applied. Any failure is rethrown
    ''' as an ApplicationException for CaptureVideo to catch, so True is returned only when every
    ''' call succeeded.
    ''' </summary>
    Public Function SetupVideoWindow() As Boolean
        Dim hr As Integer = 0

        Try
            hr = Me.VideoWindow.put_Owner(Me.Handle)
            DsError.ThrowExceptionForHR(hr)
            hr = Me.VideoWindow.put_WindowStyle(WindowStyle.Child Or WindowStyle.ClipChildren)
            DsError.ThrowExceptionForHR(hr)
            ResizeVideoWindow()
            hr = Me.VideoWindow.put_Visible(OABool.True)
            DsError.ThrowExceptionForHR(hr)
        Catch ex As Exception
            Throw New ApplicationException("SetupVideoWindow:Unable to set video Window!")
        End Try
        Return True
    End Function


    ''' <summary>
    ''' The graph message only drains the event queue. After that, every message is passed to
    ''' NotifyOwnerMessage while a video window exists, so the child renderer window sees the
    ''' owner's messages.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        'REM capture event
        Select Case m.Msg
            Case WM_GRAPHNOTIFY
                HandleGraphEvent()
                Exit Select
        End Select


        If Not (VideoWindow Is Nothing) Then
            Me.VideoWindow.NotifyOwnerMessage(m.HWnd, m.Msg, CType(m.WParam.ToInt32(), IntPtr), CType(m.LParam.ToInt32(), IntPtr))
        End If

        MyBase.WndProc(m)
    End Sub


    ''' <summary>
    ''' GetEvent with a zero timeout returns at once, and the loop ends when it returns nonzero
    ''' because the queue is empty. Each event's parameters must be freed, but the events themselves
    ''' are not acted on.
    ''' </summary>
    Public Sub HandleGraphEvent()
        Dim hr As Integer = 0
        Dim evCode As EventCode
        Dim p1 As IntPtr, p2 As IntPtr

        If MediaEventEx Is Nothing Then Return
        While MediaEventEx.GetEvent(evCode, p1, p2, 0) = 0

            ' Spin through the events
            hr = MediaEventEx.FreeEventParams(evCode, p1, p2)
            DsError.ThrowExceptionForHR(hr)

        End While
    End Sub


    ''' <summary>
    ''' Releases the graph only when disposing is True.
    ''' </summary>
    Protected Sub myDispose(ByVal disposing As Boolean)

        ' si vuole azzerare gli oggetti gestiti?  
        If disposing Then

            closeinterfaces()
        End If


    End Sub
    ''' <summary>
    ''' The graph is stopped before anything is detached. Notifications are cleared so no further
    ''' graph messages reach the form. The video window is hidden and unowned before it is released.
    ''' Every field is set to Nothing, so a second call skips it.
    ''' </summary>
    Public Sub closeinterfaces()

        If Not (MediaControl Is Nothing) Then
            ' Stop if we are running

            MediaControl.Stop()

        End If
        ' Reset even when there was no graph to stop.
        CurrentState = PlayState.Stopped
        'remove eventHandler
        If Not (MediaEventEx Is Nothing) Then

            MediaEventEx.SetNotifyWindow(IntPtr.Zero, WM_GRAPHNOTIFY, IntPtr.Zero)

        End If
        If Not (VideoWindow Is Nothing) Then
            VideoWindow.put_Visible(OABool.False)
            VideoWindow.put_Owner(IntPtr.Zero)

        End If
        If Not (rot Is Nothing) Then
            rot.Dispose()
            rot = Nothing

        End If

        If Not (sourceFilter Is Nothing) Then
            If Marshal.IsComObject(sourceFilter) Then Marshal.ReleaseComObject(sourceFilter)
            sourceFilter = Nothing


        End If
        If Not (MediaControl Is Nothing) Then
            If Marshal.IsComObject(MediaControl) Then Marshal.ReleaseComObject(MediaControl)
            MediaControl = Nothing

        End If

        If Not (MediaEventEx Is Nothing) Then
            If Marshal.IsComObject(MediaEventEx) Then Marshal.ReleaseComObject(MediaEventEx)
            MediaEventEx = Nothing

        End If
        If Not (VideoWindow Is Nothing) Then
            If Marshal.IsComObject(VideoWindow) Then Marshal.ReleaseComObject(VideoWindow)
            VideoWindow = Nothing

        End If
        If Not (GraphBuilder Is Nothing) Then
            If Marshal.IsComObject(GraphBuilder) Then Marshal.ReleaseComObject(GraphBuilder)
            GraphBuilder = Nothing

        End If
        If Not (CaptureGraphBuilder Is Nothing) Then
            If Marshal.IsComObject(CaptureGraphBuilder) Then Marshal.ReleaseComObject(CaptureGraphBuilder)
            CaptureGraphBuilder = Nothing


        End If

    End Sub

    ''' <summary>
    ''' Minimizing stops the preview and returning to Normal runs it again; Maximized changes
    ''' neither, and every resize refits the video window.
    ''' </summary>
    Private Sub Form1_Resize1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If (Me.WindowState = FormWindowState.Minimized) Then
            ChangePreviewState(False)
        ElseIf (Me.WindowState = FormWindowState.Normal) Then
            ChangePreviewState(True)
        End If


        ResizeVideoWindow()
    End Sub

    ''' <summary>
    ''' HRESULTs are not checked here, so CurrentState is updated whatever Run or StopWhenReady
    ''' returned. StopWhenReady pauses the graph until its filters are ready and then stops it.
    ''' </summary>
    Public Sub ChangePreviewState(ByVal showVideo As Boolean)
        Dim hr As Integer = 0

        ' If the media control interface isn't ready, don't call it
        If MediaControl Is Nothing Then
            Debug.WriteLine("MediaControl is nothing")
            Return
        End If

        If (showVideo) Then
            If (CurrentState <> PlayState.Running) Then
                Debug.WriteLine("Start previewing video data")

                hr = MediaControl.Run()
                CurrentState = PlayState.Running

            End If
        Else
            Debug.WriteLine("Stop previewing video data")
            hr = MediaControl.StopWhenReady()
            CurrentState = PlayState.Stopped

        End If
    End Sub

    Public Sub ResizeVideoWindow()
        'Resize the video preview window to match owner control
        If (Not VideoWindow Is Nothing) Then
            ' The window is placed at the client origin, with the width taken from the form's full
            ' Width and the height from the client area.
            Me.VideoWindow.SetWindowPosition(0, 0, Me.Width, Me.ClientSize.Height)
        End If
    End Sub

    Public Sub startVideo(ByVal devname As String)
        CaptureVideo(devname)
    End Sub

    Public Sub stopvideo()
        closeinterfaces()

    End Sub

    ''' <summary>
    ''' sourceFilter is Nothing before startVideo and after stopvideo.
    ''' </summary>
    Public Sub setCaptureProperties()
        CaptureObj.displayPropertyPage(Me.Handle, sourceFilter)
    End Sub
End Class

Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports DirectShowLib
Imports DirectShowLib.DES

Public Class DxPlay
    Implements IDisposable
    ' Event triggered when movie reaches end
    '
    Public Event Completed As EventHandler

    ''' <summary>
    ''' Carries the event code that ended EventWait; only this class can create it.
    ''' </summary>
    Public Class CompletedArgs : Inherits EventArgs
        Public Result As EventCode
        Friend Sub New(ByVal ec As EventCode)
            Result = ec
        End Sub
    End Class

    ' local state
    Private m_ImageHandler As ImageHandler
    Private m_FilterGraph As IFilterGraph2
    Private m_mediaCtrl As IMediaControl
    Private m_DsRot As DsROTEntry

    ''' <summary>
    ''' Finalization is suppressed first. CloseInterfaces sets each field to Nothing, so running it
    ''' again is harmless.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
        CloseInterfaces()
    End Sub

    Protected Overrides Sub Finalize()
        CloseInterfaces()
    End Sub

    ''' <summary>
    ''' Setup errors are caught and the object is disposed rather than rethrown, so the caller still
    ''' gets an instance whose m_mediaCtrl can be Nothing.
    ''' </summary>
    Public Sub New(ByVal sPath As String, ByVal hWin As Control, ByVal ih As ImageHandler)
        Try
            m_ImageHandler = ih
            If My.Settings.TV_IsEmulated Then
                SetupGraph2(hWin)
            Else
                SetupGraph(hWin)
            End If
        Catch ex As Exception
            Dispose()
        End Try
    End Sub

    Public Function start() As Boolean
        ' A failing HRESULT is turned into an exception and reported as False. If setup failed and
        ' m_mediaCtrl is Nothing, the call also lands in the Catch.
        Try
            ' Start the graph
            Dim hr As Integer = Me.m_mediaCtrl.Run()
            DsError.ThrowExceptionForHR(hr)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub [Stop]()
        'FONDAMENTALE: QUESTA E' LA ROUTINE DI CHIUSURA CHE BLOCCA IL PROCESSO DI CONVERIONE E EVITA IL CRASH
        'Stop the graph
        Dim hr As Integer = Me.m_mediaCtrl.Stop()
        ' Unlike start, a failure here is thrown to the caller.
        DsError.ThrowExceptionForHR(hr)
    End Sub

    Private Sub SetupGraph2(ByVal hWin As Control)  'Modalità emulazione senza periferica video
        ' Emulation mode shows a modal box and blocks until it is dismissed.
        MsgBox("DEBUG MODE ...Decklink not enabled!")
        m_FilterGraph = TryCast(New FilterGraph(), IFilterGraph2)

        Dim capGraph As ICaptureGraphBuilder2 = New CaptureGraphBuilder2()
        Try
            Dim hr As Integer = capGraph.SetFiltergraph(DirectCast(m_FilterGraph, IGraphBuilder))
            DsError.ThrowExceptionForHR(hr)

            m_DsRot = New DsROTEntry(m_FilterGraph)
            ' Create an instance of our source filter
            Dim SSF As IBaseFilter = DirectCast(New GenericSampleSourceFilter, IBaseFilter)
            ' The local reference is released in Finally; once AddFilter succeeds, the graph holds
            ' its own reference to the filter.
            Try
                ' Get its output pin so we can configure it
                Dim outPin As IPin = DsFindPin.ByDirection(SSF, PinDirection.Output, 0)

                ' The media type and the frame callback are set on the pin before the filter is
                ' added, so the pin has a format when it is connected.
                Try
                    ' Configure the output pin
                    ConfigurePusher(DirectCast(outPin, IGenericSampleConfig))
                Finally
                    If Marshal.IsComObject(outPin) Then Marshal.ReleaseComObject(outPin)
                End Try

                ' Now add the filter to the graph
                hr = m_FilterGraph.AddFilter(SSF, "GenericSampleSourceFilter")
                Marshal.ThrowExceptionForHR(hr)
                ' The graph builder picks default downstream filters here, and its result is not
                ' checked.
                hr = capGraph.RenderStream(Nothing, Nothing, SSF, Nothing, Nothing)


                hr = capGraph.RenderStream(Nothing, MediaType.Audio, SSF, Nothing, Nothing)

            Finally
                If Marshal.IsComObject(SSF) Then Marshal.ReleaseComObject(SSF)
            End Try

            'video window to use to display the graph
            Dim videoWindow As IVideoWindow = TryCast(m_FilterGraph, IVideoWindow)

            'Configure the video window
            ConfigureVideoWindow(videoWindow, hWin)
            ' The media control is assigned only if setup reaches this point; after an earlier
            ' exception it stays Nothing.
            m_mediaCtrl = TryCast(m_FilterGraph, IMediaControl)

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            If Marshal.IsComObject(capGraph) Then Marshal.ReleaseComObject(capGraph)
        End Try
    End Sub

    Private Sub SetupGraph(ByVal hWin As Control)
        ' =====================================================================
        Dim pColor As IBaseFilter = Nothing
        Dim pColorSpaceConverter As IBaseFilter
        Dim pDLVideoRenderer As IBaseFilter
        Dim pIADecklinkKeyer As DecklinkPublicLib.IADecklinkKeyer
        Dim pDLVideoRendererCC = New DecklinkPublicLib.DecklinkVideoRenderFilterClass()
        Dim hr As Integer
        Dim pTee As IBaseFilter = Nothing

        pIADecklinkKeyer = DirectCast(pDLVideoRendererCC, DecklinkPublicLib.IADecklinkKeyer)

        pDLVideoRenderer = Nothing
        pTee = Nothing
        pColorSpaceConverter = Nothing
        pColor = Nothing

        m_FilterGraph = TryCast(New FilterGraph(), IFilterGraph2)
        Dim capGraph As ICaptureGraphBuilder2 = New CaptureGraphBuilder2()
        ' --------------------------------------------

        Try
            hr = capGraph.SetFiltergraph(DirectCast(m_FilterGraph, IGraphBuilder))
            DsError.ThrowExceptionForHR(hr)

            ' Add our graph to the running object table, which will allow
            ' the GraphEdit application to "spy" on our graph

            m_DsRot = New DsROTEntry(m_FilterGraph)
            ' Setup the video to come from our direct show source filter
            ' Create an instance of our source filter
            Dim src As IBaseFilter = DirectCast(New GenericSampleSourceFilter, IBaseFilter)
            Try
                ' Get its output pin so we can configure it
                Dim outPin As IPin = DsFindPin.ByDirection(src, PinDirection.Output, 0)

                Try
                    ' Configure the output pin
                    ConfigurePusher(DirectCast(outPin, IGenericSampleConfig))
                Finally
                    If Marshal.IsComObject(outPin) Then Marshal.ReleaseComObject(outPin)
                End Try

                ' Now add the filter to the graph
                hr = m_FilterGraph.AddFilter(src, "GenericSampleSourceFilter")
                Marshal.ThrowExceptionForHR(hr)

                'DESTINAZIONI 

                'CREATE DESTI. VIDEO APPENDE VIDEO OUT , tee 2 : preview ,produciton only
                Dim pDecklinkVideoRenderer As Guid = New Guid("{CEB13CC8-3591-45A5-BA0F-20E9A1D72F76}")
                ' The card's render filter, the class of this CLSID in DecklinkPublicLib (as
                ' KeyFillClass creates it). Creation fails when the card's driver is missing, which
                ' ends the build through the Catch below.
                pDLVideoRenderer = DirectCast(New DecklinkPublicLib.DecklinkVideoRenderFilterClass, IBaseFilter)
                hr = m_FilterGraph.AddFilter(pDLVideoRenderer, "deckLink Video Renderer")
                Debug.WriteLine(" Add Renderer filter to our graph : " + DsError.GetErrorText(hr))
                DsError.ThrowExceptionForHR(hr)

                ' Without preview, the source pin goes straight to the card renderer. The pin
                ' names must match exactly: DsFindPin.ByName returns Nothing for an unknown name,
                ' and then ConnectDirect fails.
                If (Not My.Settings.TV_Preview_Enabled) Then
                    'Production only , put the source connect to decklink render, low usage cpu good for production
                    hr = m_FilterGraph.ConnectDirect(DsFindPin.ByName(src, "Out"), DsFindPin.ByName(pDLVideoRenderer, "In"), Nothing)
                    Debug.WriteLine("Connect GSSF to DLVideoRenderer  : " + DsError.GetErrorText(hr))
                    DsError.ThrowExceptionForHR(hr)
                Else
                    'Production  + preview , put the source connect to a splitter and to zthe decklinkrenderer and videorendere(emulated via graphedit)
                    pColor = DirectCast(New DirectShowLib.Colour, IBaseFilter)
                    hr = m_FilterGraph.AddFilter(pColor, "Color Space Converter")
                    Debug.WriteLine("Add Color Space Converter  to the graph : " + DsError.GetErrorText(hr))
                    DsError.ThrowExceptionForHR(hr)

                    ' pColor holds the colour space converter and pColorSpaceConverter holds the
                    ' window renderer, as their AddFilter names show. The tee copies the stream to
                    ' both the card and the preview.
                    pTee = DirectCast(New InfTee, IBaseFilter) ' create tee
                    hr = m_FilterGraph.AddFilter(pTee, "Infinite tee filter")
                    Debug.WriteLine("Add teefilter to graph : " + DsError.GetErrorText(hr))
                    DsError.ThrowExceptionForHR(hr)

                    pColorSpaceConverter = DirectCast(New DirectShowLib.VideoRenderer, IBaseFilter)
                    hr = m_FilterGraph.AddFilter(pColorSpaceConverter, "Video Renderer")
                    Debug.WriteLine("Add Video Renderer to the graph : " + DsError.GetErrorText(hr))
                    DsError.ThrowExceptionForHR(hr)

                    hr = m_FilterGraph.ConnectDirect(DsFindPin.ByName(src, "Out"), DsFindPin.ByName(pTee, "Input"), Nothing)

                    Debug.WriteLine("Connect GSSF to inftee  : " + DsError.GetErrorText(hr))
                    DsError.ThrowExceptionForHR(hr)

                    ' InfTee only creates Output2 after Output1 is connected, so the card
                    ' connection has to be made before the preview branch.
                    hr = m_FilterGraph.ConnectDirect(DsFindPin.ByName(pTee, "Output1"), DsFindPin.ByName(pDLVideoRenderer, "In"), Nothing)

                    Debug.WriteLine("Connect inftee to DLVideoRenderer  : " + DsError.GetErrorText(hr))
                    DsError.ThrowExceptionForHR(hr)

                    hr = m_FilterGraph.ConnectDirect(DsFindPin.ByName(pTee, "Output2"), DsFindPin.ByName(pColor, "Input"), Nothing)
                    Debug.WriteLine("Connect inftee to colorspace : " + DsError.GetErrorText(hr))
                    DsError.ThrowExceptionForHR(hr)

                    ' The converter sits between the tee and the window renderer so the renderer
                    ' can negotiate a format it accepts.
                    hr = m_FilterGraph.ConnectDirect(DsFindPin.ByName(pColor, "XForm Out"), DsFindPin.ByName(pColorSpaceConverter, "Input"), Nothing)
                    '
                    Debug.WriteLine("Connect ColorSpace to videorenderer  : " + DsError.GetErrorText(hr))
                    DsError.ThrowExceptionForHR(hr)
                End If

                '=====================================================================
                'Connect Internal keyer if configured
                pIADecklinkKeyer.AlphaBlendModeOn = Not My.Settings.TV_IsInternalKeying
                pIADecklinkKeyer.AlphaLevel = My.Settings.TV_AlphaValue
                '=====================================================================

            Catch ex As Exception
                ' Errors while building are shown but not rethrown; the code below still runs, and
                ' the media control is still taken from the graph.
                MsgBox(ex.Message, Nothing)
            Finally
                If Marshal.IsComObject(src) Then Marshal.ReleaseComObject(src)

            End Try

            ' Only the preview branch adds a window renderer, so the graph's IVideoWindow is
            ' configured only in that mode.
            If My.Settings.TV_Preview_Enabled Then
                ' Grab the interfaces we've created from the graph
                Dim videoWindow As IVideoWindow = TryCast(m_FilterGraph, IVideoWindow)
                ConfigureVideoWindow(videoWindow, hWin)
            End If
            m_mediaCtrl = TryCast(m_FilterGraph, IMediaControl)
        Finally
            If Marshal.IsComObject(capGraph) Then Marshal.ReleaseComObject(capGraph)
        End Try
    End Sub

    Private Sub ConfigurePusher(ByVal ips As IGenericSampleConfig)
        ' Set the file to be played
        m_ImageHandler.SetMediaType(ips)

        ' Give the pusher the callback it needs
        Dim hr As Integer = ips.SetBitmapCB(m_ImageHandler)
        DsError.ThrowExceptionForHR(hr)
    End Sub

    Private Sub ConfigureVideoWindow(ByVal videoWindow As IVideoWindow, ByVal hWin As Control)
        ' Set the video window style
        Dim hr As Integer = videoWindow.put_WindowStyle(WindowStyle.Overlapped)
        ' The window is top-level and overlapped with no owner. Its position and size come from
        ' settings in screen coordinates, not from hWin.
        DsError.ThrowExceptionForHR(hr)


        ' Make the video window visible, now that it is properly positioned
        hr = videoWindow.put_Visible(OABool.True)
        DsError.ThrowExceptionForHR(hr)

        ' Position the video window
        hr = videoWindow.SetWindowPosition(My.Settings.TV_Preview_X, My.Settings.TV_Preview_Y, My.Settings.TV_Width, My.Settings.TV_Height)
        DsError.ThrowExceptionForHR(hr)
    End Sub
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub ConfigureVideoWindow2(ByVal videoWindow As IVideoWindow, ByVal hWin As Control) 'too much complicated
        ' Set the video window to be a child of the main window

        Dim hr As Integer = videoWindow.put_Owner(hWin.Handle)
        ' If the owner cannot be set, the window is left unstyled and unpositioned.
        If hr < 0 Then
            Exit Sub
        End If
        hr = videoWindow.put_WindowStyle(WindowStyle.Child Or WindowStyle.ClipSiblings Or WindowStyle.ClipChildren)
        DsError.ThrowExceptionForHR(hr)


        ' Make the video window visible, now that it is properly positioned
        hr = videoWindow.put_Visible(OABool.True)
        DsError.ThrowExceptionForHR(hr)

        ' Position the video window
        hr = videoWindow.SetWindowPosition(My.Settings.TV_Preview_X, My.Settings.TV_Preview_Y, My.Settings.TV_Width, My.Settings.TV_Height)
        DsError.ThrowExceptionForHR(hr)
    End Sub
#Region "   Graph closing and cleanup functions "
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++


    Private Sub CloseInterfaces() 'when DxPlayer Class is closed
        Dim hr As Integer

        'Stop the graph
        If Me.m_mediaCtrl IsNot Nothing Then
            ' The Stop result is ignored so cleanup always continues.
            hr = Me.m_mediaCtrl.Stop()
            Me.m_mediaCtrl = Nothing
        End If
        If m_ImageHandler IsNot Nothing Then m_ImageHandler = Nothing
        If m_DsRot IsNot Nothing Then
            ' Errors from removing the running object table entry are swallowed so the graph is
            ' still released below.
            Try
                Me.m_DsRot.Dispose()
            Catch ex As Exception
            Finally
                Me.m_DsRot = Nothing

            End Try
        End If
        If m_FilterGraph IsNot Nothing Then
            ' Releasing the graph also drops the graph's references to the filters it contains.
            If Marshal.IsComObject(Me.m_FilterGraph) Then Marshal.ReleaseComObject(Me.m_FilterGraph)
            Me.m_FilterGraph = Nothing
        End If
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Blocks the calling thread, polling graph events every 100 ms until Complete, UserAbort or
    ''' ErrorAbort arrives, then raises Completed carrying that code.
    ''' </summary>
    Private Sub EventWait()
        Dim Code As EventCode
        Dim p1, p2 As IntPtr
        Dim hr As Integer
        Dim LastCode As EventCode = CType(0, EventCode)

        Dim pMedEv As IMediaEvent = DirectCast(m_FilterGraph, IMediaEvent)

        Do
            ' Wait for completion
            hr = pMedEv.GetEvent(Code, p1, p2, 100)
            ' If the media has finished,
            While hr >= 0

                System.Diagnostics.Debug.WriteLine(Code)

                Select Case Code
                    Case EventCode.Complete, EventCode.UserAbort, EventCode.ErrorAbort
                        LastCode = Code

                        ' Free event parameters to prevent memory leaks associated with
                        ' event parameter data.  While this VideoPlayback example doesn't
                        ' use event parameters per se, this call is needed to demonstrate
                        ' good form.
                        hr = pMedEv.FreeEventParams(Code, p1, p2)
                        DsError.ThrowExceptionForHR(hr)

                    Case Else
                        ' Free event parameters to prevent memory leaks associated with
                        ' event parameter data.  While this VideoPlayback example doesn't
                        ' use event parameters per se, this call is needed to demonstrate
                        ' good form.
                        hr = pMedEv.FreeEventParams(Code, p1, p2)
                        DsError.ThrowExceptionForHR(hr)
                End Select

                ' Get the next event
                hr = pMedEv.GetEvent(Code, p1, p2, 100)
            End While

            ' Any negative result other than this one throws; with this one, polling resumes until
            ' a terminal code has been seen.
            If hr <> &H80004004 Then
                DsError.ThrowExceptionForHR(hr)
            End If

        Loop While LastCode = 0

        ' Fire off completion event
        Dim args As CompletedArgs = New CompletedArgs(LastCode)
        ' Completed is declared as a plain EventHandler, so handlers must cast e to CompletedArgs
        ' to read Result.
        RaiseEvent Completed(Me, args)
    End Sub
#End Region

End Class

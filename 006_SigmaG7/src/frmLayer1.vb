''' <summary>
''' Top window layer drawn over the video: layered at creation, user-painted and able to show a
''' transparent background. It hands its handle, position and transparency key to the controller's
''' frame emulator, keeps the emulator's position in step when the window moves, and lets it be
''' dragged from any point.
''' </summary>
Public Class frmLayer1
    ''' <summary>
    ''' Extended window style bit added in CreateParams.
    ''' </summary>
    Private Const WS_EX_LAYERED As Integer = &H80000
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Function start_Frame_Generator() As Boolean
        MainForm.sigma_Controller.FrameEmulator_Start(Me.Handle, Me.Top, Me.Left, Me.TransparencyKey)

        Return True
    End Function


    Public Function stop_Frame_generator() As Boolean

        MainForm.sigma_Controller.FrameEmulator_Stop()

        ' After the emulator stops, the three paint styles set in the constructor are switched
        ' off.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, False)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, False)
        Me.SetStyle(ControlStyles.UserPaint, False)


        Return True
    End Function


    ''' <summary>
    ''' Read when the window handle is created, so the window is layered from the start.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim params As CreateParams = MyBase.CreateParams
            params.ExStyle = (params.ExStyle Or WS_EX_LAYERED)
            Return params
        End Get
    End Property

    Private Const WM_NCHITTEST As Integer = &H84
    Private Const HTCAPTION As Integer = 2
    Protected Overrides Sub WndProc(ByRef message As Message)
        If message.Msg = WM_NCHITTEST Then
            ' Reporting every point as caption makes a click anywhere drag the borderless window.
            message.Result = CType(HTCAPTION, IntPtr)
        Else
            MyBase.WndProc(message)
        End If
    End Sub

    Private Sub frmLayer1_Move(sender As Object, e As EventArgs) Handles Me.Move
        ' Move can fire before the controller exists, hence the Nothing check.
        If MainForm.sigma_Controller IsNot Nothing Then MainForm.sigma_Controller.frameEmulator_setPosition(Me.Left, Me.Top)

    End Sub
End Class

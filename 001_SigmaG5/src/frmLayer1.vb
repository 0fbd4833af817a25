' Hosts the frame emulator run by MainForm.sigma_Controller: starting passes the form's window
' handle, position and transparency key, and every move of the form reports its new position.
' Window messages make the whole form draggable, so dragging raises Move and updates the emulator.
Partial Public Class frmLayer1

#Region "frame generator"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' These paint styles let the form paint itself with a transparent background;
        ' stop_Frame_generator turns them off again.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)

    End Sub

    Public Function start_Frame_Generator() As Boolean
        MainForm.sigma_Controller.FrameEmulator_Start(Me.Handle, Me.Top, Me.Left, Me.TransparencyKey)
        Return True
    End Function
    Public Function stop_Frame_generator() As Boolean
        MainForm.sigma_Controller.FrameEmulator_Stop()
        SetStyle(ControlStyles.SupportsTransparentBackColor, False)
        SetStyle(ControlStyles.AllPaintingInWmPaint, False)
        SetStyle(ControlStyles.UserPaint, False)
        Return True
    End Function

#End Region
#Region "fullscreen"
    Private Const WS_EX_LAYERED As Integer = &H80000
    Private Const HTCAPTION As Integer = 2
    Private Const WM_NCHITTEST As Integer = &H84

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim Params As CreateParams = MyBase.CreateParams
            ' A layered window is needed for TransparencyKey color-key transparency.
            Params.ExStyle = Params.ExStyle Or WS_EX_LAYERED
            Return Params
        End Get
    End Property
    Protected Overrides Sub WndProc(ByRef message As Message)
        If message.Msg = WM_NCHITTEST Then
            ' Answering every hit test with HTCAPTION makes Windows treat any point as the title
            ' bar, so dragging anywhere moves the form.
            message.Result = New IntPtr(HTCAPTION)
        Else
            MyBase.WndProc(message)
        End If
    End Sub
#End Region
#Region "form events"

    Private Sub frmLayer1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ' The update is skipped while sigma_Controller is Nothing.
        If MainForm.sigma_Controller IsNot Nothing Then MainForm.sigma_Controller.frameEmulator_setPosition(Me.Left, Me.Top)
    End Sub
#End Region
End Class

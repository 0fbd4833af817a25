<Runtime.InteropServices.ComVisible(False)>
Public Class VideoWindow
    Implements IDisposable

    Enum LayersEnum
        Layer0 = 0
        Layer1 = 1
    End Enum

    Enum VideoEffects
        none = 0
        LayerOnly = 1
        Trasparency = 2
        FadeIn = 4
        FadeOut = 8
        Scroll = 16
        DefaultTrasparencySettings = 128
    End Enum

    Dim _Size As Size
    Dim _Location As Point
    Dim _TrasparencyColor As Color

    ''' <summary>
    ''' Index 0 holds FrmLayer0 and index 1 holds frmLayer1. Layer0 and Layer1 rely on this order.
    ''' </summary>
    Dim _Layers(1) As System.Windows.Forms.Form

    Friend ReadOnly Property Layer0 As FrmLayer0
        Get
            Return _Layers(0)
        End Get
    End Property
    Friend ReadOnly Property Layer1 As frmLayer1
        Get
            Return _Layers(1)
        End Get
    End Property

    ReadOnly Property Size As Size
        Get
            Return _Size
        End Get
    End Property


    ReadOnly Property Location As Point
        Get
            Return _Location
        End Get
    End Property

    Property TrasparencyColor As Color
        Get
            Return _TrasparencyColor
        End Get
        Set(value As Color)
            _TrasparencyColor = value

            ' Only layer 1 gets the key. Its BackColor equals the key, so its background shows
            ' through.
            _Layers(1).TransparencyKey = _TrasparencyColor
            _Layers(1).BackColor = _TrasparencyColor


        End Set
    End Property

    ''' <summary>
    ''' set the size and position of windows
    ''' it sets only the first window, the other windows inherits the 
    ''' setting from the first windws
    ''' The reason is that the overlay wich are higher in the windows hierarchy
    ''' reads the position of the lowest owner of the window.
    ''' </summary>
    ''' <param name="top"></param>
    ''' <param name="left"></param>
    ''' <param name="height"></param>
    ''' <param name="width"></param>
    ''' <remarks></remarks>
    Public Sub SetPosition(ByVal top As Integer, ByVal left As Integer, ByVal height As Integer, ByVal width As Integer)
        ' chnge data only in None Trasparent layer
        ' other layers with trasparency takes the size and position from the first layer

        _Layers(0).Top = top
        _Layers(0).Left = left
        _Layers(0).Height = height
        _Layers(0).Width = width

        ' Upper layers copy layer 0's bounds instead of taking the arguments.
        For i = 1 To _Layers.Length - 1
            _Layers(i).Bounds = _Layers(0).Bounds

        Next


    End Sub


    Public Function setTrasparency(ByVal value As Integer, ByVal Layer As LayersEnum) As Integer
        Dim OldValue As Integer

        ' Opacity 0–1 is returned as a percentage, so 0.5 gives 50. A value outside 0–100 is
        ' ignored, but the old value is still returned.
        OldValue = _Layers(Layer).Opacity * 100

        If value >= 0 And value <= 100 Then _Layers(Layer).Opacity = value / 100

        Return OldValue

    End Function

    Public Sub Show()
        Show(_Location.Y, _Location.X, _Size.Height, _Size.Width)
    End Sub


    Public Sub Show(ByVal top As Integer, ByVal left As Integer, ByVal height As Integer, ByVal width As Integer)

        ' Layers are shown first and then positioned.
        For i = 0 To 1
            _Layers(i).Visible = True
        Next
        SetPosition(top, left, height, width)

    End Sub


    Public Sub hide()
        For i = 0 To 1
            _Layers(i).Visible = False
        Next
    End Sub

    Public Sub New()
        ' Defaults: TV parameter size, origin location, and Lime as the transparency key.
        Me.New(New Size(MainForm.Prm_TV.TV_Width, MainForm.Prm_TV.TV_Height), New Point(0, 0))

    End Sub

    Public Sub New(ByVal size As Size, ByVal Location As Point)
        Me.New(size, Location, Color.Lime)

    End Sub
    Public Sub New(ByVal size As Size, ByVal Location As Point, ByVal trasparencyColor As Color)

        Me.New(size, Location, trasparencyColor, "")

    End Sub

    Public Sub New(ByVal size As Size, ByVal Location As Point, ByVal TrasparencyColor As Color, ByVal CaptureDeviceName As String)

        _Layers(0) = New FrmLayer0
        _Layers(1) = New frmLayer1

        ' Must follow creation of the layers, because the setter writes to _Layers(1).
        Me.TrasparencyColor = TrasparencyColor

        _Size = size
        _Location = Location


        For i = 0 To 1
            _Layers(i).SuspendLayout()

            ' Each layer is owned by the one below, so it stays above it and is hidden and closed
            ' along with it.
            If i > 0 Then _Layers(i - 1).AddOwnedForm(_Layers(i))

            _Layers(i).Dock = DockStyle.Fill
            _Layers(i).FormBorderStyle = FormBorderStyle.None
            _Layers(i).ShowInTaskbar = False
            _Layers(i).ResumeLayout(False)

        Next


    End Sub

    ''' <summary>
    ''' Disposes both layer forms.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For i = 0 To 1
            _Layers(i).Dispose()
        Next

    End Sub

    Public Sub startCapture(ByVal CaptureDeviceName As String)

        'racogliere i dati e passare al controllore
        MainForm.sigma_Controller.StartCapture(CaptureDeviceName, Me._Layers(0).Width, Me._Layers(0).Height, Me._Layers(0).Handle)

    End Sub


    Public Sub StopCapture()


        'STOP CAPTURE
        MainForm.sigma_Controller.StopCapture()

    End Sub

    Public Sub DiplayCron(ByVal CronString As String)

        MainForm.sigma_Controller.ShowCron()

    End Sub

End Class

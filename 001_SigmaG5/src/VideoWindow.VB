Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(False)>
Public Class VideoWindow
    Implements IDisposable


    Private _Size As Size
    Private _Location As Point
    Private _TrasparencyColor As Color
    Private _Layers(1) As Form

    Public Enum LayersEnum
        Layer0 = 0
        Layer1 = 1
    End Enum
    Public Enum VideoEffects
        none = 0                'nessun effetto
        LayerOnly = 1           'Visualizzazione su uno solo dei 2 Layer
        Trasparency = 2         'Abilita la trasparenza
        FadeIn = 4              'il video appare in transizione
        FadeOut = 8             'il video scompare in dissolvenza
        Scroll = 16             'Il video si sposta muovendosi da sinistra verso destra
        DefaultTrasparencySettings = 128
    End Enum
    Friend ReadOnly Property Layer0() As FrmLayer0
        Get
            Return CType(_Layers(0), FrmLayer0)
        End Get
    End Property
    Friend ReadOnly Property Layer1() As frmLayer1
        Get
            Return CType(_Layers(1), frmLayer1)
        End Get
    End Property
    Public ReadOnly Property Size As Size
        Get
            Return _Size
        End Get
    End Property
    Public ReadOnly Property Location As Point
        Get
            Return _Location
        End Get
    End Property
    Public Property TrasparencyColor() As Color
        Get
            Return _TrasparencyColor
        End Get
        Set(ByVal Value As Color)
            _TrasparencyColor = Value
            _Layers(0).TransparencyKey = _TrasparencyColor
            _Layers(0).BackColor = _TrasparencyColor
        End Set
    End Property
    Public Sub SetPosition(ByVal top As Integer, ByVal left As Integer, ByVal height As Integer, ByVal width As Integer)
        _Layers(0).Top = top
        _Layers(0).Left = left
        _Layers(0).Height = height
        _Layers(0).Width = width
        For x As Integer = 1 To _Layers.Length - 1
            _Layers(x).Bounds = _Layers(0).Bounds
        Next
    End Sub
#Region "effetti"
    Public Function setTrasparency(ByVal value As Integer, ByVal Layer As LayersEnum) As Integer
        Dim oldvalue As Integer = CInt(_Layers(Layer).Opacity * 100)
        If value >= 0 And value <= 100 Then _Layers(Layer).Opacity = value / 100
        Return oldvalue
    End Function

#End Region
#Region "visibility handlings"
    Public Overloads Sub Show()
        Show(_Location.Y, _Location.X, _Size.Height, _Size.Width)
    End Sub
    Public Overloads Sub Show(ByVal top As Integer, ByVal left As Integer, ByVal height As Integer, ByVal width As Integer)
        For x As Integer = 0 To 1
            _Layers(x).Visible = True
        Next
        SetPosition(top, left, height, width)
    End Sub
    Public Sub hide()
        For x As Integer = 0 To 1
            _Layers(x).Visible = False
        Next
    End Sub
#End Region
#Region "New & Dispose"
    Public Sub New()
        Me.New(New Size(My.Settings.TV_Width, My.Settings.TV_Height), New Point(0, 0))
    End Sub
    Public Sub New(ByVal size As Size, ByVal Location As Point)
        Me.New(size, Location, Color.Lime)
    End Sub

    Public Sub New(ByVal size As Size, ByVal Location As Point, ByVal trasparencyColor As Color)
        Me.New(size, Location, trasparencyColor, "")
    End Sub

    Public Sub New(size As Size, Location As Point, TrasparencyColor As Color, CaptureDeviceName As String)
        _Layers(0) = New FrmLayer0
        _Layers(1) = New frmLayer1

        Me.TrasparencyColor = TrasparencyColor
        _Size = size
        _Location = Location

        For x As Integer = 0 To 1
            _Layers(x).SuspendLayout()
            If x > 0 Then _Layers(x - 1).AddOwnedForm(_Layers(x))
            _Layers(x).Dock = DockStyle.Fill
            _Layers(x).FormBorderStyle = Windows.Forms.FormBorderStyle.None
            _Layers(x).ShowInTaskbar = False
            _Layers(x).ResumeLayout(False)
        Next
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        For x As Integer = 0 To 1
            _Layers(x).Dispose()
        Next
    End Sub

#End Region
#Region "capture and teletext"
    Public Sub startCapture(ByVal CaptureDeviceName As String)
        MainForm.sigma_Controller.StartCapture(CaptureDeviceName, _Layers(0).Width, _Layers(0).Height, _Layers(0).Handle)
    End Sub
    Public Sub StopCapture()
        MainForm.sigma_Controller.StopCapture()
    End Sub
    Public Sub DiplayCron(ByVal CronString As String)
        MainForm.sigma_Controller.ShowCron()
    End Sub

#End Region

End Class

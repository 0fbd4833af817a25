''' <summary>
''' The output window: four stacked layer forms, 0 live capture, 1 clip, 2 HTML page,
''' 3 HTML page with clock and records. Each layer is owned by the one below.
''' </summary>
<Runtime.InteropServices.ComVisible(False)>
Public Class VideoWindow

    Enum LayersEnum
        Layer0 = 0
        Layer1 = 1
        Layer2 = 2
        Layer3 = 3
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
    Dim _TrasparencyColor As Color

    Dim _Layers(3) As System.Windows.Forms.Form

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
    Friend ReadOnly Property Layer2 As FrmLayer2
        Get
            Return _Layers(2)
        End Get
    End Property
    Friend ReadOnly Property Layer3 As FrmLayer3
        Get
            Return _Layers(3)
        End Get
    End Property

    ReadOnly Property Size As Size
        Get
            Return _Size
        End Get
    End Property

    Property TrasparencyColor As Color
        Get
            Return _TrasparencyColor
        End Get
        Set(value As Color)
            _TrasparencyColor = value
            ' The page layers are keyed out on this colour, so the layers below show through.
            For i = 2 To 3
                _Layers(i).TransparencyKey = _TrasparencyColor
                _Layers(i).BackColor = _TrasparencyColor
            Next
        End Set
    End Property

    ''' <summary>
    ''' Sets layer 0's bounds; the upper layers copy them.
    ''' </summary>
    Public Sub SetPosition(ByVal top As Integer, ByVal left As Integer, ByVal height As Integer, ByVal width As Integer)
        _Layers(0).Top = top
        _Layers(0).Left = left
        _Layers(0).Height = height
        _Layers(0).Width = width
        For i = 1 To _Layers.Length - 1
            _Layers(i).Bounds = _Layers(0).Bounds
        Next
    End Sub

    ''' <summary>
    ''' Sets a layer's opacity in percent (0-100; other values are ignored) and returns the old one.
    ''' </summary>
    Public Function setTrasparency(ByVal value As Integer, ByVal Layer As LayersEnum) As Integer
        Dim OldValue As Integer = _Layers(Layer).Opacity * 100
        If value >= 0 And value <= 100 Then _Layers(Layer).Opacity = value / 100
        Return OldValue
    End Function

    Public Sub Show(ByVal top As Integer, ByVal left As Integer, ByVal height As Integer, ByVal width As Integer)
        For i = 0 To 3
            _Layers(i).Visible = True
        Next
        SetPosition(top, left, height, width)
    End Sub

    Public Sub hide()
        For i = 0 To 3
            _Layers(i).Visible = False
        Next
    End Sub

    Public Sub New(ByVal size As Size, ByVal Location As Point, ByVal TrasparencyColor As Color)
        _Layers(0) = New FrmLayer0
        _Layers(1) = New frmLayer1
        _Layers(2) = New FrmLayer2
        _Layers(3) = New FrmLayer3
        _Size = size
        For i = 0 To 3
            _Layers(i).SuspendLayout()
            If i > 0 Then _Layers(i - 1).AddOwnedForm(_Layers(i))
            _Layers(i).FormBorderStyle = FormBorderStyle.None
            _Layers(i).ShowInTaskbar = False
            _Layers(i).StartPosition = FormStartPosition.Manual
            _Layers(i).ResumeLayout(False)
        Next
        Me.TrasparencyColor = TrasparencyColor
    End Sub

    Public Sub startCapture(ByVal CaptureDeviceName As String)
        Layer0.startVideo(CaptureDeviceName)
    End Sub

    Public Sub StopCapture()
        Layer0.stopvideo()
    End Sub

End Class

''' <summary>
''' Shows each page at an optical zoom chosen before navigating. ZoomNavigate stores the wanted
''' percentage, given either directly or as 100 divided by originalBounds.Width / (Width - 10),
''' truncated and raised to at least 1. A ratio of zero or less gives 100. For example, a 1000-pixel
''' reference in a 510-pixel control gives ratio 2 and zoom 50. After navigation completes, the
''' recorded zoom resets to 100 and Zoom applies the stored value. Zoom sends the late-bound ExecWB
''' optical zoom command only when the value differs from the recorded one, and returns -1 on
''' failure so both properties keep their old value.
''' </summary>
Public Class WebBrowser_Scalable
    Inherits WebBrowser

    Private Enum Exec
        OLECMDID_OPTICAL_ZOOM = 63
    End Enum
    Private Enum ExecOpt
        OLECMDEXECOPT_DODEFAULT
        OLECMDEXECOPT_PROMPTUSER
        OLECMDEXECOPT_DONTPROMPTUSER
        OLECMDEXECOPT_SHOWHELP
    End Enum
    Private _ZoomPercentage As Integer
    Private _Desired_ZoomPercentage As Integer
    Public Property DefZoomPercentage() As Integer
        Get
            Return _ZoomPercentage
        End Get
        Set(ByVal value As Integer)
            If (Zoom(value) <> -1) Then
                _ZoomPercentage = value
            End If
        End Set
    End Property

    Public Sub ZoomNavigate(url As String, DesiredZoomPerc As Integer)
        ' The zoom is applied once the navigation has completed
        _Desired_ZoomPercentage = DesiredZoomPerc
        MyBase.Navigate(url)

    End Sub
    Public Sub ZoomNavigate(url As String, originalBounds As Rectangle)
        Try
            MyBase.Navigate(url)

            Dim zoomFactor As Double = originalBounds.Width / (Me.Width - 10)
            If zoomFactor > 0 Then
                _Desired_ZoomPercentage = Int(100 / zoomFactor)
                If _Desired_ZoomPercentage = 0 Then _Desired_ZoomPercentage = 1
            Else
                _Desired_ZoomPercentage = 100
            End If
        Catch ex As Exception

        End Try

    End Sub


    Public Function Zoom(ByVal ZoomPercentage As Integer) As Integer
        ' If the WebBrowser doesn't already show the requested Zoom,
        ' then attempt to zoom
        If (Not (ZoomPercentage = Me._ZoomPercentage)) Then
            _Desired_ZoomPercentage = ZoomPercentage
            Try
                ' The zoom is performed through the ExecWB command of the
                ' underlying WebBrowser ActiveX control, called late-bound.
                Me.ActiveXInstance.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, ZoomPercentage, IntPtr.Zero)
                Me._ZoomPercentage = ZoomPercentage
                ' Return the zoom value
                Return Me._ZoomPercentage

            Catch ex As Exception


            End Try
            Return -1
        End If
    End Function
    Public Property ZoomPercentage() As Integer
        Get
            Return Me._ZoomPercentage
        End Get
        Set(ByVal value As Integer)
            If (Not (Zoom(value) = -1)) Then
                Me._ZoomPercentage = value
            End If

        End Set
    End Property


    Sub New()

    End Sub


    Private Sub WebBrowser_Scalable_Navigated(sender As System.Object, e As WebBrowserNavigatedEventArgs) Handles Me.Navigated
        Me._ZoomPercentage = 100
        Me.Zoom(_Desired_ZoomPercentage)


    End Sub
End Class

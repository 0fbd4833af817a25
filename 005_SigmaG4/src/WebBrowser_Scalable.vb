''' <summary>
''' Web browser control that scales page content through the browser's optical zoom command.
''' ZoomNavigate records a desired percentage, either given or computed from a width ratio. The
''' Navigated handler applies that percentage after each load by calling Zoom, which is the only
''' method that issues the command.
''' </summary>
Public Class WebBrowser_Scalable
    Inherits WebBrowser

    Public Property DefZoomPercentage As Integer
        Get
            Return _ZoomPercentage
        End Get
        Set(ByVal value As Integer)
            Dim z As Integer = Zoom(value)
            If z <> -1 Then
                _ZoomPercentage = value
            End If
        End Set
    End Property

    Dim _Desired_ZoomPercentage As Integer
    ''' <summary>
    ''' The zoom is only stored here; the Navigated handler applies it once the page has loaded.
    ''' </summary>
    Public Sub ZoomNavigate(ByVal url As String, ByVal DesiredZoomPerc As Integer)
        _Desired_ZoomPercentage = DesiredZoomPerc
        Me.Navigate(url)
    End Sub

    Public Sub ZoomNavigate(ByVal url As String, originalBounds As System.Drawing.Rectangle)
        Try
            Me.Navigate(url)
            ' Zoom is the ratio of the control width, less 10 px, to the original width. For
            ' example, an original width of 1200 px in a 610 px control gives a scale of 2 and a
            ' zoom of 50 percent. Int truncates the result, a result of 0 becomes 1, and a
            ' non-positive scale falls back to 100.
            Dim scale As Double = originalBounds.Width / (Me.Width - 10)
            If scale > 0 Then
                _Desired_ZoomPercentage = Int(100 / scale)
                If _Desired_ZoomPercentage = 0 Then _Desired_ZoomPercentage = 1
            Else
                _Desired_ZoomPercentage = 100
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub WebBrowser_Scalable_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles Me.Navigated
        ' Resetting the stored value to 100 keeps Zoom from skipping the command when the desired
        ' percentage equals the previous page's zoom.
        _ZoomPercentage = 100
        Zoom(_Desired_ZoomPercentage)
    End Sub

    Public Function Zoom(ByVal ZoomPercentage As Integer) As Integer
        ' When the request equals the stored value nothing is sent and the function returns 0,
        ' which the setters treat as success.
        If ZoomPercentage <> _ZoomPercentage Then
            Dim var As Object
            Dim ip As Object
            _Desired_ZoomPercentage = ZoomPercentage
            Try
                var = Nothing
                ip = ActiveXInstance
                ip.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, ZoomPercentage, IntPtr.Zero)
                _ZoomPercentage = ZoomPercentage
                Return _ZoomPercentage
            Catch ex As Exception
                ' On failure the stored percentage is left unchanged, and the setters see -1 and
                ' keep it too.
                Return (-1)
            End Try
        Else
            ' nothing done
        End If
    End Function

    Public Property ZoomPercentage As Integer
        Get
            Return _ZoomPercentage
        End Get
        Set(ByVal value As Integer)
            Dim z As Integer = Zoom(value)
            If z <> -1 Then
                _ZoomPercentage = value
            End If
        End Set
    End Property

    Private _ZoomPercentage As Integer

    Private Enum ExecOpt
        OLECMDEXECOPT_DODEFAULT = 0
        OLECMDEXECOPT_PROMPTUSER = 1
        OLECMDEXECOPT_DONTPROMPTUSER = 2
        OLECMDEXECOPT_SHOWHELP = 3
    End Enum
    Private Enum Exec
        OLECMDID_OPTICAL_ZOOM = 63
    End Enum

End Class

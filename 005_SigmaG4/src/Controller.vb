' Drives file playback on a VideoWindow. Video_Start replaces any running Video_Player with a new
' one that draws into Layer1, and Video_Stop tears it down in the reverse order. Both share
' _Videoplayer, so at most one player exists at a time. Disposing the controller runs Video_Stop
' once.
Imports DirectShowLib
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices.ComTypes

Public Class Controller
    Implements IDisposable

    Private _IsCapturing As Boolean
    Private _IsPlayingVideo As Boolean
    Private _IS_KF_Enabled As Boolean
    Public _Videoplayer As Video_Player 'OK
    Private _VideoWindow As VideoWindow

    Sub New(pVideoWindow As VideoWindow)
        _VideoWindow = pVideoWindow
    End Sub


    Public Sub Video_Start(Filename As String)

        Try
            ' Stopping first means a second start disposes the previous player before a new graph
            ' is built on the same Layer1 handle.
            Video_Stop()
            _Videoplayer = New Video_Player(Filename, _VideoWindow.Layer1.Handle, _VideoWindow.Layer1.Bounds)
            _IsPlayingVideo = True
            _VideoWindow.Layer3.hideBrowser()
            _VideoWindow.Layer2.hideBrowser()
            _VideoWindow.Layer3.hideCron()
            ' Passing a layer with 100 ms selects the overload that makes Layer1 visible and hands
            ' it the player's renderer helper.
            _Videoplayer.Play_Start(100, _VideoWindow.Layer1)
            'player is started
            'now reassign decklink inputs
            If My.Settings.IsDeckLink Then MainForm.kf.Switch_GSSF_VMR(_Videoplayer._Vmr9)
            _VideoWindow.Layer1.Visible = True
        Catch ex As Exception
            ' Any failure is reported to the user and not rethrown to the caller.
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub Video_Stop()

        Try
            If _Videoplayer IsNot Nothing Then
                ' The DeckLink switch and Layer1.stopVideo run before the player is disposed, so
                ' nothing still uses its renderer when it is released; with no player this method
                ' does nothing.
                If My.Settings.IsDeckLink Then MainForm.kf.Switch_VMR_GSSF()
                _VideoWindow.Layer1.stopVideo()
                _Videoplayer.Dispose()
                _VideoWindow.Layer1.Visible = False
                _IsPlayingVideo = False
                _Videoplayer = Nothing
                GC.Collect()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Public Sub GSSF_Start()
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Sub GSSF_Stop()
        Try

        Catch ex As Exception

        End Try
    End Sub

    Public Sub Capture_Start()
        Try

        Catch ex As Exception

        End Try
    End Sub

    Public Sub Capture_Stop()
        Try

        Catch ex As Exception

        End Try
    End Sub


    Private disposedValue As Boolean = False        ' Per rilevare chiamate ridondanti

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Video_Stop()
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class

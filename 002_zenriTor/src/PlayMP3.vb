Imports System.Runtime.InteropServices
Imports DirectShowLib


Public Class PlayMp3

    ' Direct show
    Private fg As FilterGraph
    Private ifg2 As IFilterGraph2
    Private imc As IMediaControl
    Private ime As IMediaEvent
    Private ev As EventCode

    Private IsReleaseRequired As Boolean


    Private Sub InternalPlay(ByVal Filename As String)

        Try
            ' stop and release a graph still held from an earlier play
            If IsReleaseRequired Then
                StopSound()
            End If

            ' create new Filtergraph
            fg = New FilterGraph
            IsReleaseRequired = True

            ' Cast to the correct interface
            ifg2 = TryCast(fg, IFilterGraph2)
            imc = TryCast(fg, IMediaControl)
            ime = TryCast(fg, IMediaEvent)

            ' Let DirectShow create all necessary filters and pins
            Dim hr As Integer = ifg2.RenderFile(Filename, Nothing)
            ' Throws on a failing HRESULT, so a file that cannot be rendered goes to the Catch and
            ' the graph is released.
            DsError.ThrowExceptionForHR(hr)

            ' Media is allready loaded, run it
            hr = imc.Run()
            DsError.ThrowExceptionForHR(hr)

        Catch ex As Exception
            ' Releases the graph only once and only if it was created. The error itself is not
            ' rethrown, so a failed play ends silently.
            If IsReleaseRequired Then
                If Marshal.IsComObject(fg) Then Marshal.ReleaseComObject(fg)
                IsReleaseRequired = False
            End If
        Finally

        End Try
    End Sub

    Public Sub PlaySound(ByVal Filename As String)
        InternalPlay(Filename)
    End Sub

    Public Sub StopSound()

        Try
            imc.Stop()
        Catch ex As Exception

        Finally
            ' Runs even when Stop throws, so a played graph is always released here.
            If IsReleaseRequired Then
                If Marshal.IsComObject(fg) Then Marshal.ReleaseComObject(fg)
                IsReleaseRequired = False
            End If
        End Try

    End Sub
End Class

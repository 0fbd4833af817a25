' Plays a team's anthem MP3 through a DirectShow filter graph. PlayInno builds the file path and
' starts playback, and StopInno stops it and releases the graph. IsReleaseRequired records whether
' a graph is held, so the COM release runs only while one is.
Imports DirectShowLib
Public Class PlayMp3
    Dim fg As FilterGraph
    Dim ifg2 As IFilterGraph2
    Dim imc As IMediaControl
    Dim ime As IMediaEvent
    Dim ev As EventCode
    Dim IsReleaseRequired As Boolean
    Private Sub InternalPlay(ByVal Filename As String)
        Try
            fg = New FilterGraph()
            IsReleaseRequired = True

            ifg2 = CType(fg, IFilterGraph2)
            imc = CType(fg, IMediaControl)
            ime = CType(fg, IMediaEvent)

            Dim hr As Integer

            ' RenderFile lets DirectShow pick and connect the filters for the file. A failing
            ' HRESULT becomes an exception, which releases the graph in the Catch.
            hr = ifg2.RenderFile(Filename, vbNullString)
            DsError.ThrowExceptionForHR(hr)

            ' Run starts playback and returns at once, without waiting for the file to end.
            hr = imc.Run()
            DsError.ThrowExceptionForHR(hr)

        Catch ex As Exception
            If IsReleaseRequired Then
                If System.Runtime.InteropServices.Marshal.IsComObject(fg) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(fg)
                IsReleaseRequired = False
            End If
        Finally

        End Try
    End Sub

    Public Sub PlayInno(ByVal idSquadra As String)
        Dim filename As String
        ' For team "ABC" the path is HtmlTemplatePath\..\inni\ABC.mp3, an inni folder beside the
        ' template folder.
        filename = My.Settings.HtmlTemplatePath & "\..\inni\" & idSquadra & ".mp3"
        InternalPlay(filename)
    End Sub

    Public Sub StopInno()
        Try
            ' Before any playback imc is Nothing. The resulting exception is swallowed and, with
            ' no graph held, nothing is released.
            imc.Stop()
        Catch ex As Exception

        Finally
            If IsReleaseRequired Then
                If System.Runtime.InteropServices.Marshal.IsComObject(fg) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(fg)
                IsReleaseRequired = False
            End If
        End Try
    End Sub
End Class

Imports System.Net.Sockets
''' <summary>
''' Reads a connected TCP peer through a TCP_Connection_Buffer_EOL (frames end with the EOM byte)
''' and passes each frame, as text, to the delegate.
''' </summary>
Public Class Connection_Manager
    Public Delegate Sub Client_Connected_Delegate(ByVal client As TcpClient)

    Private ReadOnly _Delegate_Msg As data_msg232Ready
    Private _Client As TcpClient

    Public Sub New(ByVal dataMsgReadyDelegate As data_msg232Ready)
        _Delegate_Msg = dataMsgReadyDelegate
    End Sub

    ''' <summary>
    ''' Runs on the caller's thread until the peer closes the connection or Close is called.
    ''' </summary>
    Public Sub Client_Connected(ByVal client As TcpClient)
        _Client = client
        Dim bff As New TCP_Connection_Buffer_EOL(4096, 0, TCP_Connection_Buffer_EOL.EOM)
        Dim ns As NetworkStream = client.GetStream()
        While bff.readStream(ns)
            While bff.Count > 0
                _Delegate_Msg.Invoke(bff.Dequeue())
            End While
        End While
        client.Close()
    End Sub

    Public Sub Close()
        If _Client IsNot Nothing Then _Client.Close()
    End Sub
End Class

' Holds a raw REI2 line and its message type, taken from the code of the first character.
' GetREI2MessageHandler uses that same code to pick a subclass, falling back to REI2Message
' itself. Subclasses parse their own fields after calling this constructor.
Imports System.IO

Public Class REI2Message


    Public Shared Function GetREI2MessageHandler(pRAWBuffer As String) As REI2Message
        ' An empty buffer makes Substring throw here, before any handler is chosen.
        Dim jjr As Char = Char.Parse(pRAWBuffer.Substring(0, 1))
        Select Case Asc(jjr)
            Case REI2.Rei2MsgTypeENUM.REI2Esteso
                Return New REI2esteso(pRAWBuffer)
            Case REI2.Rei2MsgTypeENUM.Rsp_Dinamica
                Return New REI2Rsp_Dinamica(pRAWBuffer)
            Case REI2.Rei2MsgTypeENUM.Rsp_Errore
                Return New REI2Rsp_Errore(pRAWBuffer)
            Case REI2.Rei2MsgTypeENUM.Rsp_Statica
                Return New REI2Rsp_Statica(pRAWBuffer)
            Case REI2.Rei2MsgTypeENUM.Rsp_Status
                Return New REI2Rsp_Status(pRAWBuffer)
            Case Else
                Return New REI2Message(pRAWBuffer)
        End Select
    End Function

    ''' <summary>
    ''' Creates the file when missing, then appends the buffer wrapped in --&gt; and &lt;-- so
    ''' leading or trailing blanks stay visible.
    ''' </summary>
    Public Shared Sub write_trace(ByVal fname As String, buff As String)


        Dim sw As StreamWriter = Nothing
        If (Not File.Exists(fname)) Then
            sw = File.CreateText(fname)
            sw.Close()
        End If
        sw = File.AppendText(fname)
        sw.WriteLine("-->" & buff & "<--")
        sw.Flush()
        sw.Close()
    End Sub

    ''' <summary>
    ''' Default for message kinds without their own conversion: a zero time with type other.
    ''' </summary>
    Public Overridable Function getCronMessage() As Cron_Message_Cronometro

        Return New Cron_Message_Cronometro(New TimeSpan(0), Cron_Message_Types_ENUM.other)
    End Function

    Public ReadOnly Property ProtocolId As Char
        Get
            Return Chr(_ProtocolId)
        End Get
    End Property
    Public ReadOnly Property ProtocolId_MsgType As REI2.Rei2MsgTypeENUM
        Get
            ' The stored code converts to the enum without a check, so unknown codes come back as
            ' bare numbers.
            Return _ProtocolId
        End Get
    End Property
    Public ReadOnly Property Rawbuffer As String
        Get
            Return _Rawbuffer
        End Get
    End Property

    Private _ProtocolId As Integer
    Private _Rawbuffer As String

    Public Sub New(pRawBuffer As String)
        _Rawbuffer = pRawBuffer
        _ProtocolId = Asc(_Rawbuffer.Substring(0, 1))
    End Sub

End Class

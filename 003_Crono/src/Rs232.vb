Imports System.IO.Ports
Imports System.Threading
''' <summary>
''' Serial port used by rs232Interface when it is built with IsDotNet232 = False. It wraps a
''' SerialPort and raises CommEvent from a reader thread whenever at least RxBufferThreshold bytes
''' are waiting, so it needs no DataReceived event from the port.
''' </summary>
Public Class Rs232
    Public Enum DataParity
        Parity_None = 0
        Parity_Odd = 1
        Parity_Even = 2
        Parity_Mark = 3
        Parity_Space = 4
    End Enum
    Public Enum DataStopBit
        StopBit_None = 0
        StopBit_1 = 1
        StopBit_2 = 2
        StopBit_15 = 3
    End Enum
    <Flags> Public Enum EventMasks
        OnRxBufferThreshold = &H100
    End Enum

    Public Event CommEvent(ByVal source As Rs232, ByVal Mask As EventMasks)

    Public Port As Integer = 1
    Public BaudRate As Integer = 9600
    Public Parity As DataParity = DataParity.Parity_None
    Public StopBit As DataStopBit = DataStopBit.StopBit_1
    Public DataBit As Integer = 8
    Public RxBufferThreshold As Integer = 1

    Private _sp As SerialPort
    Private _reader As Thread
    Private _InputStreamString As String = ""
    Private _EventsEnabled As Boolean

    ''' <summary>
    ''' Text read by the last CommEvent.
    ''' </summary>
    Public ReadOnly Property InputStreamString As String
        Get
            Return _InputStreamString
        End Get
    End Property

    Public Sub Open()
        _sp = New SerialPort("COM" & Port.ToString, BaudRate, CType(Parity, IO.Ports.Parity), DataBit, CType(StopBit, StopBits))
        _sp.Open()
    End Sub

    Public Sub Close()
        DisableEvents()
        If _sp IsNot Nothing AndAlso _sp.IsOpen Then _sp.Close()
    End Sub

    Public Sub ClearInputBuffer()
        If _sp IsNot Nothing AndAlso _sp.IsOpen Then _sp.DiscardInBuffer()
        _InputStreamString = ""
    End Sub

    Public Sub Write(ByVal s As String)
        _sp.Write(s)
    End Sub

    Public Sub EnableEvents()
        _EventsEnabled = True
        _reader = New Thread(AddressOf ReadLoop)
        _reader.IsBackground = True
        _reader.Start()
    End Sub

    Public Sub DisableEvents()
        _EventsEnabled = False
    End Sub

    Private Sub ReadLoop()
        Try
            While _EventsEnabled AndAlso _sp.IsOpen
                If _sp.BytesToRead >= Math.Max(RxBufferThreshold, 1) Then
                    _InputStreamString = _sp.ReadExisting()
                    RaiseEvent CommEvent(Me, EventMasks.OnRxBufferThreshold)
                Else
                    Thread.Sleep(10)
                End If
            End While
        Catch ex As Exception
            ' A port closed while reading ends the loop.
        End Try
    End Sub
End Class

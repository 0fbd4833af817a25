' Wraps a serial port that is either a System.IO.Ports.SerialPort or an Rs232 object, chosen once
' in the constructor, and turns its incoming data into complete lines. Serial232PortParameters
' parses a comma-separated settings string into either kind of port: port, baud rate, parity, stop
' bits and data bits. Received chunks from either event path go through addtobuffer, which under a
' lock cuts the text at each carriage return and passes every line to the delegate given at
' construction. open must succeed before Write, and close and Dispose release whichever port was
' used.
Imports System.IO.Ports
Public Class rs232Interface : Implements IDisposable
    Private WithEvents s232 As Rs232

    Private snet As SerialPort
    Private ReadOnly _Delegate_232Msg As data_msg232Ready
    ''' <summary>
    ''' Fixed at construction; every method branches on it and uses only snet or only s232.
    ''' </summary>
    Private ReadOnly _IsDotNet232 As Boolean
    ''' <summary>
    ''' Text received but not yet ended by a carriage return, guarded by slock.
    ''' </summary>
    Private _bff As String

    Public Sub New(ByVal dataMsgReadyDelegate As data_msg232Ready, ByVal IsDotnet232 As Boolean)
        _Delegate_232Msg = dataMsgReadyDelegate
        _IsDotNet232 = IsDotnet232
        _bff = ""

    End Sub
    Public Function open(SerialPort_Parameters As String) As Boolean

        If _IsDotNet232 Then
            Try
                snet = Serial232PortParameters.GetSerialDotNet232FromParm(SerialPort_Parameters)
                ' A threshold of 1 raises DataReceived as soon as any byte arrives, instead of
                ' waiting for a batch.
                snet.ReceivedBytesThreshold = 1
                snet.ReadTimeout = 200
                snet.WriteTimeout = 500

                AddHandler snet.DataReceived, AddressOf snetdatareceive

                snet.Open()
                Return True
            Catch ex As Exception
                ' Failures such as a busy or missing port or bad settings are shown to the user
                ' and reported as False.
                MsgBox(ex.Message)
                Return False
            End Try
        Else
            Try
                s232 = Serial232PortParameters.GetSerial232PortClassFromParm(SerialPort_Parameters)
                s232.RxBufferThreshold = 1
                s232.ClearInputBuffer()
                s232.Open()
                s232.EnableEvents()
                Return True
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
        End If
    End Function
    Public Function close() As Boolean

        If _IsDotNet232 Then
            Try
                If snet IsNot Nothing Then
                    ' Handlers are detached before Close so data events no longer reach
                    ' addtobuffer.
                    RemoveHandler snet.DataReceived, AddressOf snetdatareceive
                    RemoveHandler snet.ErrorReceived, AddressOf snetdataErr
                    If snet.IsOpen Then
                        snet.Close()

                    End If
                End If
                Return True
            Catch ex As Exception

                Return False
            End Try
        Else
            Try
                If s232 IsNot Nothing Then
                    s232.DisableEvents()
                    s232.ClearInputBuffer()
                    s232.Close()
                End If
                Return True
            Catch ex As Exception

                Return False
            End Try

        End If

    End Function

    Public Function Write(s As String) As Boolean
        If _IsDotNet232 Then
            Try
                ' WriteLine appends SerialPort.NewLine, a line feed unless changed, while the
                ' Rs232 path below sends s unchanged. Before open, snet is Nothing and the
                ' exception turns into False.
                snet.WriteLine(s)

                Return True
            Catch ex As Exception
                Return False
            End Try
        Else
            Try
                s232.Write(s)

                Return True
            Catch ex As Exception
                Return False
            End Try

        End If
    End Function
#Region "################ IDisposable  Support ################"

    Private disposedValue As Boolean = False        ' Per rilevare chiamate ridondanti
    ''' <summary>
    ''' Lock shared by every call to addtobuffer, so chunks from the event thread are appended and
    ''' split one at a time.
    ''' </summary>
    Private slock As New Object()

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The SerialPort is disposed only on an explicit Dispose. The Rs232 port is closed
                ' through close in both cases and then released.
                If snet IsNot Nothing Then snet.Dispose()
            End If
            If s232 IsNot Nothing Then
                close()
                s232 = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

    Private Sub addtobuffer(s As String)
        SyncLock slock
            Try
                _bff += s
                ' Every complete line is delivered; a partial line stays buffered until more data
                ' arrives. Example: "12\r\n34" gives "12\r" now and leaves "\n34".
                Dim i As Integer = _bff.IndexOf(vbCr)
                Do While i >= 0
                    ' Delivered lines keep their trailing carriage return. A line feed left from a
                    ' CR LF pair begins the next piece and is removed here. After 12 CR LF 34 and
                    ' then a CR, the second line delivered is 34 CR.
                    s = _bff.Substring(0, i + vbCr.Length)
                    If s.StartsWith(vbLf) Then s = s.Substring(1)
                    _bff = _bff.Substring(i + 1)
                    ' The delegate runs inside the lock, so a slow handler holds back the next
                    ' chunk. An exception from it ends the loop silently, and any further lines
                    ' wait in _bff for the next chunk.
                    _Delegate_232Msg.Invoke(s)
                    i = _bff.IndexOf(vbCr)
                Loop
            Catch ex As Exception

            End Try
        End SyncLock
    End Sub
    Private Sub moRS232_CommEvent(ByVal source As Rs232, ByVal Mask As Rs232.EventMasks) Handles s232.CommEvent

        ' Only the receive-threshold bit is handled; other event kinds in Mask are ignored.
        If (Mask And Rs232.EventMasks.OnRxBufferThreshold) > 0 Then
            Dim s As String = source.InputStreamString
            addtobuffer(s)

        End If
    End Sub

    Private Sub snetdataErr(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs)
    End Sub
    Private Sub snetdatareceive(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        Try
            If snet IsNot Nothing Then
                ' DataReceived is raised on a secondary thread and may arrive as the port closes,
                ' hence the checks. ReadExisting takes whatever has arrived, possibly part of a
                ' line.
                If snet.IsOpen Then
                    Dim s As String = snet.ReadExisting()
                    addtobuffer(s)

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

Public Class Serial232PortParameters
    Public Class Serial_port_Parameters
        Public Description As String
        Public PortLiteral As String
        Public port As Int32
        Public parity As Parity
        Public BaudRate As Int32
        Public stopBit As StopBits
        Public DataBit As Integer
        Public RawParms As String

    End Class
    Public Shared Function GetSerialFromParm(ByVal provider_name As String, Cron_ProviderSettings As String) As Serial_port_Parameters
        Dim sp_par As New Serial_port_Parameters
        ' Fields are positional, and fields after the fifth are ignored. Missing ones keep their
        ' defaults, such as 0 baud, Parity.None and StopBits.None.
        Dim c As String() = Cron_ProviderSettings.Split(",")
        Dim i As Integer
        sp_par.Description = provider_name
        sp_par.RawParms = Cron_ProviderSettings
        For i = 0 To c.GetLength(0) - 1
            Select Case i
                Case 0
                    'PORT
                    sp_par.PortLiteral = c(i)
                    ' The number is found by replacing COM with 0, so COM3 gives 03 and thus 3.
                    ' Any other port text makes Int32.Parse throw, even for the SerialPort path,
                    ' which only uses PortLiteral.
                    sp_par.port = Int32.Parse(c(i).Replace("COM", "0"))
                Case 1
                    sp_par.BaudRate = Int32.Parse(c(i))
                Case 2
                    ' Matching is case-insensitive, and unknown text gives Parity.None.
                    Select Case c(i).ToString.ToUpper

                        Case "NONE"
                            sp_par.parity = Parity.None


                        Case "EVEN"
                            sp_par.parity = Parity.Even


                        Case "MARK"
                            sp_par.parity = Parity.Mark


                        Case "ODD"
                            sp_par.parity = Parity.Odd


                        Case "SPACE"
                            sp_par.parity = Parity.Space

                        Case Else
                            sp_par.parity = Parity.None

                    End Select
                Case 3
                    'STOP BITS
                    Select Case c(i).ToString.ToUpper

                        ' A serial port refuses StopBits.None, so the literal "0" (as in the
                        ' default settings) gives One, like unknown text.
                        Case "0"
                            sp_par.stopBit = StopBits.One
                        Case "ONE"
                            sp_par.stopBit = StopBits.One
                        Case "ONEPOINTFIVE"
                            sp_par.stopBit = StopBits.OnePointFive
                        Case "TWO"
                            sp_par.stopBit = StopBits.Two

                        Case Else
                            sp_par.stopBit = StopBits.One

                    End Select

                Case 4
                    sp_par.DataBit = Int32.Parse(c(i))

            End Select
        Next

        Return sp_par

    End Function
    Public Shared Function GetSerialDotNet232FromParm(ByVal Cron_ProviderSettings As String) As SerialPort
        Dim s As New SerialPort
        Dim par As Serial_port_Parameters = GetSerialFromParm("Serialport", Cron_ProviderSettings)
        ' The port is returned unopened; rs232Interface.open sets its threshold and timeouts and
        ' opens it.
        s.PortName = par.PortLiteral
        s.Parity = par.parity
        s.DataBits = par.DataBit
        s.StopBits = par.stopBit
        s.BaudRate = par.BaudRate
        s.ReceivedBytesThreshold = 1


        Return s
    End Function

    Public Shared Function GetSerial232PortClassFromParm(ByVal Cron_ProviderSettings As String) As Rs232
        Dim s As New Rs232
        Dim par As Serial_port_Parameters = GetSerialFromParm("RS232", Cron_ProviderSettings)
        s.Port = par.port
        s.BaudRate = par.BaudRate
        ' CType converts by numeric value, so this relies on Rs232.DataParity and
        ' Rs232.DataStopBit using the same numbers as Parity and StopBits.
        s.Parity = CType(par.parity, Rs232.DataParity)
        s.StopBit = CType(par.stopBit, Rs232.DataStopBit)
        s.DataBit = par.DataBit

        Return s
    End Function

End Class

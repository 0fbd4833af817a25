Imports System.Net
Imports System.Net.Sockets
''' <summary>
''' Timing source over TCP. Settings are "S|N,port,ip" (TCPIP_Parameters): S listens on ip:port
''' (TCP_Listener), N connects to ip:port. Each frame is UTF-8 text ended by the byte &amp;HFE
''' (TCP_Connection_Buffer_EOL.EOM): "type,HHMMSSmmm[,lap]", where type is a
''' Cron_Message_Types_ENUM name or number, e.g. "LapTime,000105230,1".
''' </summary>
Public Class Cron_Source_FINISHLINK_TCPIP
    Inherits Cron_Source

    Private _Parms As TCPIP_Parameters
    Private _Listener As TCP_Listener
    Private _Connection As Connection_Manager

    Public Sub New(ByVal CronData_Receive As Cron_Data.CronDataReady, ByVal Cron_Parameter As String)
        MyBase.New(CronData_Receive)
        Cron_Source_Type = "FINISHLINK_TCPIP"
        _Connection = New Connection_Manager(AddressOf ProcessBuffer)
        iCron_Open(Cron_Parameter)
    End Sub

    Protected Overrides Sub iCron_Open(ByVal OpenParms As String)
        _Parms = New TCPIP_Parameters(Cron_Source_Type, OpenParms)
        Dim ip As IPAddress = Nothing
        If Not IPAddress.TryParse(_Parms.ip, ip) Then ip = IPAddress.Any
        If _Parms.IsListener Then
            _Listener = New TCP_Listener(AddressOf _Connection.Client_Connected)
            _Listener.startListener(If(_Parms.ip_port > 0, _Parms.ip_port, _Listener.Listener_Port), ip)
        Else
            Dim t As New Threading.Thread(Sub()
                                              Try
                                                  _Connection.Client_Connected(New TcpClient(_Parms.ip, _Parms.ip_port))
                                              Catch ex As Exception
                                              End Try
                                          End Sub)
            t.IsBackground = True
            t.Start()
        End If
    End Sub

    ''' <summary>
    ''' A frame that does not parse is dropped; RawData still keeps it.
    ''' </summary>
    Private Sub ProcessBuffer(ByVal frame As String)
        _RawData = frame
        Try
            Dim f As String() = frame.Trim.Split(","c)
            Dim t As Cron_Message_Types_ENUM = CType([Enum].Parse(GetType(Cron_Message_Types_ENUM), f(0).Trim, True), Cron_Message_Types_ENUM)
            Data_Received(New Cron_Message_Cronometro(f(1).Trim, t, If(f.Length > 2, Int32.Parse(f(2)), 0)))
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub iCron_Close()
        If _Listener IsNot Nothing AndAlso _Listener.Listener IsNot Nothing Then _Listener.Listener.Stop()
        _Connection.Close()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        iCron_Close()
        MyBase.Dispose(disposing)
    End Sub
End Class

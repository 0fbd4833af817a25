' Accepts TCP connections on a background thread and passes each new TcpClient to the callback
' given to the constructor. TCPIP_Parameters splits a comma-separated settings string into
' listener flag, port and address.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class TCP_Listener
    Const C_DEF_LISTEN_PORT = 11000

    Private m_ConnectedClient_CallbackDelegate As Crono.Connection_Manager.Client_Connected_Delegate
    Private m_Listener As TcpListener
    Private m_listener_Thread As Threading.Thread
    Private m_Listener_IPAddress As IPAddress = IPAddress.Any
    Private m_Listener_Port As Integer = C_DEF_LISTEN_PORT

    Public ReadOnly Property Listener_Port As Integer
        Get
            Return m_Listener_Port
        End Get
    End Property

    Public ReadOnly Property Listener_IPAddress As IPAddress
        Get
            Return m_Listener_IPAddress
        End Get
    End Property

    Public ReadOnly Property Listener_Thread As Threading.Thread
        Get
            Return m_listener_Thread
        End Get
    End Property

    Public ReadOnly Property Listener As TcpListener
        Get
            Return m_Listener
        End Get
    End Property

    Public Sub New(p_ConnectedClient_CallbackDelegate As Crono.Connection_Manager.Client_Connected_Delegate)
        m_ConnectedClient_CallbackDelegate = p_ConnectedClient_CallbackDelegate
    End Sub

    Public Function startListener(ByVal p_Port As Integer) As Boolean
        Return startListener(p_Port, IPAddress.Any)
    End Function

    Public Function startListener(ByVal p_Port As Integer, p_IPAddress As System.Net.IPAddress) As Boolean
        startListener = True
        Try
            m_Listener_Port = p_Port
            m_Listener_IPAddress = p_IPAddress

            ' The listener is started before the thread, so AcceptTcpClient never runs on an
            ' unstarted listener. Any exception, such as a port already in use, returns False.
            m_listener_Thread = New Threading.Thread(New ThreadStart(AddressOf ListenForClients))
            m_Listener = New TcpListener(m_Listener_IPAddress, m_Listener_Port)
            m_Listener.Start()
            m_listener_Thread.Start() 'Starts the new thread.
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The loop runs until an exception occurs, which then stops the listener. An exception thrown
    ''' by the callback also ends it. The callback runs on this thread, so the next accept waits
    ''' until it returns.
    ''' </summary>
    Private Sub ListenForClients()
        Try
            Do
                'Listen for a new connection.
                Dim newClient As TcpClient = m_Listener.AcceptTcpClient()
                m_ConnectedClient_CallbackDelegate.Invoke(newClient)
            Loop
        Catch ex As Exception
            m_Listener.Stop()
        End Try
    End Sub
End Class

Public Class TCPIP_Parameters
    Public Provider_Name As String
    Public IsListener As Boolean
    Public ip_port As Integer
    Public ip As String

    Public Sub New(ByVal p_provider_name As String, ByVal p_Cron_ProviderSettings As String)
        'standard listen, usa porta di default
        'listen PORTA, usa porta indicata
        'client3 , ip_client, porta
        Dim cron_Parms As String() = p_Cron_ProviderSettings.Split(","c)
        If cron_Parms IsNot Nothing Then
            Try
                Provider_Name = p_provider_name
                ' The first field, trimmed and case-insensitive, must be "S" to mean listening
                ' mode.
                IsListener = (cron_Parms(0).Trim.ToUpper = "S")

                ip_port = 0
                ' A port that cannot be parsed stays 0.
                Integer.TryParse(cron_Parms(1), ip_port)
                ' With fewer than three fields the index throws and is caught, so the fields set
                ' before it keep their values. For example, "S,11000" leaves ip as Nothing.
                ip = cron_Parms(2).Trim
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class

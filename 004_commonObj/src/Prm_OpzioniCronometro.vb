' Holds stopwatch provider options: the provider name and index, a settings string, a listener
' flag, an IP port and the four octets of an IP address. Cron_ProviderSettings depends on
' Cron_ProviderIndex. Index 4 builds the text from the network fields, indices 0 to 3 keep the
' stored string, and any other index stores empty. IPAddress joins the octets into dotted text and
' parses them back. Both parameterized constructors end in initObj, and the parameterless one
' forwards fixed defaults.
Imports System
<Serializable> _
Public Class Prm_OpzioniCronometro

#Region "property"
    Public Cron_ProviderName As String
    Public Cron_ProviderIndex As Integer
    Private m_Cron_ProviderSettings As String 'Potrebbe contenere una stringa che rappresenta una configurazione voluminosa che non vale la pena strutturare in proprieta a parte


    Public Overloads Property Cron_ProviderSettings() As String
        Get
            If Cron_ProviderIndex = 4 Then
                Return IIf(isListener = 0, "S", "N") & "," & Ip_port.ToString.Trim & "," & IPAddress
            Else
                Return m_Cron_ProviderSettings
            End If

        End Get
        Set(value As String)

            ' Indices outside 0 to 3, including 4 and negatives, store empty; for 4 the getter
            ' builds its value from the network fields anyway.
            Select Case Cron_ProviderIndex
                Case 0 To 3
                    m_Cron_ProviderSettings = value
                Case Else
                    m_Cron_ProviderSettings = ""
            End Select
        End Set
    End Property

    Public isListener As Integer

    Public Ip_port As Integer


    Public Ip_Address1 As Integer
    Public Ip_Address2 As Integer
    Public Ip_Address3 As Integer
    Public Ip_Address4 As Integer

    Public Property IPAddress() As String
        Get
            Return Ip_Address1 & "." & Ip_Address2 & "." & Ip_Address3 & "." & Ip_Address4
        End Get
        Set(value As String)
            Dim n() As String
            n = value.Split(".")
            If n.Length < 4 Then
                Ip_Address1 = 127
                Ip_Address2 = 0
                Ip_Address3 = 0
                Ip_Address4 = 1
            Else
                Dim tempint As Integer = 0
                Ip_Address1 = IIf(Integer.TryParse(n(0), tempint), tempint, 127)
                Ip_Address2 = IIf(Integer.TryParse(n(1), tempint), tempint, 0)
                Ip_Address3 = IIf(Integer.TryParse(n(2), tempint), tempint, 0)
                Ip_Address4 = IIf(Integer.TryParse(n(3), tempint), tempint, 1)
            End If
        End Set
    End Property
#End Region
    Public Sub New()
        ' Index 0 lies in 0 to 3, so the settings string is stored as given, and the address
        ' parses to 127, 0, 0, 1.
        Me.New("", 0, "COM1,9600,none,0,8", 5000, "127.0.0.1", 0)
    End Sub


    Public Sub New(ByVal p_Cron_ProviderName As String, ByVal p_Cron_ProviderIndex As Integer, ByVal p_Cron_ProviderSettings As String, p_Ip_port As Integer, p_Ip_Address As String, p_islistener As Integer)
        ' The setter parses the address into the octet fields first; initObj then receives those
        ' same fields and writes them back.
        IPAddress = p_Ip_Address
        initObj(p_Cron_ProviderName, p_Cron_ProviderIndex, p_Cron_ProviderSettings, p_Ip_port, Ip_Address1, Ip_Address2, Ip_Address3, Ip_Address4, p_islistener)

    End Sub

    Public Sub New(ByVal p_Cron_ProviderName As String, ByVal p_Cron_ProviderIndex As Integer, ByVal p_Cron_ProviderSettings As String, p_Ip_port As Integer, p_Ip_Address1 As Integer, p_Ip_Address2 As Integer, p_Ip_Address3 As Integer, p_Ip_Address4 As Integer, p_isListener As Integer)
        initObj(p_Cron_ProviderName, p_Cron_ProviderIndex, p_Cron_ProviderSettings, p_Ip_port, p_Ip_Address1, p_Ip_Address2, p_Ip_Address3, p_Ip_Address4, p_isListener)
    End Sub

    ''' <summary>
    ''' proceddura di inizializzazione evita la replicazione delle istruzioni nei costruttori virtuali 
    ''' </summary>
    Public Sub initObj(ByVal p_Cron_ProviderName As String, ByVal p_Cron_ProviderIndex As Integer, ByVal p_Cron_ProviderSettings As String, p_Ip_port As Integer, p_Ip_Address1 As Integer, p_Ip_Address2 As Integer, p_Ip_Address3 As Integer, p_Ip_Address4 As Integer, p_isListener As Integer)

        Cron_ProviderName = p_Cron_ProviderName
        Ip_Address1 = p_Ip_Address1
        Ip_Address2 = p_Ip_Address2
        Ip_Address3 = p_Ip_Address3
        Ip_Address4 = p_Ip_Address4
        Ip_port = p_Ip_port
        ' Cron_ProviderIndex must be set before Cron_ProviderSettings, because the setter filters
        ' by the index. In the other order the string would be filtered by the previous index.
        Cron_ProviderIndex = p_Cron_ProviderIndex
        Cron_ProviderSettings = p_Cron_ProviderSettings
        isListener = p_isListener
    End Sub


End Class

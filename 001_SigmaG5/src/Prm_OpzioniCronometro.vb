''' <summary>
''' Serializable options for a timing provider: the provider name and index, a settings string, a
''' listener flag, a port and four IPv4 octets. Cron_ProviderSettings depends on the provider index.
''' For eventSrv its text is built on each read from the listener flag, the port and IPAddress. For
''' the other indices it is the stored string. IPAddress joins the four octet fields with dots and
''' splits a dotted string back into them. Every constructor ends in initObj, which callers may also
''' use to reset an existing instance.
''' </summary>
<Serializable()> _
Public Class Prm_OpzioniCronometro
    Public Cron_ProviderName As String
    Public Cron_ProviderIndex As Integer


    Private m_Cron_ProviderSettings As String
    Public isListener As Integer

    Public Ip_port As Integer
    Public Ip_Address1 As Integer
    Public Ip_Address2 As Integer
    Public Ip_Address3 As Integer
    Public Ip_Address4 As Integer

    Public Property Cron_ProviderSettings As String
        Get
            Select Case Cron_ProviderIndex
                Case TelneRex.CommonObj.ProviderType.eventSrv
                    Return IIf(Me.isListener = 0, "S", "N") & "," & Me.Ip_port.ToString.Trim & "," & IPAddress
                Case Else
                    Return m_Cron_ProviderSettings
            End Select

        End Get
        Set(ByVal value As String)
            ' Only sicron, fileReader, quantum and PC3 keep the value. Any other index, eventSrv
            ' included, stores an empty string, which does not affect eventSrv reads because its
            ' getter rebuilds the text.
            Select Case Cron_ProviderIndex
                Case TelneRex.CommonObj.ProviderType.sicron
                    m_Cron_ProviderSettings = value
                Case TelneRex.CommonObj.ProviderType.fileReader
                    m_Cron_ProviderSettings = value
                Case TelneRex.CommonObj.ProviderType.quantum
                    m_Cron_ProviderSettings = value
                Case TelneRex.CommonObj.ProviderType.PC3
                    m_Cron_ProviderSettings = value
                Case Else
                    m_Cron_ProviderSettings = ""
            End Select
        End Set
    End Property
    Public Property IPAddress As String
        Get
            Return Me.Ip_Address1 & "." & Me.Ip_Address2 & "." & Me.Ip_Address3 & "." & Me.Ip_Address4
        End Get
        Set(ByVal value As String)
            Dim tmp() As String = value.Split(".")
            If tmp.Length < 4 Then
                Ip_Address1 = 127
                Ip_Address2 = 0
                Ip_Address3 = 0
                Ip_Address4 = 1
            Else
                Dim tmpInt As Integer = 0
                ' IIf arguments are evaluated left to right, so TryParse has already written
                ' tmpInt when it is read. A part that does not parse falls back to that octet's
                ' default, so "a.2.3.4" becomes 127.2.3.4.
                Ip_Address1 = IIf(Int32.TryParse(tmp(0), tmpInt), tmpInt, 127)
                Ip_Address2 = IIf(Int32.TryParse(tmp(1), tmpInt), tmpInt, 0)
                Ip_Address3 = IIf(Int32.TryParse(tmp(2), tmpInt), tmpInt, 0)
                Ip_Address4 = IIf(Int32.TryParse(tmp(3), tmpInt), tmpInt, 1)
            End If
        End Set
    End Property
    Sub New()
        Me.New("", 0, "COM1,9600,none,0,8", 5000, "127.0.0.1", 0)
    End Sub
    Sub New(ByVal p_Cron_ProviderName As String, _
            ByVal p_Cron_ProviderIndex As Integer, _
            ByVal p_Cron_ProviderSettings As String, _
            ByVal p_Ip_port As Integer, _
            ByVal p_Ip_Address As String, _
            ByVal p_islistener As Integer)
        ' The address string is parsed first only to fill the octet fields, which are then handed
        ' to initObj, where they are assigned again.
        Me.IPAddress = p_Ip_Address
        initObj(p_Cron_ProviderName, p_Cron_ProviderIndex, p_Cron_ProviderSettings, p_Ip_port, Me.Ip_Address1, Me.Ip_Address2, Me.Ip_Address3, Me.Ip_Address4, p_islistener)
    End Sub


    Sub New(ByVal p_Cron_ProviderName As String, _
            ByVal p_Cron_ProviderIndex As Integer, _
            ByVal p_Cron_ProviderSettings As String, _
            ByVal p_Ip_port As Integer, _
            ByVal p_Ip_Address1 As Integer, _
            ByVal p_Ip_Address2 As Integer, _
            ByVal p_Ip_Address3 As Integer, _
            ByVal p_Ip_Address4 As Integer, _
            ByVal p_isListener As Integer)
        initObj(p_Cron_ProviderName, p_Cron_ProviderIndex, p_Cron_ProviderSettings, p_Ip_port, p_Ip_Address1, p_Ip_Address2, p_Ip_Address3, p_Ip_Address4, p_isListener)
    End Sub

    Public Sub initObj(ByVal p_Cron_ProviderName As String, _
            ByVal p_Cron_ProviderIndex As Integer, _
            ByVal p_Cron_ProviderSettings As String, _
            ByVal p_Ip_port As Integer, _
            ByVal p_Ip_Address1 As Integer, _
            ByVal p_Ip_Address2 As Integer, _
            ByVal p_Ip_Address3 As Integer, _
            ByVal p_Ip_Address4 As Integer, _
            ByVal p_isListener As Integer)
        Me.Cron_ProviderName = p_Cron_ProviderName
        Me.Ip_Address1 = p_Ip_Address1
        Me.Ip_Address2 = p_Ip_Address2
        Me.Ip_Address3 = p_Ip_Address3
        Me.Ip_Address4 = p_Ip_Address4
        Me.Ip_port = p_Ip_port
        ' The index must be set before Cron_ProviderSettings on the next line, because the
        ' settings setter branches on it. With the old index still in place, the value could be
        ' stored or cleared by the wrong rule.
        Me.Cron_ProviderIndex = p_Cron_ProviderIndex
        Me.Cron_ProviderSettings = p_Cron_ProviderSettings
        Me.isListener = p_isListener
    End Sub
End Class

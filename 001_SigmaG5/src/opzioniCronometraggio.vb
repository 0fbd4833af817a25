''' <summary>
''' Edits the timing options (commonObj.Prm_OpzioniCronometro) held by the owner form in its
''' Prm_Cronometro field, and saves them to Prm_Cronometro.xml. The provider names are the sources
''' Crono.Cronometraggio knows; the TCP source is provider index 4, whose settings string is built
''' from the IP fields. The next Link Cron uses the new options.
''' </summary>
Public Class opzioniCronometraggio
    Public Const TCP_PROVIDER As String = "FINISHLINK_TCPIP"
    Public Const TCP_PROVIDER_INDEX As Integer = 4
    Private _prm As commonObj.Prm_OpzioniCronometro

    Private Sub opzioniCronometraggio_Load(sender As Object, e As EventArgs) Handles Me.Load
        _prm = CObj(Owner).Prm_Cronometro
        cmb_Provider.SelectedIndex = Math.Max(0, cmb_Provider.Items.IndexOf(If(_prm.Cron_ProviderName, "").ToUpper))
        txt_Settings.Text = If(_prm.Cron_ProviderIndex = TCP_PROVIDER_INDEX, "", _prm.Cron_ProviderSettings)
        txt_IP.Text = _prm.IPAddress
        num_Port.Value = Math.Min(Math.Max(_prm.Ip_port, 0), 65535)
        ck_Listener.Checked = (_prm.isListener = 0)
    End Sub

    Private Sub cmb_Provider_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Provider.SelectedIndexChanged
        Dim isTcp As Boolean = (cmb_Provider.Text = TCP_PROVIDER)
        txt_Settings.Enabled = Not isTcp
        txt_IP.Enabled = isTcp
        num_Port.Enabled = isTcp
        ck_Listener.Enabled = isTcp
    End Sub

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
        _prm.Cron_ProviderName = cmb_Provider.Text
        ' The index goes first: the settings setter keeps the text only for indexes 0 to 3.
        _prm.Cron_ProviderIndex = If(cmb_Provider.Text = TCP_PROVIDER, TCP_PROVIDER_INDEX, cmb_Provider.SelectedIndex)
        _prm.Cron_ProviderSettings = txt_Settings.Text
        _prm.IPAddress = txt_IP.Text
        _prm.Ip_port = CInt(num_Port.Value)
        _prm.isListener = If(ck_Listener.Checked, 0, 1)
        g_Serializer.Serialize(MainForm.PRM_CRONOMETRO_FILENAME, _prm)
        Me.Close()
    End Sub

    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub
End Class

''' <summary>
''' Timing source (Cron_ProvideName) and its settings (Cron_ProviderSettings, e.g. "COM1,9600,none,0,8"
''' or "S,5000,127.0.0.1"); used the next time the clock is linked.
''' </summary>
Public Class opzioniCronometraggio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The combo keeps the default editable style, so its Text can be any typed name, not only one
    ''' of the four listed below.
    ''' </summary>
    Friend cmb_Provider As New ComboBox
    Friend txt_Settings As New TextBox
    Friend WithEvents btn_Salva As New Button
    Friend WithEvents btn_Annulla As New Button

    Public Sub New()
        Me.Text = "Cronometraggio"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(330, 110)
        Me.Controls.Add(New Label With {.Text = "Sorgente", .Location = New Point(10, 12), .AutoSize = True})
        cmb_Provider.Items.AddRange(New Object() {"TIMER", "REI2", "RACETIME2", "FINISHLINK_TCPIP"})
        cmb_Provider.Location = New Point(100, 10)
        cmb_Provider.Width = 200
        Me.Controls.Add(New Label With {.Text = "Parametri", .Location = New Point(10, 42), .AutoSize = True})
        txt_Settings.Location = New Point(100, 40)
        txt_Settings.Width = 200
        btn_Salva.Text = "Salva"
        btn_Salva.Location = New Point(145, 75)
        btn_Annulla.Text = "Annulla"
        btn_Annulla.Location = New Point(230, 75)
        Me.Controls.AddRange(New Control() {cmb_Provider, txt_Settings, btn_Salva, btn_Annulla})
    End Sub

    Private Sub opzioniCronometraggio_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Filling the fields in Load rather than in New means each showing reads the values stored
        ' at that moment, and a stored name missing from the list still appears as text.
        cmb_Provider.Text = My.Settings.Cron_ProvideName
        txt_Settings.Text = My.Settings.Cron_ProviderSettings
    End Sub

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
        ' Both strings are stored exactly as typed, empty ones included, and nothing here parses
        ' the settings string.
        My.Settings.Cron_ProvideName = cmb_Provider.Text
        My.Settings.Cron_ProviderSettings = txt_Settings.Text
        My.Settings.Save()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Annulla closes without touching My.Settings, so edits made in the dialog are dropped.
    ''' </summary>
    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub
End Class

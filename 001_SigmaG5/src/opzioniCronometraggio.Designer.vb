<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class opzioniCronometraggio
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Provider = New System.Windows.Forms.Label()
        Me.cmb_Provider = New System.Windows.Forms.ComboBox()
        Me.lbl_Settings = New System.Windows.Forms.Label()
        Me.txt_Settings = New System.Windows.Forms.TextBox()
        Me.lbl_IP = New System.Windows.Forms.Label()
        Me.txt_IP = New System.Windows.Forms.TextBox()
        Me.lbl_Port = New System.Windows.Forms.Label()
        Me.num_Port = New System.Windows.Forms.NumericUpDown()
        Me.ck_Listener = New System.Windows.Forms.CheckBox()
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.lbl_Provider.SetBounds(10, 13, 90, 20)
        Me.lbl_Provider.Text = "Provider"
        Me.cmb_Provider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Provider.Items.AddRange(New Object() {"TIMER", "REI2", "RACETIME2", TCP_PROVIDER})
        Me.cmb_Provider.SetBounds(105, 10, 180, 21)
        Me.lbl_Settings.SetBounds(10, 41, 90, 20)
        Me.lbl_Settings.Text = "Porta seriale"
        Me.txt_Settings.SetBounds(105, 38, 180, 20)
        Me.lbl_IP.SetBounds(10, 69, 90, 20)
        Me.lbl_IP.Text = "Indirizzo IP"
        Me.txt_IP.SetBounds(105, 66, 180, 20)
        Me.lbl_Port.SetBounds(10, 97, 90, 20)
        Me.lbl_Port.Text = "Porta IP"
        Me.num_Port.Maximum = 65535
        Me.num_Port.SetBounds(105, 94, 80, 20)
        Me.ck_Listener.SetBounds(195, 94, 90, 20)
        Me.ck_Listener.Text = "Listener"
        Me.btn_Salva.SetBounds(10, 125, 135, 27)
        Me.btn_Salva.Text = "Salva"
        Me.btn_Annulla.SetBounds(150, 125, 135, 27)
        Me.btn_Annulla.Text = "Annulla"
        Me.ClientSize = New System.Drawing.Size(295, 162)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbl_Provider, Me.cmb_Provider, Me.lbl_Settings, Me.txt_Settings, Me.lbl_IP, Me.txt_IP, Me.lbl_Port, Me.num_Port, Me.ck_Listener, Me.btn_Salva, Me.btn_Annulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "opzioniCronometraggio"
        Me.Text = "Cronometraggio"
    End Sub
    Friend WithEvents lbl_Provider As System.Windows.Forms.Label
    Friend WithEvents cmb_Provider As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Settings As System.Windows.Forms.Label
    Friend WithEvents txt_Settings As System.Windows.Forms.TextBox
    Friend WithEvents lbl_IP As System.Windows.Forms.Label
    Friend WithEvents txt_IP As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Port As System.Windows.Forms.Label
    Friend WithEvents num_Port As System.Windows.Forms.NumericUpDown
    Friend WithEvents ck_Listener As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
End Class

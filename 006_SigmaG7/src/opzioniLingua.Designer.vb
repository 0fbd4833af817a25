<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class opzioniLingua
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Lingua = New System.Windows.Forms.Label()
        Me.cmb_Lingua = New System.Windows.Forms.ComboBox()
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lbl_Lingua.Name = "lbl_Lingua"
        Me.lbl_Lingua.Location = New System.Drawing.Point(12, 15)
        Me.lbl_Lingua.Size = New System.Drawing.Size(120, 20)
        Me.lbl_Lingua.Text = "Lingua"
        Me.cmb_Lingua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Lingua.Items.AddRange(New Object() {"Italiano", "English"})
        Me.cmb_Lingua.Name = "cmb_Lingua"
        Me.cmb_Lingua.Location = New System.Drawing.Point(140, 12)
        Me.cmb_Lingua.Size = New System.Drawing.Size(180, 24)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Location = New System.Drawing.Point(12, 55)
        Me.btn_Salva.Size = New System.Drawing.Size(150, 32)
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Location = New System.Drawing.Point(170, 55)
        Me.btn_Annulla.Size = New System.Drawing.Size(150, 32)
        Me.btn_Annulla.Text = "Chiudi"
        Me.Name = "opzioniLingua"
        Me.ClientSize = New System.Drawing.Size(334, 100)
        Me.Controls.Add(Me.lbl_Lingua)
        Me.Controls.Add(Me.cmb_Lingua)
        Me.Controls.Add(Me.btn_Salva)
        Me.Controls.Add(Me.btn_Annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Lingua"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lbl_Lingua As System.Windows.Forms.Label
    Friend WithEvents cmb_Lingua As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
End Class

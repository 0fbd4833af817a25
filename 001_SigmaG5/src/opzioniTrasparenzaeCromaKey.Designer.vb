<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class opzioniTrasparenzaeCromaKey
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Layer0 = New System.Windows.Forms.Label()
        Me.num_Layer0 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_Layer1 = New System.Windows.Forms.Label()
        Me.num_Layer1 = New System.Windows.Forms.NumericUpDown()
        Me.btn_Colore = New System.Windows.Forms.Button()
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.lbl_Layer0.SetBounds(10, 12, 160, 20)
        Me.lbl_Layer0.Text = "Trasparenza Layer 0 (%)"
        Me.num_Layer0.SetBounds(175, 10, 60, 20)
        Me.lbl_Layer1.SetBounds(10, 40, 160, 20)
        Me.lbl_Layer1.Text = "Trasparenza Layer 1 (%)"
        Me.num_Layer1.SetBounds(175, 38, 60, 20)
        Me.btn_Colore.SetBounds(10, 68, 225, 27)
        Me.btn_Colore.Text = "Colore Chiave"
        Me.btn_Salva.SetBounds(10, 105, 110, 27)
        Me.btn_Salva.Text = "Salva"
        Me.btn_Annulla.SetBounds(125, 105, 110, 27)
        Me.btn_Annulla.Text = "Annulla"
        Me.ClientSize = New System.Drawing.Size(245, 142)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbl_Layer0, Me.num_Layer0, Me.lbl_Layer1, Me.num_Layer1, Me.btn_Colore, Me.btn_Salva, Me.btn_Annulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "opzioniTrasparenzaeCromaKey"
        Me.Text = "Trasparenza e Colore Chiave"
    End Sub
    Friend WithEvents lbl_Layer0 As System.Windows.Forms.Label
    Friend WithEvents num_Layer0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_Layer1 As System.Windows.Forms.Label
    Friend WithEvents num_Layer1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_Colore As System.Windows.Forms.Button
    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class

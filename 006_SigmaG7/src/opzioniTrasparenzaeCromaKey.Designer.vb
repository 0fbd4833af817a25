<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class opzioniTrasparenzaeCromaKey
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.num_Layer0 = New System.Windows.Forms.NumericUpDown()
        Me.num_Layer1 = New System.Windows.Forms.NumericUpDown()
        Me.num_Layer2 = New System.Windows.Forms.NumericUpDown()
        Me.num_Layer3 = New System.Windows.Forms.NumericUpDown()
        Me.btn_Key = New System.Windows.Forms.Button()
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        Dim i As Integer = 0
        For Each n As System.Windows.Forms.NumericUpDown In New System.Windows.Forms.NumericUpDown() {Me.num_Layer0, Me.num_Layer1, Me.num_Layer2, Me.num_Layer3}
            Dim l As New System.Windows.Forms.Label With {.Text = "Trasparenza Layer " & i, .Location = New System.Drawing.Point(12, 15 + i * 32), .Size = New System.Drawing.Size(150, 20)}
            n.Name = "num_Layer" & i
            n.Maximum = 100
            n.Location = New System.Drawing.Point(170, 12 + i * 32)
            n.Size = New System.Drawing.Size(80, 24)
            Me.Controls.Add(l)
            Me.Controls.Add(n)
            i += 1
        Next
        Me.Controls.Add(New System.Windows.Forms.Label With {.Text = "Colore Chiave", .Location = New System.Drawing.Point(12, 147), .Size = New System.Drawing.Size(150, 20)})
        Me.btn_Key.Name = "btn_Key"
        Me.btn_Key.Location = New System.Drawing.Point(170, 142)
        Me.btn_Key.Size = New System.Drawing.Size(80, 28)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Location = New System.Drawing.Point(12, 185)
        Me.btn_Salva.Size = New System.Drawing.Size(115, 32)
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Location = New System.Drawing.Point(135, 185)
        Me.btn_Annulla.Size = New System.Drawing.Size(115, 32)
        Me.btn_Annulla.Text = "Chiudi"
        Me.Name = "opzioniTrasparenzaeCromaKey"
        Me.ClientSize = New System.Drawing.Size(264, 230)
        Me.Controls.Add(Me.btn_Key)
        Me.Controls.Add(Me.btn_Salva)
        Me.Controls.Add(Me.btn_Annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Trasparenza e Colore Chiave"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents num_Layer0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_Layer1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_Layer2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_Layer3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_Key As System.Windows.Forms.Button
    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class opzioniLingua
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmb_Lingua = New System.Windows.Forms.ComboBox()
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.cmb_Lingua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Lingua.Items.AddRange(New Object() {"Italiano", "English"})
        Me.cmb_Lingua.SetBounds(10, 10, 225, 21)
        Me.btn_Salva.SetBounds(10, 40, 110, 27)
        Me.btn_Salva.Text = "Salva"
        Me.btn_Annulla.SetBounds(125, 40, 110, 27)
        Me.btn_Annulla.Text = "Annulla"
        Me.ClientSize = New System.Drawing.Size(245, 77)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmb_Lingua, Me.btn_Salva, Me.btn_Annulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "opzioniLingua"
        Me.Text = "Lingua"
    End Sub
    Friend WithEvents cmb_Lingua As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
End Class

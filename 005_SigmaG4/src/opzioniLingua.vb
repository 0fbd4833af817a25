''' <summary>
''' Language of the page texts (DefaultLanguage: 0 Italiano, 1 English, the columns of Dizionario).
''' </summary>
Public Class opzioniLingua
    Inherits System.Windows.Forms.Form

    Friend cmb_Lingua As New ComboBox
    Friend WithEvents btn_Salva As New Button
    Friend WithEvents btn_Annulla As New Button

    Public Sub New()
        Me.Text = "Lingua"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(260, 80)
        cmb_Lingua.DropDownStyle = ComboBoxStyle.DropDownList
        cmb_Lingua.Items.AddRange(New Object() {"Italiano", "English"})
        cmb_Lingua.Location = New Point(10, 10)
        cmb_Lingua.Width = 240
        btn_Salva.Text = "Salva"
        btn_Salva.Location = New Point(90, 45)
        btn_Annulla.Text = "Annulla"
        btn_Annulla.Location = New Point(175, 45)
        Me.Controls.AddRange(New Control() {cmb_Lingua, btn_Salva, btn_Annulla})
    End Sub

    Private Sub opzioniLingua_Load(sender As Object, e As EventArgs) Handles Me.Load
        cmb_Lingua.SelectedIndex = My.Settings.DefaultLanguage
    End Sub

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
        My.Settings.DefaultLanguage = cmb_Lingua.SelectedIndex
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub
End Class

''' <summary>
''' Edits the opacity of the two output layers and the key colour; MainForm applies them to the
''' video window when the dialog closes.
''' </summary>
Public Class opzioniTrasparenzaeCromaKey
    Private Sub opzioniTrasparenzaeCromaKey_Load(sender As Object, e As EventArgs) Handles Me.Load
        num_Layer0.Value = My.Settings.Layer0_TrasparencyValue
        num_Layer1.Value = My.Settings.Layer1_TrasparencyValue
        btn_Colore.BackColor = My.Settings.TrasparencyKey
    End Sub

    Private Sub btn_Colore_Click(sender As Object, e As EventArgs) Handles btn_Colore.Click
        ColorDialog1.Color = btn_Colore.BackColor
        If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then btn_Colore.BackColor = ColorDialog1.Color
    End Sub

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
        My.Settings.Layer0_TrasparencyValue = CInt(num_Layer0.Value)
        My.Settings.Layer1_TrasparencyValue = CInt(num_Layer1.Value)
        My.Settings.TrasparencyKey = btn_Colore.BackColor
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub
End Class

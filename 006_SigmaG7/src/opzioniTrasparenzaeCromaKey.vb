''' <summary>
''' Loads the stored opacities and key colour into the controls; on save a new options object is
''' written to its file and then replaces MainForm's copy, while cancel leaves both untouched.
''' </summary>
Public Class opzioniTrasparenzaeCromaKey
    ' Edits Prm_OpzioniTrasparenza: the opacity (0-100) of layers 0-3 and the key colour.
    Private Sub opzioniTrasparenzaeCromaKey_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim p As Prm_OpzioniTrasparenza = MainForm.Prm_Trasparenza
        num_Layer0.Value = p.Layer0_TrasparencyValue
        num_Layer1.Value = p.Layer1_TrasparencyValue
        num_Layer2.Value = p.Layer2_TrasparencyValue
        num_Layer3.Value = p.Layer3_TrasparencyValue
        btn_Key.BackColor = p.GetTrasparencyKey
    End Sub

    Private Sub btn_Key_Click(sender As Object, e As EventArgs) Handles btn_Key.Click
        ColorDialog1.Color = btn_Key.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then btn_Key.BackColor = ColorDialog1.Color
    End Sub

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
        ' The button's background holds the key colour, set at load and by the colour dialog, so
        ' the colour is read back from there.
        Dim t As New Prm_OpzioniTrasparenza(num_Layer0.Value, num_Layer1.Value, num_Layer2.Value, num_Layer3.Value, btn_Key.BackColor)
        g_Serializer.Serialize(MainForm.PRM_TRASPARENZA_FILENAME, t)
        MainForm.Prm_Trasparenza = t
        Me.Close()
    End Sub

    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub
End Class

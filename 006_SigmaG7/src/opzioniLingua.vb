''' <summary>
''' Shows the saved language in a combo box; saving writes the chosen index to its file and then
''' hands it to MainForm, while cancelling changes nothing.
''' </summary>
Public Class opzioniLingua
    ' Edits Prm_OpzioniLingua.DefaultLanguage (the Dizionario column: 0 Italiano, 1 English).
    Private Sub opzioniLingua_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any stored value other than 1 selects the first entry.
        cmb_Lingua.SelectedIndex = If(MainForm.Prm_Lingua.DefaultLanguage = 1, 1, 0)
    End Sub

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
        Dim t As New PRM_OpzioniLingua(cmb_Lingua.SelectedIndex)
        g_Serializer.Serialize(MainForm.PRM_OPZIONILINGUA_FILENAME, t)
        MainForm.Prm_Lingua = t
        Me.Close()
    End Sub

    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub
End Class

''' <summary>
''' Edits the default language (0 Italiano, 1 English, as commonObj.Dizionario reads it).
''' </summary>
Public Class opzioniLingua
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

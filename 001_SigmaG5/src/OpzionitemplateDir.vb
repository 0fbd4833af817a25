''' <summary>
''' Edits the saved HTML template folder path: loading fills the text box from settings, the browse
''' button can replace it with a chosen folder, Save writes the box back and persists it, and Cancel
''' closes without saving.
''' </summary>
Public Class OpzionitemplateDir


#Region "BOTTONI"

    Private Sub btn_Salva_Click(sender As System.Object, e As System.EventArgs) Handles btn_Salva.Click
        ' The box text is stored unchecked, so a typed, empty or nonexistent path is saved too.
        My.Settings.HtmlTemplatePath = Me.Txt_File.Text
        My.Settings.Save()
        Me.Close()

    End Sub
    Private Sub btn_Annulla_Click(sender As System.Object, e As System.EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub

#End Region

    Private Sub FileDdg_Click(sender As Object, e As EventArgs) Handles FileDdg.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.Description = "Default Template Files Path"
        ' Cancelling the dialog leaves the current text unchanged.
        If (FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then
            txt_File.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub opzioniDataBasePath_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Txt_File.Text = My.Settings.HtmlTemplatePath
    End Sub
End Class

''' <summary>
''' Edits the HtmlTemplatePath setting: loading shows the stored folder, the browse button fills the
''' text box, and only Save writes the value back and persists it.
''' </summary>
Public Class OpzionitemplateDir

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
        My.Settings.HtmlTemplatePath = Txt_File.Text
        ' Persists settings so the new path outlasts this session.
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub

    Private Sub FileDdg_Click(sender As Object, e As EventArgs) Handles FileDdg.Click
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        Me.FolderBrowserDialog1.Description = "Default Template Files Path"
        ' Cancelling the dialog leaves the current text unchanged.
        If Me.FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Txt_File.Text = Me.FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub opzioniDataBasePath_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Txt_File.Text = My.Settings.HtmlTemplatePath

    End Sub
End Class

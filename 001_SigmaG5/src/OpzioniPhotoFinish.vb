''' <summary>
''' Lets the user pick a folder and store it as the PhotoFinishPath user setting. Loading shows the
''' saved value, browsing replaces the text box contents, and saving persists whatever the text box
''' holds before closing.
''' </summary>
Public Class OpzioniPhotoFinish

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
        ' The text box is written as-is, so a path typed by hand is saved unchecked.
        My.Settings.PhotoFinishPath = Txt_File.Text
        My.Settings.Save()
        Me.Close()

    End Sub

    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub

    Private Sub FileDdg_Click(sender As Object, e As EventArgs) Handles FileDdg.Click

        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.Description = "Default PhotoFinish images  Files Path"
        ' On cancel the previous text stays.
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Txt_File.Text = FolderBrowserDialog1.SelectedPath
        End If


    End Sub

    Private Sub opzioniDataBasePath_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Txt_File.Text = My.Settings.PhotoFinishPath
    End Sub
End Class

' Lets the user choose a folder for photo-finish images: shows the stored path on load, then on
' save persists it to XML and replaces the main form's setting before closing.
Imports commonObj

Public Class OpzioniPhotoFinish
  Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
    Dim t As New PRM_PhotoFinishPath(Txt_File.Text)
    ' Written to disk first, so if serialization throws, the main form keeps its old setting and
    ' the dialog stays open.
    g_Serializer.Serialize("Prm_PhotoFinishPath.xml", t)
    MainForm.Prm_PhotoFinish = t
    Me.Close()
  End Sub

  Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
    Me.Close()
  End Sub

  Private Sub FileDdg_Click(sender As Object, e As EventArgs) Handles FileDdg.Click
    FolderBrowserDialog1.ShowNewFolderButton = False
    FolderBrowserDialog1.Description = "Default PhotoFinish images  Files Path"
    ' Cancelling the folder dialog leaves the current path text unchanged.
    If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
      Txt_File.Text = FolderBrowserDialog1.SelectedPath
    End If
  End Sub

  Private Sub opzioniDataBasePath_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Txt_File.Text = MainForm.Prm_PhotoFinish.PhotoFinishPath
  End Sub
End Class

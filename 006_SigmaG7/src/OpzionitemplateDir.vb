' Dialog for choosing the default template folder: on load it shows the current path from
' MainForm.Prm_Template, browsing fills the text box, and saving writes the path to
' Prm_TemplatePath.xml and replaces the in-memory setting.
Imports commonObj

Public Class OpzionitemplateDir


    Private Sub btn_Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salva.Click
        Dim Prm_Template As New PRM_TemplatePath(Txt_File.Text)
        ' The file is written before MainForm is updated, so if serialization throws, the old
        ' setting stays in use and the dialog stays open.
        g_Serializer.Serialize("Prm_TemplatePath.xml", Prm_Template)
        MainForm.Prm_Template = Prm_Template
        Me.Close()
    End Sub

    Private Sub btn_Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub

    Private Sub FileDdg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileDdg.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.Description = "Default Template Files Path"
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only the text box changes here; nothing is kept until Save is clicked.
            Txt_File.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub opzioniDataBasePath_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Txt_File.Text = MainForm.Prm_Template.HtmlTemplatePath
    End Sub
End Class

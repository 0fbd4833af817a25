''' <summary>
''' Edits the stored database paths: Load fills the fields from My.Settings, the two browse buttons
''' fill them from one shared OpenFileDialog, and Salva writes them back and persists them before
''' closing. Annulla closes without writing, so edits are discarded.
''' </summary>
Public Class opzioniDataBasePath

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click

        My.Settings.SigmaDB = Txt_File.Text
        ' The record path is rebuilt from the main path, replacing any file picked with
        ' btn_DBRecords; upper-casing first makes the match case-insensitive, e.g.
        ' c:\data\sigma.mdb becomes C:\DATA\SIGMARECORD.MDB.
        txt_DBRecords.Text = Txt_File.Text.ToUpper.Replace("SIGMA.MDB", "SIGMARECORD.MDB")
        My.Settings.SigmaDBRecord = txt_DBRecords.Text
        My.Settings.IsDBSigmaNoRecords = ck_IsDBSigmaNoRecords.Checked
        ' Without Save the values last only for this session.
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub

    Private Sub FileDdg_Click(sender As Object, e As EventArgs) Handles FileDdg.Click

        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.ShowReadOnly = False
        OpenFileDialog1.ValidateNames = True
        OpenFileDialog1.Title = "Default SIGMA Database Path"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            Txt_File.Text = OpenFileDialog1.FileName
        End If

    End Sub

    Private Sub opzioniDataBasePath_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Txt_File.Text = My.Settings.SigmaDB
        txt_DBRecords.Text = My.Settings.SigmaDBRecord
        ck_IsDBSigmaNoRecords.Checked = My.Settings.IsDBSigmaNoRecords
    End Sub

    Private Sub btn_DBRecords_Click(sender As Object, e As EventArgs) Handles btn_DBRecords.Click
        ' The dialog is shared with FileDdg, so options and title are set again each time.
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.ShowReadOnly = False
        OpenFileDialog1.ValidateNames = True
        OpenFileDialog1.Title = "Default Record's Database Path"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            txt_DBRecords.Text = OpenFileDialog1.FileName
        End If
    End Sub
End Class

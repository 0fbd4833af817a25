' Shows the stored main-database path, record-database path and no-records flag from application
' settings when the form opens, lets the user browse for either file, and writes all three back
' only when save is pressed.
Imports System.Windows.Forms

Public Class opzioniDataBasePath

  Private Sub btn_Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salva.Click
    My.Settings.SigmaDB = Txt_File.Text
    ' Any record path chosen by the user is replaced here by one derived from the main path,
    ' uppercased: c:\data\sigma.mdb becomes C:\DATA\SIGMARECORD.MDB, and a name without SIGMA.MDB
    ' just yields the uppercased main path.
    txt_DBRecords.Text = Txt_File.Text.ToUpper.Replace("SIGMA.MDB", "SIGMARECORD.MDB")
    My.Settings.SigmaDBRecord = txt_DBRecords.Text
    My.Settings.IsDBSigmaNoRecords = ck_IsDBSigmaNoRecords.Checked
    ' Without Save the new values would last only for this session.
    My.Settings.Save()
    Me.Close()

  End Sub

  Private Sub btn_Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Annulla.Click
    ' Closes without touching settings, so edits are discarded.
    Me.Close()
  End Sub

  Private Sub FileDdg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileDdg.Click
    With OpenFileDialog1
      .CheckFileExists = True
      .Multiselect = False
      .ShowReadOnly = False
      .ValidateNames = True
      .Title = "Default SIGMA Database Path"
    End With

    ' Only OK updates the text box; cancelling keeps the previous path.
    If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
      Txt_File.Text = OpenFileDialog1.FileName
    End If

  End Sub

  Private Sub opzioniDataBasePath_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Txt_File.Text = My.Settings.SigmaDB
    txt_DBRecords.Text = My.Settings.SigmaDBRecord
    ck_IsDBSigmaNoRecords.Checked = My.Settings.IsDBSigmaNoRecords

  End Sub

  Private Sub btn_DBRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DBRecords.Click
    With OpenFileDialog1
      .CheckFileExists = True
      .Multiselect = False
      .ShowReadOnly = False
      .ValidateNames = True
      .Title = "Default Record's Database Path"
    End With

    ' Picking a file here only fills the text box.
    If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
      txt_DBRecords.Text = OpenFileDialog1.FileName
    End If
  End Sub
End Class

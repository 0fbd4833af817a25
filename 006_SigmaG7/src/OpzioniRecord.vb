' Edits the record display options: on load it copies MainForm.Prm_Record into the checkboxes,
' labels and text boxes, and on save it builds a Prm_OpzioniRecord from those controls, writes it
' to Prm_Record.xml, then has MainForm reload its options and official records objects.
Imports System.Xml.Serialization
Imports commonObj

Public Class OpzioniRecord
    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles BtnSalva.Click
        ' Arguments are positional, so their order must follow the Prm_OpzioniRecord constructor
        ' parameters.
        Dim OpzRec As New Prm_OpzioniRecord(Me.Ck_IsRecordEnabled.Checked, Me.lbl_Record1.Text, Me.lbl_Record2.Text, Me.lbl_Record3.Text, Me.CK_RecordxTitolo.Checked, Me.CK_RecordxSottopancia.Checked, Me.CK_Record_Risultati.Checked, Me.CK_IsRecordaCorrere.Checked, Me.txtRek1.Text, Me.txtRek2.Text, Me.txtRek3.Text)

        g_Serializer.Serialize("Prm_Record.xml", OpzRec)
        ' Both reloads run after the file is written, so MainForm refreshes from the settings just
        ' saved.
        MainForm.load_OpzioniRecord()
        MainForm.load_OfficialRecordsObj()
        MsgBox("Salvataggio Impostazioni Ok !", MsgBoxStyle.Information)
    End Sub

    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs) Handles BtnAnnulla.Click
        ' Closes without serializing, so any edits made in the form are discarded.
        Me.Close()
    End Sub

    Private Sub OpzioniRecord_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Me.Ck_IsRecordEnabled.Checked = MainForm.Prm_Record.IsRecordEnabled
        Me.lbl_Record1.Text = MainForm.Prm_Record.Record_ToDisplay1
        Me.lbl_Record2.Text = MainForm.Prm_Record.Record_ToDisplay2
        Me.lbl_Record3.Text = MainForm.Prm_Record.Record_ToDisplay3
        Me.txtRek1.Text = MainForm.Prm_Record.Record_Description1
        Me.txtRek2.Text = MainForm.Prm_Record.Record_Description2
        Me.txtRek3.Text = MainForm.Prm_Record.Record_Description3


        Me.CK_RecordxTitolo.Checked = MainForm.Prm_Record.IsRisultatiTitolo
        Me.CK_RecordxSottopancia.Checked = MainForm.Prm_Record.IsSottopancia
        Me.CK_Record_Risultati.Checked = MainForm.Prm_Record.IsRisultatiAtleta
        Me.CK_IsRecordaCorrere.Checked = MainForm.Prm_Record.IsTempoaCorrere

    End Sub
End Class

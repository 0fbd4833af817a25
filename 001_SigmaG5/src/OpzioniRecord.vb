' Edits the record display options held in MainForm.Prm_Record. Loading copies that object's
' fields into the controls. Saving builds a new Prm_OpzioniRecord from the controls, serializes it
' to Prm_Record.xml and has MainForm reload its options and official records. Cancel closes
' without writing anything.
Imports commonObj
Public Class OpzioniRecord

    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles BtnSalva.Click
        ' The constructor arguments are positional, so the order must match Prm_OpzioniRecord,
        ' with the three descriptions last.
        Dim Record_obj As New Prm_OpzioniRecord(Ck_IsRecordEnabled.Checked, lbl_Record1.Text, lbl_Record2.Text, lbl_Record3.Text, CK_RecordxTitolo.Checked, CK_RecordxSottopancia.Checked, CK_Record_Risultati.Checked, CK_IsRecordaCorrere.Checked, txtRek1.Text, txtRek2.Text, txtRek3.Text)
        g_Serializer.Serialize("Prm_Record.xml", Record_obj)
        ' These calls run only after serialization, and the form stays open after saving.
        MainForm.load_OpzioniRecord()
        MainForm.load_OfficialRecordsObj()
        MsgBox("Salvataggio Impostazioni Ok !", MsgBoxStyle.Information)
    End Sub

    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs) Handles BtnAnnulla.Click
        Me.Close()
    End Sub
    Private Sub OpzioniRecord_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' Prm_Record is read directly, so MainForm must have it set before this form loads.
        Ck_IsRecordEnabled.Checked = MainForm.Prm_Record.IsRecordEnabled
        lbl_Record1.Text = MainForm.Prm_Record.Record_ToDisplay1
        lbl_Record2.Text = MainForm.Prm_Record.Record_ToDisplay2
        lbl_Record3.Text = MainForm.Prm_Record.Record_ToDisplay3
        txtRek1.Text = MainForm.Prm_Record.Record_Description1
        txtRek2.Text = MainForm.Prm_Record.Record_Description2
        txtRek3.Text = MainForm.Prm_Record.Record_Description3
        CK_RecordxTitolo.Checked = MainForm.Prm_Record.IsRisultatiTitolo
        CK_RecordxSottopancia.Checked = MainForm.Prm_Record.IsSottopancia
        CK_Record_Risultati.Checked = MainForm.Prm_Record.IsRisultatiAtleta
        CK_IsRecordaCorrere.Checked = MainForm.Prm_Record.IsTempoaCorrere


    End Sub


End Class

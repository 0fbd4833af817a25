''' <summary>
''' Edits the record display options: on load it copies MainForm.Prm_Record into the form's
''' controls, and on save it packs the controls into a Prm_OpzioniRecord, writes it to
''' Prm_Record.xml, then has MainForm reload both the options and the official record objects.
''' </summary>
Public Class OpzioniRecord
    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles BtnSalva.Click

        ' Arguments are positional, so their order must match the Prm_OpzioniRecord constructor;
        ' the label texts come back unchanged from the values set in Load.
        Dim Y_Prm As New Prm_OpzioniRecord(Me.Ck_IsRecordEnabled.Checked, _
                                          Me.lbl_Record1.Text, _
                                          Me.lbl_Record2.Text, _
                                          Me.lbl_Record3.Text, _
                                          Me.CK_RecordxTitolo.Checked, _
                                          Me.CK_RecordxSottopancia.Checked, _
                                          Me.CK_Record_Risultati.Checked, _
                                          Me.CK_IsRecordaCorrere.Checked, _
                                          Me.txtRek1.Text, _
                                          Me.txtRek2.Text, _
                                          Me.txtRek3.Text)

        'serializzo tutti i dati relativi a questa scate
        g_Serializer.Serialize("Prm_Record.xml", Y_Prm)

        ' Runs only after the file is written, so MainForm picks up the new settings.
        Call MainForm.load_OpzioniRecord()
        Call MainForm.load_OfficialRecordsObj()
        MsgBox("Salvataggio Impostazioni Ok !", vbInformation)
    End Sub

    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs) Handles BtnAnnulla.Click
        ' Nothing has been written at this point, so closing drops all edits.
        Me.Close()
    End Sub

    Private Sub OpzioniRecord_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Values come from MainForm's in-memory copy rather than from the XML file.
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

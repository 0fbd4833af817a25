''' <summary>
''' A settings dialog that shows the general display options held in MainForm.Prm_Generali and
''' writes edits back to them. On load it copies each option into a matching checkbox, the combo box
''' or a name-format radio button. Saving copies the controls back, writes the whole options object
''' to Prm_OpzioniGenerali.xml, and passes the name format and award count on to MainForm. It then
''' reinitialises the timing layer so the new values take effect. Cancelling only closes the form.
''' </summary>
Public Class OpzioniGenerali

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click

        MainForm.Prm_Generali.DefaultNumeroPremiati = ComboBox1.Text
        MainForm.Prm_Generali.MostraBandiere = UsaBandiere.Checked
        MainForm.Prm_Generali.IsMostraGiro = ck_Giro.Checked
        MainForm.Prm_Generali.IsMostraVelocità = CK_Velocità.Checked
        MainForm.Prm_Generali.IsMostraMetri = CK_Passaggio.Checked
        MainForm.Prm_Generali.IsMostraRecord1 = CK_Record1.Checked
        MainForm.Prm_Generali.IsMostraRecord2 = CK_Record2.Checked
        MainForm.Prm_Generali.IsMostraRecord3 = CK_Record3.Checked
        MainForm.Prm_Generali.IsCronDistacco = ck_IsCrono_Distacco.Checked
        MainForm.Prm_Generali.IsIndoor = CK_IsPistaIndoor.Checked
        MainForm.Prm_Generali.IsLapToGo = CK_IsLapToGo.Checked
        MainForm.Prm_Generali.IsAbilitaDescrizioni = CK_IsGiriLabel.Checked
        MainForm.Prm_Generali.Isshowvel799 = CK_isShowVel799.Checked
        MainForm.Prm_Generali.isPettoraleSeCorsaLunga = isPettoraliseCorsaLunga.Checked
        MainForm.Prm_Generali.ForceLowerCase = ForceLowerCase.Checked
        ' Each radio button maps to a fixed code from 0 to 6, the same codes the Load handler
        ' reads back. If none is checked, Name_Format keeps its previous value.
        If (o_FN_Cognome.Checked) Then MainForm.Prm_Generali.Name_Format = 0
        If (o_FN_Cognome_N.Checked) Then MainForm.Prm_Generali.Name_Format = 1
        If (o_FN_Cognome_Nome.Checked) Then MainForm.Prm_Generali.Name_Format = 2
        If (o_FN_CognomeEsteso.Checked) Then MainForm.Prm_Generali.Name_Format = 3
        If (o_FN_N_Cognome.Checked) Then MainForm.Prm_Generali.Name_Format = 4
        If (o_FN_Nominativo.Checked) Then MainForm.Prm_Generali.Name_Format = 5
        If (o_FN_Nome_Cognome.Checked) Then MainForm.Prm_Generali.Name_Format = 6


        ' The object is written to disk only after every field has been copied from the controls,
        ' so the file matches the in-memory options.
        g_Serializer.Serialize("Prm_OpzioniGenerali.xml", MainForm.Prm_Generali)

        MainForm._Manifestazione.Formato_Nominativo = MainForm.Prm_Generali.Name_Format
        MainForm.NumeroPremiati = ComboBox1.Text
        ' This call comes last, after Prm_Generali and NumeroPremiati are updated, so the layer is
        ' rebuilt from the new values.
        MainForm.sigma_Controller.init_Cron_Layer(True, True, MainForm.Prm_Record)

        Close()
    End Sub

    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        ' Edits made in the controls are discarded and Prm_Generali stays unchanged.
        Close()
    End Sub

    Private Sub OpzioniGenerali_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ComboBox1.Text = MainForm.Prm_Generali.DefaultNumeroPremiati
        UsaBandiere.Checked = MainForm.Prm_Generali.MostraBandiere
        ' MainForm.NumeroPremiati is set even if the dialog is later cancelled, so opening it
        ' alone resets the count to the saved default.
        MainForm.NumeroPremiati = ComboBox1.Text

        ' Code 5 and any value outside 0–6 fall to Case Else and select o_FN_Nominativo, so one
        ' format button is always checked.
        Select Case MainForm.Prm_Generali.Name_Format
            Case 0
                o_FN_Cognome.Checked = True
            Case 1
                o_FN_Cognome_N.Checked = True
            Case 2
                o_FN_Cognome_Nome.Checked = True
            Case 3
                o_FN_CognomeEsteso.Checked = True
            Case 4
                o_FN_N_Cognome.Checked = True
            Case 6
                o_FN_Nome_Cognome.Checked = True
            Case Else
                o_FN_Nominativo.Checked = True
        End Select

        ForceLowerCase.Checked = MainForm.Prm_Generali.ForceLowerCase

        ck_Giro.Checked = MainForm.Prm_Generali.IsMostraGiro
        CK_Velocità.Checked = MainForm.Prm_Generali.IsMostraVelocità
        CK_Passaggio.Checked = MainForm.Prm_Generali.IsMostraMetri
        CK_Record1.Checked = MainForm.Prm_Generali.IsMostraRecord1
        CK_Record2.Checked = MainForm.Prm_Generali.IsMostraRecord2
        CK_Record3.Checked = MainForm.Prm_Generali.IsMostraRecord3
        ck_IsCrono_Distacco.Checked = MainForm.Prm_Generali.IsCronDistacco
        CK_IsPistaIndoor.Checked = MainForm.Prm_Generali.IsIndoor
        CK_IsLapToGo.Checked = MainForm.Prm_Generali.IsLapToGo
        CK_IsGiriLabel.Checked = MainForm.Prm_Generali.IsAbilitaDescrizioni
        CK_isShowVel799.Checked = MainForm.Prm_Generali.Isshowvel799
        isPettoraliseCorsaLunga.Checked = MainForm.Prm_Generali.isPettoraleSeCorsaLunga

    End Sub

End Class

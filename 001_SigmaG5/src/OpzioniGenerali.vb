''' <summary>
''' Lets the user view and edit a set of persisted application settings through check boxes, a combo
''' box and a group of radio buttons. On load, each control is filled from My.Settings, and the
''' radio buttons are chosen from the integer Name_Format. Saving copies every control back into
''' My.Settings, persists them, and then pushes the new count into MainForm and rebuilds its cron
''' layer so the change applies at once.
''' </summary>
Public Class OpzioniGenerali

    Private Sub btn_Salva_Click(sender As System.Object, e As System.EventArgs) Handles btn_Salva.Click

        My.Settings.DefaultNumeroPremiati = ComboBox1.Text
        My.Settings.MostraBandiere = UsaBandiere.Checked
        My.Settings.IsMostraGiro = ck_Giro.Checked
        My.Settings.IsMostraVelocità = CK_Velocità.Checked
        My.Settings.IsMostraMetri = CK_Passaggio.Checked
        My.Settings.IsMostraRecord1 = CK_Record1.Checked
        My.Settings.IsMostraRecord2 = CK_Record2.Checked
        My.Settings.IsMostraRecord3 = CK_Record3.Checked
        My.Settings.IsCronDistacco = ck_IsCrono_Distacco.Checked
        My.Settings.IsIndoor = CK_IsPistaIndoor.Checked
        My.Settings.IsLapToGo = CK_IsLapToGo.Checked
        My.Settings.IsAbilitaDescrizioni = CK_IsGiriLabel.Checked
        My.Settings.IsShowVel799 = CK_isShowVel799.Checked

        My.Settings.ForceLowerCase = ForceLowerCase.Checked

        ' The radio checks run in order, so if several were checked the last one would win, and if
        ' none is checked Name_Format keeps its previous value; for example, o_FN_Nominativo
        ' stores 5.
        If (o_FN_Cognome.Checked = True) Then
            My.Settings.Name_Format = 0
        End If
        If (o_FN_Cognome_N.Checked = True) Then
            My.Settings.Name_Format = 1
        End If

        If (o_FN_Cognome_Nome.Checked = True) Then
            My.Settings.Name_Format = 2
        End If

        If (o_FN_CognomeEsteso.Checked = True) Then
            My.Settings.Name_Format = 3
        End If

        If (o_FN_N_Cognome.Checked = True) Then
            My.Settings.Name_Format = 4
        End If

        If (o_FN_Nominativo.Checked = True) Then
            My.Settings.Name_Format = 5
        End If

        If (o_FN_Nome_Cognome.Checked = True) Then
            My.Settings.Name_Format = 6
        End If

        ' Without Save the new values would last only for this session and would not be read back
        ' on the next Load.
        My.Settings.Save()

        MainForm.NumeroPremiati = ComboBox1.Text
        ' MainForm is updated only after the settings are persisted, so the rebuilt layer reads
        ' the new values.
        MainForm.sigma_Controller.init_Cron_Layer(True, True, MainForm.Prm_Record)

        Me.Close()


    End Sub

    ''' <summary>
    ''' No settings are written, and Load refills the controls from My.Settings the next time the
    ''' form opens.
    ''' </summary>
    Private Sub btn_Annulla_Click(sender As System.Object, e As System.EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub


    Private Sub OpzioniGenerali_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ComboBox1.Text = My.Settings.DefaultNumeroPremiati
        UsaBandiere.Checked = My.Settings.MostraBandiere

        ' This runs on every open, even if the user later cancels.
        MainForm.NumeroPremiati = ComboBox1.Text
        ' Value 5 has no case of its own and falls to Case Else, so an out-of-range value such as
        ' 9 also selects o_FN_Nominativo and is written back as 5 on save.
        Select Case My.Settings.Name_Format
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

        ForceLowerCase.Checked = My.Settings.ForceLowerCase

        ck_Giro.Checked = My.Settings.IsMostraGiro
        CK_Velocità.Checked = My.Settings.IsMostraVelocità
        CK_Passaggio.Checked = My.Settings.IsMostraMetri
        CK_Record1.Checked = My.Settings.IsMostraRecord1
        CK_Record2.Checked = My.Settings.IsMostraRecord2
        CK_Record3.Checked = My.Settings.IsMostraRecord3

        ck_IsCrono_Distacco.Checked = My.Settings.IsCronDistacco
        CK_IsPistaIndoor.Checked = My.Settings.IsIndoor
        CK_IsLapToGo.Checked = My.Settings.IsLapToGo
        CK_IsGiriLabel.Checked = My.Settings.IsAbilitaDescrizioni
        CK_isShowVel799.Checked = My.Settings.IsShowVel799
    End Sub

End Class

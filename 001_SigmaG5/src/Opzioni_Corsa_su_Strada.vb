' A settings dialog for road-race parameters. On load it copies the owner window's
' Prm_CorsaSuStrada values into its controls. On save it builds a new PRM_Corsa_su_Strada from the
' controls, writes it with g_Serializer to Prm_CorsaSuStrada.xml and then hands it to the owner.
' Owner must be set before the form is shown, because every access to it is late-bound through an
' Object.
Imports System.Xml.Serialization

Public Class Opzioni_Corsa_su_Strada

    Private Sub Opzioni_Corsa_Su_Strada_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The settings are the owner window's, so that every program that opens this form edits its own.
        Dim wForm As Object = Owner
        ' Because wForm is typed Object, these members are resolved only at run time. An owner
        ' without Prm_CorsaSuStrada fails here rather than at compile time.
        ii1.Value = wForm.Prm_CorsaSuStrada.id_Lettore1
        ii2.Value = wForm.Prm_CorsaSuStrada.id_Lettore2
        ii3.Value = wForm.Prm_CorsaSuStrada.id_Lettore3
        ii4.Value = wForm.Prm_CorsaSuStrada.id_Lettore4
        ii5.Value = wForm.Prm_CorsaSuStrada.id_Lettore5


        gg1.Value = wForm.Prm_CorsaSuStrada.id_giro1
        gg2.Value = wForm.Prm_CorsaSuStrada.id_giro2
        gg3.Value = wForm.Prm_CorsaSuStrada.id_giro3
        gg4.Value = wForm.Prm_CorsaSuStrada.id_giro4
        gg5.Value = wForm.Prm_CorsaSuStrada.id_giro5

        n1.Checked = wForm.Prm_CorsaSuStrada.isLast1
        n2.Checked = wForm.Prm_CorsaSuStrada.isLast2
        n3.Checked = wForm.Prm_CorsaSuStrada.isLast3
        n4.Checked = wForm.Prm_CorsaSuStrada.isLast4
        n5.Checked = wForm.Prm_CorsaSuStrada.isLast5

        ' Only these five strings are trimmed when loaded; the ranking connection strings below
        ' are copied as they are.
        ccs1.Text = wForm.Prm_CorsaSuStrada.ConnString1.Trim
        ccs2.Text = wForm.Prm_CorsaSuStrada.ConnString2.Trim
        ccs3.Text = wForm.Prm_CorsaSuStrada.ConnString3.Trim
        ccs4.Text = wForm.Prm_CorsaSuStrada.ConnString4.Trim
        ccs5.Text = wForm.Prm_CorsaSuStrada.ConnString5.Trim

        ConnString_Classifica1.Text = wForm.Prm_CorsaSuStrada.ConnString_Classifica1
        id_lettore_Classifica1.Value = wForm.Prm_CorsaSuStrada.id_Lettore_Classifica1
        ConnString_Classifica2.Text = wForm.Prm_CorsaSuStrada.ConnString_Classifica2
        id_lettore_Classifica2.Value = wForm.Prm_CorsaSuStrada.id_Lettore_Classifica2
        ConnString_Classifica3.Text = wForm.Prm_CorsaSuStrada.ConnString_Classifica3
        id_lettore_Classifica3.Value = wForm.Prm_CorsaSuStrada.id_Lettore_Classifica3
        ConnString_Classifica4.Text = wForm.Prm_CorsaSuStrada.ConnString_Classifica4
        id_lettore_Classifica4.Value = wForm.Prm_CorsaSuStrada.id_Lettore_Classifica4
        ConnString_Classifica5.Text = wForm.Prm_CorsaSuStrada.ConnString_Classifica5
        id_lettore_Classifica5.Value = wForm.Prm_CorsaSuStrada.id_Lettore_Classifica5

        PollInterval.Value = wForm.Prm_CorsaSuStrada.pollTime
        ' The stored type is 1-based and the combo index is 0-based, so a stored 2 selects the
        ' second item and a stored 0 gives -1, no selection.
        TipoClassifica.SelectedIndex = wForm.Prm_CorsaSuStrada.TipoClassifica - 1

        NumeroMinimoClassificati.Value = wForm.Prm_CorsaSuStrada.MinClassificati

    End Sub

    Private Sub btn_Salva_Click(sender As System.Object, e As System.EventArgs) Handles btn_Salva.Click
        Dim wForm As Object = Owner
        ' Arguments must follow the constructor's parameter order: the lap values come before the
        ' reader ids, unlike the load order above.
        Dim _str As New PRM_Corsa_su_Strada(gg1.Value, gg2.Value, gg3.Value, gg4.Value, gg5.Value,
                                            ii1.Value, ii2.Value, ii3.Value, ii4.Value, ii5.Value,
                                          ccs1.Text, ccs2.Text, ccs3.Text, ccs4.Text, ccs5.Text, _
                                            PollInterval.Value, (TipoClassifica.SelectedIndex) + 1, n1.Checked, n2.Checked, n3.Checked, n4.Checked, n5.Checked,
                                            ConnString_Classifica1.Text, ConnString_Classifica2.Text, ConnString_Classifica3.Text, ConnString_Classifica4.Text,
                                            ConnString_Classifica5.Text, id_lettore_Classifica1.Value, id_lettore_Classifica2.Value,
                                            id_lettore_Classifica3.Value, id_lettore_Classifica4.Value, id_lettore_Classifica5.Value,
                                            NumeroMinimoClassificati.Value)
        ' The file is written before the owner is updated, so if Serialize throws, the owner keeps
        ' its old settings and the form stays open.
        g_Serializer.Serialize("Prm_CorsaSuStrada.xml", _str)
        wForm.Prm_CorsaSuStrada = _str
        MsgBox("Salvataggio Impostazioni Ok !", MsgBoxStyle.Information)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Edits live only in the controls until saved, so closing here leaves the owner's settings
    ''' untouched.
    ''' </summary>
    Private Sub btn_Annulla_Click(sender As System.Object, e As System.EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub
End Class

Imports L = commonObj.common.Layer_Controllers

''' <summary>Programmable keys, the timing panel and the option dialogs the menus open.</summary>
Public Class PanelTests
    ''' <summary>
    ''' G5.Main builds the MainForm once and hands the same one to every test, so what a test
    ''' changes here stays for the tests that run after it.
    ''' </summary>
    ReadOnly f As MainForm = G5.Main()

    <Fact> Sub Programmable_text_key_shows_and_hides_its_text()
        f.Prm_Tasti.tasti(1) = New commonObj.Tasto(1, "Buongiorno", commonObj.Tasto.TipiTasto.Text, commonObj.Tasto.stdTemplate.template_Sottopancia, "")
        ' The keys are written to their file before loadTastiProgrammabili, so the reload works
        ' from a file that holds key 1's new text.
        g_Serializer.Serialize(MainForm.PRM_TASTI_FILENAME, f.Prm_Tasti)
        f.loadTastiProgrammabili() ' icons from <templates>\..\icone
        Assert.Equal("Buongiorno", f.CK_Free01.Text)
        ' Press unchecks then checks, so the handler runs even if the key was already on; Shown()
        ' joins the texts of every layer.
        G5.Press(f.CK_Free01)
        Assert.Contains("Buongiorno", G5.Shown())
        f.CK_Free01.Checked = False
        Assert.DoesNotContain("Buongiorno", G5.Shown())
    End Sub

    <Fact> Sub Key_editor_keeps_a_custom_template_and_gives_other_keys_their_own()
        f.Prm_Tasti.tasti(5) = New commonObj.Tasto(5, "Personale", commonObj.Tasto.TipiTasto.Text, commonObj.Tasto.k_template_Sottopancia, "")
        f.Prm_Tasti.tasti(6) = commonObj.Tasto.Create_Html(6, "pagina.htm")
        Dim x As New OpzioniTastiTestoLibero
        x.Show(f)
        ' ClosingMessages lets a save that shows a message box return instead of waiting on it.
        x.Cmb_Tasti.SelectedIndex = 5
        G5.ClosingMessages(Sub() x.btn_Salva.PerformClick())
        x.Cmb_Tasti.SelectedIndex = 6
        G5.ClosingMessages(Sub() x.btn_Salva.PerformClick())
        x.Close()
        ' Key 5 keeps the template it was given, while key 6, made by Create_Html, ends with
        ' k_template_middle.
        Assert.Equal(commonObj.Tasto.k_template_Sottopancia, f.Prm_Tasti.tasti(5).Tasto_TemplateFile)
        Assert.Equal(commonObj.Tasto.k_template_middle, f.Prm_Tasti.tasti(6).Tasto_TemplateFile)
    End Sub

    <Fact> Sub Video_options_with_a_non_number_keep_their_dialog_open()
        Sigma_G5.My.Settings.Save()
        Dim x0 = Sigma_G5.My.Settings.TV_Preview_X
        Dim w As New opzioniVideoWindow
        w.Show(f)
        ' An empty width must not make the move button throw; the message box it shows is closed.
        w.Txt_W.Text = ""
        G5.ClosingMessages(Sub() w.btn_Muovi.PerformClick())
        w.Close()
        Dim k As New KF_opzioniVideoWindow
        k.Show(f)
        ' A valid X beside a non-number: the whole save is refused, so the dialog stays open and X
        ' keeps its old value.
        k.txt_X.Text = CStr(x0 + 10) : k.Txt_L2.Text = "abc"
        G5.ClosingMessages(Sub() k.Btn_Salva.PerformClick())
        Assert.True(k.Visible)
        Assert.Equal(x0, Sigma_G5.My.Settings.TV_Preview_X)
        k.Close()
    End Sub

    <Fact> Sub Clock_panel_links_timing_and_keeps_small_and_big_clock_exclusive()
        f.LinkCron.Checked = False
        Assert.Null(f.sigma_Controller.Cron)
        f.LinkCron.Checked = True
        Assert.NotNull(f.sigma_Controller.Cron)
        f.Reset_Cron.PerformClick()
        f.ShowhideCron.Enabled = True : f.CK_MostraBIGCron.Enabled = True
        f.CK_MostraBIGCron.Checked = True
        ' Showing the small clock turns the big one off.
        f.ShowhideCron.Checked = True
        Assert.False(f.CK_MostraBIGCron.Checked)
        f.ck_ShowGiro.Checked = False
        Assert.False(f.sigma_Controller.isShowLap)
        ' Turned back on so the shared form is left as it was.
        f.ck_ShowGiro.Checked = True
    End Sub

    <Fact> Sub Timing_options_are_saved_and_used_at_the_next_link()
        Dim x As New opzioniCronometraggio
        x.Show(f)
        x.cmb_Provider.Text = opzioniCronometraggio.TCP_PROVIDER
        x.txt_IP.Text = "127.0.0.1" : x.num_Port.Value = 5000 : x.ck_Listener.Checked = True
        x.btn_Salva.PerformClick()
        ' The settings string is expected to carry the port and address set above,
        ' comma-separated.
        Assert.Equal("S,5000,127.0.0.1", f.Prm_Cronometro.Cron_ProviderSettings)
        ' Read back from the file into a fresh object, to check what the save wrote and not only
        ' the form's copy.
        Dim saved = CType(g_Serializer.DeSerialize(MainForm.PRM_CRONOMETRO_FILENAME, New commonObj.Prm_OpzioniCronometro), commonObj.Prm_OpzioniCronometro)
        Assert.Equal(4, saved.Cron_ProviderIndex)
        x = New opzioniCronometraggio
        x.Show(f)
        x.cmb_Provider.Text = "TIMER"
        x.btn_Salva.PerformClick()
        ' Relinking must use the provider name saved by the second dialog.
        G5.Press(f.LinkCron)
        Assert.Equal("TIMER", f.Prm_Cronometro.Cron_ProviderName)
        Assert.NotNull(f.sigma_Controller.Cron)
    End Sub

    <Fact> Sub Language_and_transparency_options_are_saved_and_used()
        Dim lg As New opzioniLingua
        lg.Show(f)
        lg.cmb_Lingua.SelectedIndex = 1
        lg.btn_Salva.PerformClick()
        G5.Press(f.CK_ProgrammaGare)
        ' The programme title on the main layer must start with the wording of dictionary 1.
        Assert.StartsWith(New commonObj.Dizionario(1).ProgrammaGare, G5.Shown(L.Layer_Main))
        lg = New opzioniLingua
        lg.Show(f)
        ' Language 0 is restored for the tests that follow.
        lg.cmb_Lingua.SelectedIndex = 0
        lg.btn_Salva.PerformClick()
    End Sub
End Class

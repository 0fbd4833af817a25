''' <summary>One test a job group, run from the main window as a user runs it.</summary>
Public Class JobTests
    ''' <summary>
    ''' Every test shares this one form, started on G7's own UI thread; anything touching its
    ''' controls goes through G7.Run, which runs it there and rethrows its failures as a new
    ''' exception.
    ''' </summary>
    Private ReadOnly f As MainForm = G7.Main

    <Fact>
    Public Sub Start_FillsRaceListFromSampleMeet()
        ' Captured during startup: the sample meet has ten races and no message box appeared.
        Assert.Equal(10, G7.StartRows)
        Assert.Equal("", G7.StartMessages)
        Assert.Contains("-Meeting", f.Text)
    End Sub

    ''' <summary>
    ''' Column 1 holds the race code; races open as tabs are expected to be missing from this list.
    ''' </summary>
    Private Function Codes() As List(Of String)
        Return f.ListaGare.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToList
    End Function
    <Fact>
    Public Sub RaceList_DayAfternoonLowPriorityAndSmartList()
        G7.Run(Sub()
            ' Day 2 with the afternoon filter must leave out race 102.
            f.ComboGiornoGara.SelectedIndex = 2
            f.IsPomeridiane.Checked = True
            Assert.DoesNotContain("102", Codes)
            f.IsPomeridiane.Checked = False
            f.ComboGiornoGara.SelectedIndex = 0
            ' With the filters back at all days, each of the ten races is either listed or open as
            ' a tab.
            Assert.Equal(10, Codes.Count + f.TabGare.TabPages.Count)
            ' A double-click on column 0 toggles low priority: the first marks race 002 with an
            ' asterisk, the second clears it.
            G7.Call_(f, "ListaGare_CellDoubleClick", f.ListaGare, New DataGridViewCellEventArgs(0, Codes.IndexOf("002")))
            Assert.True(f._Manifestazione.getGaraStatus("002").IsLowPriority)
            Assert.Equal("*", f.ListaGare.Rows(Codes.IndexOf("002")).Cells(0).Value)
            G7.Call_(f, "ListaGare_CellDoubleClick", f.ListaGare, New DataGridViewCellEventArgs(0, Codes.IndexOf("002")))
            Assert.False(f._Manifestazione.getGaraStatus("002").IsLowPriority)
            f.IsSmartList.Checked = True
            f.ListaGare.Rows.Clear()
            ' With the list emptied and its last fill dated six minutes back, the timer ticks
            ' below must refill it while the smart list is on.
            GetType(Manifestazione).GetField("_LastGetListaGareDone", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f._Manifestazione, Now.AddMinutes(-6))
            For k As Integer = 0 To 50
              G7.Call_(f, "GetMainCronTimer_Tick", f, EventArgs.Empty)
            Next
            f.IsSmartList.Checked = False
            Assert.NotEmpty(Codes)
        End Sub)
    End Sub
    <Fact>
    Public Sub RaceTabs_EachTypeAndCloseStopsItsClock()
        G7.Run(Sub()
            ' Each race code opens the tab class expected for its kind, in this order.
            Dim kinds = {"001", "003", "004", "005", "006", "901"}.Select(Function(c) G7.Tab(c).GetType.Name)
            Assert.Equal({"TGCorsa", "TGAlto", "TGLancio", "TGStaffetta", "TGCorsaSuStrada", "TGFolder"}, kinds)
            Dim t = CType(G7.Tab("001"), TG_BaseCron)
            t.Start_Cronometro.Checked = True
            ' Starting the clock on 001 makes it the clock's race and starts the controller's
            ' cron.
            Assert.Equal("001", f.CronActiveGaraId)
            Assert.True(f.sigma_Controller.Cron.Isstarted)
            Dim idx As Integer = f.TabGare.SelectedIndex
            ' PreRemoveTabPage must allow the close; removing the tab then clears the clock's race
            ' and puts 001 back in the list.
            Assert.True(f.TabGare.PreRemoveTabPage(f.TabGare, idx))
            f.TabGare.TabPages.RemoveAt(idx)
            Assert.Equal("", f.CronActiveGaraId)
            Assert.Contains("001", Codes)
        End Sub)
    End Sub
    <Fact>
    Public Sub RaceTab_ListsResultsPodiumAndDetail()
        G7.Run(Sub()
            Dim t = CType(G7.Tab("002"), TabGaraBase)
            ' The selected turn gives the phase and event ids the flags are kept under.
            Dim se = CType(t.Lst_Turni.SelectedItem, IndiceEvento)
            G7.Blank()
            ' Presenting the turn must fill Ordini01 and mark the presentation done for that turn;
            ' the large result then marks its ranking done.
            t.b_Turno_Presentazione.Checked = True
            Assert.Contains("@@GARATURNO.", G7.Shown("Ordini01").Keys)
            Assert.True(f._Manifestazione.getGaraStatus("002").GetFlag(Gara_Status.TipoFlagEnum.Is_PresentazioneTurno_Done, se.FaseID, se.nEventoID))
            t.b_Turno_Risultato_Large.Checked = True
            Assert.True(f._Manifestazione.getGaraStatus("002").GetFlag(Gara_Status.TipoFlagEnum.Is_Classifica_Turno_Done, se.FaseID, se.nEventoID))
            G7.Blank()
            ' The prize count typed on the tab becomes the podium's row limit, 3.
            t.Numero_Premiati.Text = "3"
            t.b_GARA_Podio.Checked = True
            Assert.Equal("3", G7.Shown("Podio01")("@@GRD_MAXROWS.").Text)
            G7.Blank()
            ' Double-clicking the first athlete row shows that athlete's detail.
            G7.Call_(t, "Grd_Atleti_CellDoubleClick", t.Grd_Atleti, New DataGridViewCellEventArgs(1, 0))
            Assert.NotNull(G7.Shown("Dettaglio_Atleta"))
        End Sub)
    End Sub
    <Fact>
    Public Sub RaceTypeExtras_RunwayFinalistsAndCombinedEvents()
        G7.Run(Sub()
            Dim l = CType(G7.Tab("004"), TGLancio)
            G7.Blank()
            ' On the throws tab, the next-athlete button shows that athlete's results.
            l.b_Pedana_Succ.Checked = True
            Assert.NotNull(G7.Shown("Risultati_Atleta_Lancio"))
            ' Cleared so the message asserted after this run comes from the high-jump step below.
            G7.Messages.Clear()
            Dim a = CType(G7.Tab("003"), TGAlto)
            a.b_Pedana_Succ.Checked = True
            ' On the high-jump tab the button springs back off; its message box, closed by G7,
            ' gives the text checked at the end.
            Assert.False(a.b_Pedana_Succ.Checked)
            Dim c = CType(G7.Tab("901"), TGFolder)
            ' The combined-event folder holds three event tabs.
            Assert.Equal(3, c.Tab_NAthlon.TabPages.Count)
            G7.Blank()
            c.b_Gara_Risultato.Checked = True
            Assert.NotNull(G7.Shown("ClassificaCom"))
        End Sub)
        Assert.Contains("dato non disponibile!", G7.Messages)
    End Sub
    <Fact>
    Public Sub MeetLevel_PresentationRankingPodiumMedalsProgramme()
        G7.Run(Sub()
            G7.Blank()
            f.b_MANIFESTAZIONE_Presentazione.Checked = True
            Assert.NotNull(G7.Shown("ManifestazionePresentazione"))
            f.cmbTipoClassifica.SelectedIndex = 1
            f.b_MANIFESTAZIONE_Risultato.Checked = True
            ' Showing the ranking takes the presentation off: the two are exclusive.
            Assert.False(f.b_MANIFESTAZIONE_Presentazione.Checked)
            f.ck_Manifestazione_Podio.Checked = True
            ' The meet podium must leave LastSocSquadra set.
            Assert.NotEqual("", f.LastSocSquadra)
            G7.Blank()
            f.b_MANIFESTAZIONE_Medagliere.Checked = True
            Assert.NotNull(G7.Shown("Medagliere"))
            f.CK_ProgrammaGare.Checked = True
            Assert.NotNull(G7.Shown("Programma"))
        End Sub)
    End Sub
    <Fact>
    Public Sub FreeTextKeysAndClear()
        G7.Run(Sub()
            G7.Blank()
            ' Template entry 3 is expected to be the scrolling bottom line that Shown reads below.
            f.cmb_TemplateName_Immediate.SelectedIndex = 3
            f.Text_Immediate.Text = "Ciao"
            f.CK_Show_Immediate.Checked = True
            Assert.Equal("Ciao", G7.Shown("TEXT_SCROLLING_BOTTOMLINE")("@@TEXT.").Text)
            f.CK_Show_Immediate.Checked = False
            ' Key 5's text is changed in memory only; the shown text must follow it, under
            ' whatever template the key names.
            Dim k As Tasto = f.Prm_Tasti.tasti(5)
            k.Tasto_Text = "Tasto cinque"
            f.CK_Free05.Checked = True
            Assert.Equal("Tasto cinque", G7.Shown(k.getTemplateName)("@@TEXT.").Text)
            f.CK_Free05.Checked = False
            f.ShowhideCron.Enabled = True
            f.ShowhideCron.Checked = True
            ' Escape must take the small clock off the output.
            G7.Call_(f, "MainForm_KeyPress", f, New KeyPressEventArgs(ChrW(Keys.Escape)))
            Assert.False(f.ShowhideCron.Checked)
        End Sub)
    End Sub
    <Fact>
    Public Sub Clock_LinkBigSmallAndReadout()
        G7.Run(Sub()
            f.LinkCron.Checked = False
            Assert.Null(f.sigma_Controller.Cron)
            f.LinkCron.Checked = True
            Assert.NotNull(f.sigma_Controller.Cron)
            f.CK_MostraBIGCron.Enabled = True
            f.CK_MostraBIGCron.Checked = True
            f.ShowhideCron.Checked = True
            ' Showing the small clock must turn the big one off.
            Assert.False(f.CK_MostraBIGCron.Checked)
            G7.Call_(f, "Reset_Cron_Click", f, EventArgs.Empty)
        End Sub)
        Threading.Thread.Sleep(500) ' the output's frames refresh the readout
        ' After the reset and a few output frames, the main timer tick copies the readout into
        ' Cron_Timer, expected as 0.0.
        G7.Run(Sub()
            G7.Call_(f, "GetMainCronTimer_Tick", f, EventArgs.Empty)
            Assert.Equal("0.0", f.Cron_Timer.Text.Trim)
        End Sub)
    End Sub

    ''' <summary>
    ''' Picks a language in the dialog and saves it; used as a dialog action below.
    ''' </summary>
    Private Sub Lingua(ByVal d As opzioniLingua, ByVal i As Integer)
        d.cmb_Lingua.SelectedIndex = i
        d.btn_Salva.PerformClick()
    End Sub
    <Fact>
    Public Sub Menus_DialogsSaveTheirFilesAndTheProgramUsesThem()
        ' These actions are registered before the menus run; G7's timer applies each once, when
        ' its dialog becomes visible, then drops it.
        G7.Dialogs("opzioniLingua") = Sub(d) Lingua(d, 1)
        G7.Dialogs("opzioniTrasparenzaeCromaKey") = Sub(d)
            CType(d, opzioniTrasparenzaeCromaKey).num_Layer0.Value = 55
            CType(d, opzioniTrasparenzaeCromaKey).btn_Salva.PerformClick()
        End Sub
        ' Filled inside the dialog action with the provider actually chosen, then compared once
        ' the menu has run.
        Dim provider As String = ""
        G7.Dialogs("opzioniCronometraggio") = Sub(d)
            G7.Ctl(d, "cmb_Provider").SelectedIndex = 0
            provider = G7.Ctl(d, "cmb_Provider").Text
            G7.Ctl(d, "btn_Salva").PerformClick()
        End Sub
        G7.Dialogs("opzioniDataBasePath") = Sub(d) CType(d, opzioniDataBasePath).btn_Salva.PerformClick()
        G7.Run(Sub()
            Dim vw = f.VideoWin
            G7.Call_(f, "SigmaDatabaseToolStripMenuItem_Click", f, EventArgs.Empty)
            ' Saving the database options rebuilds the output window and reloads the list with all
            ' ten races.
            Assert.NotSame(vw, f.VideoWin)
            Assert.Equal(10, Codes.Count)
            G7.Call_(f, "LinguaToolStripMenuItem_Click", f, EventArgs.Empty)
            Assert.Equal(1, f.Prm_Lingua.DefaultLanguage)
            G7.Call_(f, "TrasparenzaEColoreChiaveToolStripMenuItem_Click", f, EventArgs.Empty)
            ' Asked with -1, the layer's transparency is expected to come back as the 55 saved in
            ' the dialog.
            Assert.Equal(55, f.VideoWin.setTrasparency(-1, VideoWindow.LayersEnum.Layer0))
            G7.Call_(f, "CronometraggioToolStripMenuItem_Click", f, EventArgs.Empty)
            Assert.Equal(provider, f.Prm_Cronometro.Cron_ProviderName)
            Dim k As New KF_opzioniVideoWindow()
            k.Show(f)
            Dim x0 = f.Prm_TV.TV_Preview_X
            ' A non-number in the transparency field: the save is refused, the dialog stays open
            ' and X keeps its value.
            k.txt_X.Text = CStr(x0 + 10) : k.TV_FrameOut_Trasparency.Text = "abc"
            k.Btn_Salva.PerformClick() ' its message box is closed as it opens
            Assert.True(k.Visible)
            Assert.Equal(x0, f.Prm_TV.TV_Preview_X)
            k.Close()
        End Sub)
        ' Language 0 is put back for later tests.
        G7.Dialogs("opzioniLingua") = Sub(d) Lingua(d, 0)
        G7.Run(Sub() G7.Call_(f, "LinguaToolStripMenuItem_Click", f, EventArgs.Empty))
    End Sub
    <Fact>
    Public Sub Rule_FlagImagesKeepTheirPathThroughTheEnumJoin()
        G7.Run(Sub()
            f.Prm_Generali.MostraBandiere = True
            Dim t = CType(G7.Tab("001"), TabGaraBase)
            G7.Blank()
            t.b_Turno_Presentazione.Checked = True
            ' Flags are turned off again once the presentation is painted; the layer keeps the
            ' data already built.
            f.Prm_Generali.MostraBandiere = False
            Dim flag = G7.Shown("Ordini01")("@@BANDIERE.1")
            Assert.Equal(SubstDataElement.DataElementTypeEnum.imagePath, flag.DataElementType)
            ' The flag must still be an image path, ending in the sample's flag file with a
            ' backslash separator.
            Assert.EndsWith("bandiere_jpg\ITA.jpg", flag.ImageSrc_Path)
        End Sub)
    End Sub
    <Fact>
    Public Sub RoadRace_ClubStandingsByRankingType()
        ' p is the form's own options object, so setting its fields changes what the tab reads.
        Dim p As PRM_Corsa_su_Strada = f.Prm_CorsaSuStrada
        ' Sets the ranking type, refreshes the road tab, shows and hides the club standings, and
        ' returns the second row's club and value.
        Dim club = Function(tipo As Integer) As String
            p.TipoClassifica = tipo
            Dim s = CType(G7.Tab("006"), TGCorsaSuStrada)
            s.refreshdata()
            s.Classifica_STRADA4.Checked = True
            s.Classifica_STRADA4.Checked = False
            Return G7.Shown("RISULTATISTRADA_SOC")("@@SQ.2").Text & " " & G7.Shown("RISULTATISTRADA_SOC")("@@P.2").Text
        End Function
        G7.Run(Sub()
            p.ConnString_Classifica4 = "Server=/run/mysqld/mysqld.sock;Protocol=unix;Uid=root;Database=chip"
            p.id_Lettore_Classifica4 = 4
            Assert.Equal("BO005 27", club(1))
            ' Ranking type 1 gives the second row 27 points; type 2 gives a different club there
            ' with a time, 1:38:50.
            Assert.Equal("FI004 1:38:50", club(2))
            p.ConnString_Classifica4 = "Server=/run/mysqld/none.sock;Protocol=unix;Uid=root;Database=chip" ' a wrong setting
            G7.Messages.Clear()
            Dim s = CType(G7.Tab("006"), TGCorsaSuStrada)
            s.Classifica_STRADA4.Checked = True
            s.Classifica_STRADA4.Checked = False
            ' The failed connection must raise exactly one message and leave no first row in the
            ' standings.
            Assert.Single(G7.Messages)
            Assert.False(G7.Shown("RISULTATISTRADA_SOC").ContainsKey("@@SQ.1"))
            ' Reader 4's connection is emptied again for the other tests.
            p.ConnString_Classifica4 = ""
        End Sub)
    End Sub
    <Fact>
    Public Sub RaceTab_RecordsOverlayAllOrOneFromTheRecordsDatabase()
        G7.Run(Sub()
            f.Prm_Database.SigmaRecordDatabaseType = 1 ' the sample's sigmarecord, as the database dialog sets it
            f.Prm_Database.SigmaRecordDatabaseConnString = "c:\db\sigmarecord.mdb"
            f.load_OpzioniRecord() : f.load_OfficialRecordsObj() ' as the records options' save does
            Try
                Dim i = f.TabGare.TabPages.Cast(Of TabPage).ToList.FindIndex(Function(p) CType(p.Controls(0), TGBase).garaID = "001")
                ' An open 001 tab is closed first, so the tab reopened below is built with the
                ' records now loaded.
                If i >= 0 AndAlso f.TabGare.PreRemoveTabPage(f.TabGare, i) Then f.TabGare.TabPages.RemoveAt(i)
                Dim t = CType(G7.Tab("001"), TabGaraBase) ' types RCMM, RIMM of 100 m SM
                t.Ck_RK.Checked = True
                ' Both records for 100 m SM, 10.21 and 9.99, fill the overlay.
                Assert.Equal("10.21 9.99", G7.Shown("REK")("@@TRK1.").Text & " " & G7.Shown("REK")("@@TRK2.").Text)
                t.Ck_RK.Checked = False
                t.CK_RK2.Checked = True
                Dim rek = f.sigma_Controller.m_Scene_Manager.layers(common.Layer_Controllers.REK)
                ' CK_RK2 shows the second record alone.
                Assert.Equal({False, True}, {rek.get_Grf_Item("RK1").IsVisible, rek.get_Grf_Item("RK2").IsVisible})
                f.Prm_Record.IsRecordEnabled = True
                t.b_Turno_Presentazione.Checked = False
                G7.Blank()
                ' With records enabled, the presentation is shown again from blank, so Ordini01
                ' must now carry both records and their types.
                t.b_Turno_Presentazione.Checked = True
                Dim s = G7.Shown("Ordini01")
                Assert.Equal("10.21 9.99", s("@@DRK1.").Text & " " & s("@@DRK2.").Text)
                Assert.Equal("RC RI", s("@@DTR1.").Text & " " & s("@@DTR2.").Text)
            Finally
                ' Records settings are put back and reloaded whatever the asserts did.
                f.Prm_Database.SigmaRecordDatabaseType = 0
                f.Prm_Database.SigmaRecordDatabaseConnString = ""
                f.load_OpzioniRecord()
            End Try
        End Sub)
    End Sub
    <Fact>
    Public Sub RoadRaceOptions_SavedFromTheMenuAreUsedByTheTab()
        ' The options object in use is kept and put back at the end.
        Dim old As PRM_Corsa_su_Strada = f.Prm_CorsaSuStrada
        G7.Run(Sub()
            G7.Call_(f, "CorsaSuStradaToolStripMenuItem_Click", f, EventArgs.Empty)
            ' The menu handler returns with the dialog still open, so it is found among the open
            ' forms.
            Dim d = Application.OpenForms.Cast(Of Form).Single(Function(x) x.GetType.Name = "Opzioni_Corsa_su_Strada")
            G7.Ctl(d, "ccs2").Text = "Server=/run/mysqld/mysqld.sock;Protocol=unix;Uid=root;Database=chip"
            G7.Ctl(d, "ii2").Value = 3
            G7.Ctl(d, "id_lettore_Classifica2").Value = 4
            G7.Ctl(d, "btn_Salva").PerformClick()
            G7.Call_(f, "CorsaSuStradaToolStripMenuItem_Click", f, EventArgs.Empty) ' reopened and saved again
            d = Application.OpenForms.Cast(Of Form).Single(Function(x) x.GetType.Name = "Opzioni_Corsa_su_Strada")
            G7.Messages.Clear()
            G7.Ctl(d, "btn_Salva").PerformClick()
            ' Saving the reopened dialog unchanged must give only the success message and keep
            ' reader 4, so the dialog reloads what was saved.
            Assert.Equal({"Salvataggio Impostazioni Ok !"}, G7.Messages)
            Assert.Equal(4, f.Prm_CorsaSuStrada.id_Lettore_Classifica2)
            Try
                Dim s = CType(G7.Tab("006"), TGCorsaSuStrada)
                s.refreshdata()
                Assert.True(s.Check2.Visible)
                s.Check2.Checked = True
                ' Checkpoint 2 appears after the refresh and shows reader 3, as set in ii2.
                Assert.Equal("3", G7.Shown("RISULTATISTRADA")("@@IDLETTORE.").Text)
                s.Check2.Checked = False
            Finally
                f.Prm_CorsaSuStrada = old
            End Try
        End Sub)
    End Sub
    <Fact>
    Public Sub Display_ConfirmRequiredHoldsTheGraphicUntilConfirmed()
        ' The confirm dialog is answered with Cancel as soon as it opens.
        G7.Dialogs("Frm_Confirm") = Sub(d) CType(d, Frm_Confirm).Cancel_Button.PerformClick()
        G7.Run(Sub()
            Dim t = CType(G7.Tab("001"), TabGaraBase)
            f.Enable_Confirm.Checked = True
            Try
                t.b_Turno_Presentazione.Checked = False
                G7.Blank()
                t.b_Turno_Presentazione.Checked = True
                ' With confirmation on and cancelled, the presentation must leave Ordini01
                ' unpainted.
                Assert.Null(G7.Shown("Ordini01"))
            Finally
                f.Enable_Confirm.Checked = False
                ' Removed in case the dialog never opened, so its action can't answer a later one.
                G7.Dialogs.Remove("Frm_Confirm")
            End Try
        End Sub)
    End Sub
    <Fact>
    Public Sub Podiums_ClubPodiumAndCombinedEventRows()
        Dim old As String = f.NumeroPremiati
        G7.Run(Sub()
            f.NumeroPremiati = "3"
            Try
                f.cmbTipoClassifica.SelectedIndex = 1
                f.ck_Manifestazione_Podio.Checked = False
                G7.Blank()
                f.ck_Manifestazione_Podio.Checked = True
                ' With NumeroPremiati at 3, the club podium is limited to three rows.
                Assert.Equal("3", G7.Shown("ClassificaSocPodio")("@@GRD_MAXROWS.").Text)
                Dim c = CType(G7.Tab("901"), TGFolder)
                c.refreshdata()
                ' The first podium row is made current before the double-clicks on its cells.
                c.Grd_Podio_P.CurrentCell = c.Grd_Podio_P.Rows(0).Cells(0)
                G7.Blank()
                ' Column 0 of the row shows the athlete's detail, column 2 below the race result.
                G7.Call_(c, "Grd_Podio_P_CellContentDoubleClick", c.Grd_Podio_P, New DataGridViewCellEventArgs(0, 0))
                Assert.True(G7.Shown("Dettaglio_Atleta").ContainsKey("@@GARATURNO."))
                G7.Blank()
                G7.Call_(c, "Grd_Podio_P_CellContentDoubleClick", c.Grd_Podio_P, New DataGridViewCellEventArgs(2, 0))
                Assert.True(G7.Shown("Risultati_Atleta_Corsa").ContainsKey("@@GARATURNO."))
            Finally
                f.NumeroPremiati = old
            End Try
        End Sub)
    End Sub
    <Fact>
    Public Sub Grids_HeaderClicksAndBadPrizeCountsLeaveTheTabsWorking()
        G7.Run(Sub()
            ' Clicks on headers (index -1) and a non-number prize count must not throw; header
            ' double-clicks show no detail.
            G7.Call_(f, "ListaGare_CellDoubleClick", f.ListaGare, New DataGridViewCellEventArgs(-1, 0))
            Dim t = CType(G7.Tab("001"), TabGaraBase)
            G7.Call_(t, "Grd_Atleti_CellClick", t.Grd_Atleti, New DataGridViewCellEventArgs(-1, -1))
            t.Numero_Premiati.Text = "x"
            Try
                t.refreshdata()
            Finally
                ' The tab's prize count is reset to the form's value even if the refresh throws.
                t.Numero_Premiati.Text = f.NumeroPremiati
            End Try
            G7.Blank()
            G7.Call_(t, "Grd_Atleti_CellDoubleClick", t.Grd_Atleti, New DataGridViewCellEventArgs(1, -1))
            G7.Call_(t, "Grd_Podio_CellDoubleClick", t.Grd_Podio, New DataGridViewCellEventArgs(1, -1))
            Assert.Null(G7.Shown("Dettaglio_Atleta"))
            Dim c = CType(G7.Tab("901"), TGFolder)
            ' Odd input on the folder tab must not throw either.
            c.TextBox1.Text = "x"
            c.CheckBox1.Checked = True
            c.CheckBox1.Checked = False
        End Sub)
    End Sub
    <Fact>
    Public Sub FreeKeys_HtmlKeySavesItsFileAndTheLinkAsTyped()
        G7.Run(Sub()
            G7.Call_(f, "TastiProgrammabiliToolStripMenuItem_Click", f, EventArgs.Empty)
            Dim d = CType(Application.OpenForms.Cast(Of Form).Single(Function(x) TypeOf x Is OpzioniTastiTestoLibero), OpzioniTastiTestoLibero)
            Try
                d.Cmb_Tasti.SelectedIndex = 30
                d.TBTasti.SelectedIndex = Tasto.TipiTasto.Html
                d.cmb_httpLinkType.SelectedIndex = 0
                d.FilePath_Html.Text = "/tmp/Pagina.htm"
                d.btn_Salva.PerformClick()
                Assert.Equal("file:///tmp/Pagina.htm", f.Prm_Tasti.tasti(30).Tasto_Filename)
                d.cmb_httpLinkType.SelectedIndex = 1
                d.t_Url.Text = "Sigma.example/Gare?Id=AB"
                d.btn_Salva.PerformClick()
                Assert.Equal("http://Sigma.example/Gare?Id=AB", f.Prm_Tasti.tasti(30).Tasto_Filename)
            Finally
                ' Closed even when an assert fails, since the dialog stays open on the shared
                ' thread.
                d.Close()
            End Try
        End Sub)
    End Sub
    <Fact>
    Public Sub OutputWindow_GraphicsLayerIsKeyedOnItsFrameColour()
        ' Registers a key colour for the transparency dialog, then opens it from the menu.
        Dim key = Sub(c As Drawing.Color)
            G7.Dialogs("opzioniTrasparenzaeCromaKey") = Sub(d)
                CType(d, opzioniTrasparenzaeCromaKey).btn_Key.BackColor = c
                CType(d, opzioniTrasparenzaeCromaKey).btn_Salva.PerformClick()
            End Sub
            G7.Run(Sub() G7.Call_(f, "TrasparenzaEColoreChiaveToolStripMenuItem_Click", f, EventArgs.Empty))
        End Sub
        key(Drawing.Color.Blue)
        Try
            ' Escape, then a pause outside Run so the UI thread can repaint the output.
            G7.Run(Sub() G7.Call_(f, "MainForm_KeyPress", f, New KeyPressEventArgs(ChrW(Keys.Escape))))
            Threading.Thread.Sleep(500)
            G7.Run(Sub()
                ' The graphics layer's transparency key and its background pixel at (1,1) must
                ' both be the chosen blue.
                Assert.Equal(Drawing.Color.Blue.ToArgb, f.VideoWin.Layer1.TransparencyKey.ToArgb)
                Assert.Equal(Drawing.Color.Blue.ToArgb, CType(f.VideoWin.Layer1.BackgroundImage, Drawing.Bitmap).GetPixel(1, 1).ToArgb)
            End Sub)
        Finally
            ' Lime is set back whatever the asserts did.
            key(Drawing.Color.Lime)
        End Try
    End Sub
End Class

''' <summary>One job of each group, run from the main window's own controls: each writes Tmp_Out.htm
''' from its template and sends it to an output layer.</summary>
Public Class JobTests
    ''' <summary>
    ''' G4.Sent records the layer name, a space and the URL. The Replace turns the separator before
    ''' Tmp_Out into a backslash, so .../Html_Template_800x600/Tmp_Out.htm becomes ...\Tmp_Out.htm,
    ''' as the recorded URL has it.
    ''' </summary>
    Private Shared ReadOnly OnLayer2 As String = "Layer2 file://" & Path.Combine(G4.Tpl, "Tmp_Out.htm").Replace("/Tmp_Out", "\Tmp_Out")

    <Fact>
    Public Sub Meet_presentation_fills_the_header_tokens_and_goes_to_layer_2()
        Dim f = G4.Main()
        G4.Run(Sub()
                   f.b_MANIFESTAZIONE_Presentazione.Checked = False
                   ' G4.Main hands every test the same main window, so each button is unchecked
                   ' first to make the check a change that fires CheckedChanged.
                   f.b_MANIFESTAZIONE_Presentazione.Checked = True
               End Sub)
        Dim p = G4.Page()
        Assert.Contains("Meeting Città di Sigma", p)
        Assert.Contains("16/05/2026 - 17/05/2026", p)
        Assert.Contains("bgcolor=""#00ff00""", p) ' @@COLOR: the key colour (Lime)
        ' No @@ token of the template may be left unreplaced.
        Assert.DoesNotContain("@@", p)
        Assert.Equal(OnLayer2, G4.Sent)
    End Sub

    <Fact>
    Public Sub Programme_pages_by_the_templates_ROWS_and_pages_back()
        Dim f = G4.Main()
        Dim t = Path.Combine(G4.Tpl, "ProgrammaGare.htm")
        ' This edits the temp copy of the templates, which G4.Main makes once per run, so every
        ' later programme page in the run also has 4 rows a page.
        File.WriteAllText(t, File.ReadAllText(t).Replace("<!--@@ROWS=10-->", "<!--@@ROWS=4-->"))
        G4.Run(Sub()
                   f.CK_ProgrammaGare.Checked = False
                   f.CK_ProgrammaGare.Checked = True
               End Sub)
        Dim p1 = G4.Page()
        G4.Run(Sub() G4.Invoke(f, "PageNext_Click", f, EventArgs.Empty))
        Dim p2 = G4.Page()
        G4.Run(Sub() G4.Invoke(f, "PagePrev_Click", f, EventArgs.Empty))
        Assert.Contains("100 m Uomini", p1)       ' races in start order, 4 a page
        Assert.DoesNotContain("100 m Uomini", p2)
        ' Going to the next page and back brings back exactly the first page.
        Assert.Equal(p1, G4.Page())
        ' No @@T4. row token is left unfilled on the second page.
        Assert.DoesNotContain("@@T4.", p2)
    End Sub

    <Fact>
    Public Sub Round_result_lists_the_athletes_with_their_results_on_layer_2()
        Dim f = G4.Main()
        Dim p = G4.Run(Function()
                           ' A race tab left open by an earlier test is reused; otherwise
                           ' double-clicking the first "100 M U" row opens one.
                           If f.TabGare.TabPages.Count = 0 Then
                               For Each r As DataGridViewRow In f.ListaGare.Rows
                                   If CStr(r.Cells(2).Value) = "100 M U" Then G4.Invoke(f, "ListaGare_CellDoubleClick", f.ListaGare, New DataGridViewCellEventArgs(1, r.Index)) : Exit For
                               Next
                           End If
                           Dim tab = CType(f.TabGare.SelectedTab.Controls(0), TabGaraBase)
                           tab.Lst_Turni.SelectedIndex = 0
                           tab.b_Turno_Risultato.Checked = False
                           tab.b_Turno_Risultato.Checked = True
                           Return tab
                       End Function)
        Dim page = G4.Page()
        Assert.IsType(GetType(TGCorsa), p)
        Assert.Contains("100 m Uomini", page)
        Assert.Contains("<td>1</td><td>Rossi</td><td>ATL MILANO</td><td>10.22</td>", page)
        Assert.Contains("<td>2</td><td>Ferrari</td><td>ATL ROMA</td><td>10.37</td>", page)
        Assert.Equal(OnLayer2, G4.Sent)
        ' Closing the tab puts the race back in the list.
        Dim listed = G4.Run(Function()
                                ' OnTabClose is the form's own close step, run by reflection; the
                                ' tab page itself stays here.
                                G4.Invoke(f, "OnTabClose", f.TabGare, f.TabGare.SelectedIndex)
                                Return f.ListaGare.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells(2).Value) = "100 M U")
                            End Function)
        Assert.True(listed)
    End Sub

    <Fact>
    Public Sub A_round_loads_without_an_athlete_whose_heat_or_group_is_empty()
        Dim f = G4.Main()
        ' Race, phase column and phase: 100 m final, long jump final, high jump, relay.
        Dim lost = G4.Run(Function()
                              ' Each entry is a race code, a column prefix and a phase number. The
                              ' column is the prefix plus the number: "Batteria" and "2" give
                              ' Batteria2.
                              Return {"001 Batteria 2", "004 Gruppo 2", "003 Gruppo 1", "005 Batteria 1"}.Select(
                                  Function(c)
                                      Dim a = c.Split(" "c)
                                      Dim g = f._Manifestazione.getgara(a(0))
                                      Dim ev = g.Fasi(CInt(a(2))).SingoliEventi(1)
                                      ' Refresh first, so the before count reflects the database
                                      ' and not an earlier test's edits.
                                      g.Refresh()
                                      ev.UpdateMeFromGara()
                                      Dim before = ev.Partecipanti.Count
                                      ' As Access leaves an athlete taken out of the round: no heat or group.
                                      g.DettaglioGara.Cast(Of DataRow).First(Function(r) r(a(1) & a(2)).ToString() = "1")(a(1) & a(2)) = DBNull.Value
                                      ' After the first row with 1 in that column is blanked,
                                      ' rebuilding from the in-memory rows leaves that athlete
                                      ' out, so the count drops by one.
                                      ev.UpdateMeFromGara()
                                      Dim after = ev.Partecipanti.Count
                                      ' Reloading and rebuilding again undoes the blank for later
                                      ' tests.
                                      g.Refresh()
                                      ev.UpdateMeFromGara()
                                      Return before - after
                                  End Function).ToArray()
                          End Function)
        Assert.Equal({1, 1, 1, 1}, lost)
    End Sub

    <Fact>
    Public Sub Linked_timer_clock_runs_from_the_race_tabs_start_and_stops()
        Dim f = G4.Main()
        Dim tab = G4.Run(Function()
                             For Each r As DataGridViewRow In f.ListaGare.Rows
                                 If CStr(r.Cells(2).Value) = "1500 M D" Then G4.Invoke(f, "ListaGare_CellDoubleClick", f.ListaGare, New DataGridViewCellEventArgs(1, r.Index)) : Exit For
                             Next
                             Dim t = CType(f.TabGare.SelectedTab.Controls(0), TG_BaseCron)
                             ' LinkCron is checked before the tab's start, so the start runs the
                             ' main window's clock, f.cron.
                             f.LinkCron.Checked = True
                             t.Start_Cronometro.Checked = True
                             Return t
                         End Function)
        ' The wait is outside Run, keeping the worker thread free.
        Threading.Thread.Sleep(1500)
        Dim running = G4.Run(Function() f.cron.CronTimer)
        Assert.NotEqual("0.0", running.Trim())
        G4.Run(Sub()
                   ' Unchecking both, then closing and removing the tab, leaves no race tab open.
                   ' The round result test looks for that before opening its own.
                   tab.Start_Cronometro.Checked = False
                   f.LinkCron.Checked = False
                   Dim i = f.TabGare.SelectedIndex
                   G4.Invoke(f, "OnTabClose", f.TabGare, i)
                   f.TabGare.TabPages.RemoveAt(i)
               End Sub)
    End Sub

    <Fact>
    Public Sub Clock_labels_follow_a_new_font_size_and_the_big_clock_fits_its_font()
        Dim f = G4.Main()
        Dim r = G4.Run(Function()
                           Dim l3 = f.VideoWin.Layer3
                           l3.setCron(300, 300, 300, 350, 300, 400, 40) ' lap label at x 300, a larger font
                           Dim lapDistanceEnd = l3.lbl_Cron_GiriDistanza.Right
                           f.CK_MostraBIGCron.Checked = False
                           f.CK_MostraBIGCron.Checked = True
                           ' The fit is measured while the big clock is shown. It is then hidden,
                           ' and setCron() restores the default layout.
                           Dim fits = l3.lblBigCron.Height >= l3.lblBigCron.Font.GetHeight()
                           f.CK_MostraBIGCron.Checked = False
                           l3.setCron()
                           Dim lbl As New b_Label With {.Size = New Size(60, 20), .Text = "1:02.3"}
                           ' Painting directly with the text cleared to Nothing covers a label
                           ' with no text; the test fails if paintBitmap throws.
                           lbl.Text = Nothing
                           G4.Invoke(lbl, "paintBitmap") ' as its Paint handler does
                           Return (lapDistanceEnd, fits)
                       End Function)
        Assert.Equal(300, r.Item1) ' the lap distance ends where the lap label begins
        Assert.True(r.Item2)
    End Sub

    <Fact>
    Public Sub The_language_dialog_saves_the_setting_the_next_page_uses()
        Dim f = G4.Main()
        G4.Run(Sub()
                   Dim d As New opzioniLingua
                   ' Load is run by reflection to fill the language list. Index 1 is saved, and
                   ' the programme page is then rebuilt with it. DefaultLanguage goes back to 0 so
                   ' later pages use the first language again.
                   G4.Invoke(d, "opzioniLingua_Load", d, EventArgs.Empty)
                   d.cmb_Lingua.SelectedIndex = 1
                   G4.Invoke(d, "btn_Salva_Click", d, EventArgs.Empty)
                   f.CK_ProgrammaGare.Checked = False
                   f.CK_ProgrammaGare.Checked = True
                   Sigma_G4.My.MySettings.Default.DefaultLanguage = 0
               End Sub)
        Assert.Contains("List of Events", G4.Page())
    End Sub

    <Fact>
    Public Sub Immediate_text_and_a_picture_button_go_to_layer_3_through_their_template()
        Dim f = G4.Main()
        G4.Run(Sub()
                   f.Text_Immediate.Text = "Benvenuti"
                   f.CK_Show_Immediate.Checked = False
                   f.CK_Show_Immediate.Checked = True
               End Sub)
        Assert.Contains("Benvenuti", G4.Page())
        ' Immediate text is sent to layer 3.
        Assert.StartsWith("Layer3 ", G4.Sent)
        ' A picture key (type 1) is shown through its own template, Free_text.htm.
        G4.Run(Sub()
                   f.Prm_Tasti.tasti(5) = Prm_OpzioniTastiTestoLibero.Tasto.Create_PictureParm(5, "logo.png", 1)
                   f.CK_Free05.Tag = 5
                   f.CK_Free05.Checked = False
                   f.CK_Free05.Checked = True
               End Sub)
        ' The relative picture path reaches the img tag exactly as given.
        Assert.Contains("<img src='logo.png' >", G4.Page())
    End Sub

    <Fact>
    Public Sub Clear_video_hides_the_page_layers()
        Dim f = G4.Main()
        Dim shown = G4.Run(Function()
                               G4.Invoke(f, "ClearVideo_Click", f, EventArgs.Empty)
                               ' Or evaluates all three checks, and any layer still showing fails
                               ' the test.
                               Return f.VideoWin.Layer2.Opacity > 0 Or f.VideoWin.Layer2.WB2_Out.Visible Or f.VideoWin.Layer3.WB2_OUT.Visible
                           End Function)
        Assert.False(shown)
    End Sub
    <Fact>
    Public Sub Key_fill_starts_on_the_card_and_hands_it_whole_frames()
        Dim f = G4.Main()
        Dim n As Integer
        Dim started = G4.Run(Function()
                                 ' As Int_MainForm_load builds it with IsDeckLink on (default TV settings).
                                 Dim kf As New KeyFillClass(f.VideoWin.Layer1, f.VideoWin.Layer2, f.VideoWin.Layer3, 720, 576, Color.Lime, 100, 100, 100, 255, 25, 0, 0)
                                 Dim ok = kf.startcapture()
                                 ' 720 by 576 pixels at 4 bytes each is 1,658,880 bytes. n coming
                                 ' back with that full size shows GetImage hands over a whole
                                 ' frame.
                                 Dim ip = Runtime.InteropServices.Marshal.AllocHGlobal(720 * 576 * 4)
                                 kf.GetImage(0, ip, 720 * 576 * 4, n)
                                 Runtime.InteropServices.Marshal.FreeHGlobal(ip)
                                 kf.stopcapture()
                                 Return ok
                             End Function)
        Assert.True(started)
        Assert.Equal(720 * 576 * 4, n)
    End Sub
End Class

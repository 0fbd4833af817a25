Imports L = commonObj.common.Layer_Controllers

''' <summary>One test a job group of the main window, on the sample meet and the output scene.</summary>
Public Class JobTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this field is set again before every test.
    ''' </summary>
    ReadOnly f As MainForm = G5.Main()

    Function ListNames() As String()
        ' The names are sorted, so the comparisons do not depend on grid order.
        Return f.ListaGare.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).OrderBy(Function(x) x).ToArray()
    End Function

    <Fact> Sub Race_list_filters_by_day_and_afternoon_and_marks_low_priority()
        G5.CloseTabs()
        f.ComboGiornoGara.SelectedIndex = 1 ' 16/05/2026: races whose next phase is that day
        Assert.Equal({"100 M U", "1500 M D", "ALTO D", "TRIATHLON R"}, ListNames())
        ' With the afternoon filter on, 1500 M D drops out of the day's four races.
        f.IsPomeridiane.Checked = True ' from 14:00
        Assert.Equal({"100 M U", "ALTO D", "TRIATHLON R"}, ListNames())
        f.IsPomeridiane.Checked = False
        f.ComboGiornoGara.SelectedIndex = 0
        ' After both filters are reset, reloading must bring back all ten races.
        f.RicaricaListaGare.PerformClick()
        Assert.Equal(10, ListNames().Length)
        Dim row = f.ListaGare.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(2).Value = "ALTO D")
        ' A double-click on column 0 marks the race as low priority. The row is then found again
        ' by name, and column 0 must read "*" with column 1 light gray.
        G5.Run(f.ListaGare, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, row.Index))
        row = f.ListaGare.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(2).Value = "ALTO D")
        Assert.Equal("*", row.Cells(0).Value)
        Assert.Equal(Drawing.Color.LightGray, row.Cells(1).Style.BackColor)
        ' A second double-click clears the mark back to " ".
        G5.Run(f.ListaGare, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, row.Index))
        Assert.Equal(" ", row.Cells(0).Value)
        Dim races = f._Manifestazione.getListaGare()
        races.Sort(New IndiceGara_Sort(IndiceGara_Sort.enumSortOrder.dataoraEnd))
        ' Sorting by dataoraEnd must leave the end times in ascending order, compared item by
        ' item.
        Assert.Equal(races.Select(Function(g) g.DataOraEnd).OrderBy(Function(d) d), races.Select(Function(g) g.DataOraEnd))
    End Sub

    <Fact> Sub Race_list_opens_a_tab_of_each_race_type_and_closing_puts_it_back()
        G5.CloseTabs()
        ' Each pair is a race name and the tab type it must open. An opened race must also leave
        ' the list.
        For Each p In {("1500 M D", GetType(TGCorsa)), ("10 KM", GetType(TGCorsaSuStrada)), ("ALTO D", GetType(TGAlto)),
                       ("LUNGO U", GetType(TGLancio)), ("4X100 D", GetType(TGStaffetta)), ("TRIATHLON R", GetType(TGFolder))}
            Assert.IsType(p.Item2, G5.Open(p.Item1))
            Assert.DoesNotContain(p.Item1, ListNames())
        Next
        ' A row with type code "X" is added. Double-clicking it must add no seventh tab.
        Dim odd = f.ListaGare.Rows.Add(" ", "", "X") ' a race whose type code has no tab
        f.ListaGare.Rows(odd).Tag = New IndiceGara("999", "X", "X", "7")
        G5.Run(f.ListaGare, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, odd))
        Assert.Equal(6, f.TabGare.TabPages.Count)
        ' The added row is removed, so the list is back to ten once the tabs are closed.
        f.ListaGare.Rows.RemoveAt(odd)
        G5.CloseTabs()
        Assert.Equal(0, f.TabGare.TabPages.Count)
        Assert.Equal(10, ListNames().Length)
    End Sub

    <Fact> Sub Race_tab_pages_reach_the_output()
        Dim t = CType(G5.Open("100 M U"), TabGaraBase)
        t.Lst_Turni.SelectedIndex = 0
        G5.Press(t.b_Turno_Risultato)
        ' Fields on the output are joined by "|", here name, club and time.
        Assert.Contains("ROSSI|ATL MILANO|10.22", G5.Shown(L.Layer_Main))
        G5.Press(t.b_Turno_Box_Presentazione)
        Assert.Contains("CONTI|ATL MILANO", G5.Shown(L.Layer_Lower))
        ' Two prize places: BIANCHI must show and FERRARI must not.
        t.Numero_Premiati.Text = "2"
        G5.Press(t.b_GARA_Podio)
        Assert.Contains("BIANCHI", G5.Shown(L.Layer_Main))
        Assert.DoesNotContain("FERRARI", G5.Shown(L.Layer_Main))
        ' Double-clicking row 0 sends that row's column-0 value to the lower layer.
        G5.Run(t.Grd_Atleti, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
        Assert.Contains(CStr(t.Grd_Atleti.Rows(0).Cells(0).Value), G5.Shown(L.Layer_Lower))
        t.Lst_Turni.SelectedIndex = 1 ' heat 2: other athletes
        Assert.Contains("BIANCHI Luca", t.Grd_Atleti.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)))
    End Sub

    <Fact> Sub Race_type_extras_runway_finalists_clock_and_combined_event()
        Dim j = CType(G5.Open("LUNGO U"), TGLancio)
        j.Lst_Turni.SelectedIndex = 0 ' PedanaTV: current 106, next 107
        ' Next shows the athlete after the current one on the runway, and Previous shows the one
        ' before it.
        G5.Press(j.b_Pedana_Succ)
        Assert.Contains("FEDERICO COSTA", G5.Shown(L.Layer_Lower))
        G5.Press(j.b_Pedana_Prev)
        Assert.Contains("SIMONE GALLO", G5.Shown(L.Layer_Lower))
        G5.Press(j.b_Turno_Presentazione_U3)
        Assert.Contains("Finalisti", G5.Shown(L.Layer_Main))
        Dim c = CType(G5.Open("100 M U"), TGCorsa)
        G5.Press(c.Start_Cronometro)
        Assert.True(f.sigma_Controller.Cron.Isstarted)
        ' Starting the clock makes this race, id "001", the clock's active race.
        Assert.Equal("001", f.CronActiveGaraId)
        Assert.Equal(100, f.sigma_Controller.Cron.Distanza) ' from the race's federation code: speed and final box follow it
        G5.Open("1500 M D") ' moving to another running race stops the clock
        Assert.False(f.sigma_Controller.Cron.Isstarted)
        Dim k = CType(G5.Open("TRIATHLON R"), TGFolder)
        ' The combined event gets three inner tabs.
        Assert.Equal(3, k.Tab_NAthlon.TabPages.Count)
        G5.Press(k.b_Gara_Risultato)
        Assert.Contains("VITALE|Virtus Bologna|1416", G5.Shown(L.Layer_Main))
        ' CheckBox1 puts a page naming LEONE on the main layer.
        G5.Press(k.CheckBox1)
        Assert.Contains("LEONE", G5.Shown(L.Layer_Main))
    End Sub

    <Fact> Sub Meet_pages_reach_the_output()
        G5.Press(f.b_MANIFESTAZIONE_Presentazione)
        Assert.Contains("Meeting Città di Sigma", G5.Shown(L.Layer_Main))
        G5.Press(f.b_MANIFESTAZIONE_Risultato)
        Assert.Contains("Partenope Atletica|40", G5.Shown(L.Layer_Main))
        f.NumeroPremiati = "2" ' as Dati Generali sets the prize count
        G5.Press(f.ck_Manifestazione_Podio)
        ' With two places, the third place's fields are empty, so the text ends in empty "|"
        ' fields.
        Assert.EndsWith("|1|Partenope Atletica|40|2|Firenze Marathon Team|40||||", G5.Shown(L.Layer_Main))
        ' Asking for ten places with seven ranked clubs shows all seven. At three a page, two Next
        ' clicks reach the third page, which holds only the seventh.
        f.NumeroPremiati = "10" ' more prizes than ranked clubs: all seven
        G5.Press(f.ck_Manifestazione_Podio)
        f.PageNext.PerformClick() : f.PageNext.PerformClick() ' three a page: the third page holds the seventh and last
        Assert.EndsWith("|7|Atletica Roma Capitale|9|||||||", G5.Shown(L.Layer_Main))
        f.NumeroPremiati = "3"
        G5.Press(f.b_MANIFESTAZIONE_Medagliere)
        Assert.Contains("Atletica Milano|3|1|0", G5.Shown(L.Layer_Main))
        G5.Press(f.CK_ProgrammaGare)
        Assert.Contains("10:30|100 m Uomini", G5.Shown(L.Layer_Main))
        ' Clearing empties the main layer.
        f.ClearVideo.PerformClick()
        Assert.Equal("", G5.Shown(L.Layer_Main))
    End Sub

    <Fact> Sub Immediate_text_in_each_style_off_at_uncheck_and_at_clear_text()
        For i = 0 To 4 ' Custom, Centrale, Sottopancia, Linea Fondo Scrolling, Centrale Scrolling
            ' The box is unchecked before each style, so checking it at the next step is a real
            ' change.
            f.CK_Show_Immediate.Checked = False
            f.cmb_TemplateName_Immediate.SelectedIndex = i
            f.Text_Immediate.Text = "Testo " & i
            f.CK_Show_Immediate.Checked = True
            Assert.Contains("Testo " & i, G5.Shown())
            f.CK_Show_Immediate.Checked = False ' unchecked: off air
            Assert.DoesNotContain("Testo ", G5.Shown())
        Next
        f.CK_Show_Immediate.Checked = True
        ' Button1 clears the text while the box stays checked, and the text must leave the output.
        f.Button1.PerformClick()
        Assert.DoesNotContain("Testo ", G5.Shown())
    End Sub

    <Fact> Sub Grid_paging_shows_the_next_rows()
        Dim t = CType(G5.Open("100 M U"), TabGaraBase)
        G5.Press(t.b_Gara_Risultato)
        ' The first page does not reach FONTANA. Next shows it, and Previous returns to the page
        ' with ROSSI.
        Assert.DoesNotContain("FONTANA", G5.Shown(L.Layer_Main))
        f.PageNext.PerformClick()
        Assert.Contains("FONTANA", G5.Shown(L.Layer_Main))
        f.PagePrev.PerformClick()
        Assert.Contains("ROSSI", G5.Shown(L.Layer_Main))
    End Sub
    <Fact> Sub Records_overlay_shows_all_or_one_record_from_the_records_database()
        Sigma_G5.My.Settings.IsDBSigmaNoRecords = False ' records kept in the sample's sigmarecord
        f.load_OpzioniRecord() : f.load_OfficialRecordsObj() ' as the records options' save does
        Try
            G5.CloseTabs()
            Dim t = CType(G5.Open("100 M U"), TabGaraBase) ' types RCMM, RIMM of 100 m SM
            G5.Press(t.Ck_RK)
            ' Ck_RK shows all the race's records, so this only checks that the output contains the
            ' expected one.
            Assert.Contains("10.21|ERMM|9.99|", G5.Shown(L.REK))
            t.Ck_RK.Checked = False
            G5.Press(t.CK_RK2)
            ' CK_RK2 shows a single record, so the whole output is compared.
            Assert.Equal("ERMM|9.99|", G5.Shown(L.REK))
        Finally
            ' The setting is restored even if an assert fails.
            Sigma_G5.My.Settings.IsDBSigmaNoRecords = True
            G5.CloseTabs()
        End Try
    End Sub
End Class

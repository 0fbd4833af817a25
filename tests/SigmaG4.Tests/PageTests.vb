''' <summary>Text keys, the relay tab's pages and the Key_Fill sliders, from G4's own controls.</summary>
Public Class PageTests
    ''' <summary>Runs a, closing each message box it shows (Save's "tasto memorizzato !").</summary>
    Private Shared Sub ClosingMessages(a As Action)
        ' The timer polls every 200 ms for open forms whose type name is MessageBoxForm and closes
        ' them. A box that a() raises therefore cannot hold the test. The Tick handler still runs
        ' while a modal box is up, because that box keeps pumping messages.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' ToList takes a copy of the matching forms first, so closing one
                               ' does not change the sequence being walked.
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList
                                   m.Close()
                               Next
                           End Sub
        t.Start()
        a()
        ' Stops the polling once a() has returned.
        t.Dispose()
    End Sub

    ''' <summary>The relay's tab (4X100 D, 18:00), opened from the race list, its heat selected.</summary>
    Private Shared Function RelayTab(f As MainForm) As TGStaffetta
        ' Finds the first row whose third cell reads "4X100 D" and calls the list's double-click
        ' handler for column 1 of that row, which opens the race in a tab. Exit For stops at that
        ' match.
        For Each r As DataGridViewRow In f.ListaGare.Rows
            If CStr(r.Cells(2).Value) = "4X100 D" Then G4.Invoke(f, "ListaGare_CellDoubleClick", f.ListaGare, New DataGridViewCellEventArgs(1, r.Index)) : Exit For
        Next
        ' Expects the double-click to have selected the new tab, whose first control must be a
        ' TGStaffetta. Any other control makes CType throw.
        Dim t = CType(f.TabGare.SelectedTab.Controls(0), TGStaffetta)
        t.Lst_Turni.SelectedIndex = 0
        Return t
    End Function

    Private Shared Sub CloseTab(f As MainForm)
        ' The index is read before the page goes, because both the handler call and RemoveAt need
        ' it.
        Dim i = f.TabGare.SelectedIndex
        ' The close handler runs while the page is still in TabGare. A later test checks that this
        ' puts the race back in the list.
        G4.Invoke(f, "OnTabClose", f.TabGare, i)
        f.TabGare.TabPages.RemoveAt(i)
    End Sub

    <Fact>
    Public Sub Immediate_text_scrolls_in_a_scrolling_style_and_stays_still_in_a_still_one()
        Dim f = G4.Main()
        ' Sets the text and the style, then unchecks and rechecks the show box. This makes Checked
        ' really change even if it was already on, so the show step runs each time. The style goes
        ' back to 0 before the result is read, so both calls start from the same combo state.
        Dim show = Function(style As Integer)
                       Return G4.Run(Function()
                                         f.Text_Immediate.Text = "Benvenuti"
                                         f.cmb_TemplateName_Immediate.SelectedIndex = style
                                         f.CK_Show_Immediate.Checked = False
                                         f.CK_Show_Immediate.Checked = True
                                         f.cmb_TemplateName_Immediate.SelectedIndex = 0
                                         Return G4.Page()
                                     End Function)
                   End Function
        Dim scrolling = show(5) ' Testo Scroll Sinistra Destra
        Dim still = show(1)     ' Visualizzazione Statica Basso
        ' The pattern allows whitespace between the marquee and div tags. It pins both the
        ' direction and the scroll amount of the scrolling style.
        Assert.Matches("<marquee direction=""left"" scrollamount=""10"">\s*<div[^>]*>Benvenuti</div>\s*</marquee>", scrolling)
        Assert.DoesNotContain("<!--", scrolling)
        Assert.DoesNotContain("marquee", still)
        Assert.Contains("Benvenuti", still)
        ' "@@" marks a placeholder left unreplaced. Neither style may leave one.
        Assert.DoesNotContain("@@", scrolling & still)
    End Sub

    <Fact>
    Public Sub A_text_key_saved_with_the_Html_lower_third_style_shows_Sottopancia_text()
        Dim f = G4.Main()
        G4.Run(Sub()
                   ' A fresh key 7 is set, so nothing saved earlier for it carries into the
                   ' dialog.
                   f.Prm_Tasti.tasti(7) = New Prm_OpzioniTastiTestoLibero.Tasto(7)
                   Dim d = Sigma_G4.My.MyProject.Forms.OpzioniTastiTestoLibero
                   d.Show(f)
                   d.Cmb_Tasti.SelectedIndex = 7
                   d.TBTasti.SelectedIndex = 0
                   d.txt_Testo.Text = "Mario Rossi"
                   d.txt_Modo.SelectedIndex = 8 ' Sottopancia testo su Html
                   ' Save shows a confirmation box, so it runs inside ClosingMessages.
                   ClosingMessages(Sub() G4.Invoke(d, "btn_Salva_Click", d, EventArgs.Empty))
                   d.Close()
                   ' Off, on, off: the on step fires the key, and the asserts after the run check
                   ' what that step left behind once the key is off again.
                   f.CK_Free07.Checked = False
                   f.CK_Free07.Checked = True
                   f.CK_Free07.Checked = False
               End Sub)
        Assert.Contains("<title>Sottopancia_text</title>", G4.Page())
        Assert.Contains("Mario Rossi", G4.Page())
    End Sub

    <Fact>
    Public Sub Text_and_picture_keys_reopen_with_the_speed_saved_over_their_template()
        Dim f = G4.Main()
        Dim speeds = G4.Run(Function()
                                Dim d = Sigma_G4.My.MyProject.Forms.OpzioniTastiTestoLibero
                                d.Show(f)
                                Dim r As New List(Of Decimal)
                                For Each tipo In {0, 1} ' text, picture
                                    ' Slot 11 gets a plain key for the text pass and a picture key
                                    ' built from "logo.png" for the picture pass.
                                    f.Prm_Tasti.tasti(11) = If(tipo = 0, New Prm_OpzioniTastiTestoLibero.Tasto(11), Prm_OpzioniTastiTestoLibero.Tasto.Create_PictureParm(11, "logo.png", 1))
                                    d.Cmb_Tasti.SelectedIndex = 12
                                    ' Tab 0 or 1 of TBTasti matches the kind being saved.
                                    d.TBTasti.SelectedIndex = tipo
                                    d.txt_Testo.Text = "Benvenuti"
                                    d.Filepath_Immagini.Text = "logo.png"
                                    d.txt_Modo.SelectedIndex = 5 ' Testo scroll orizzontale, speed 10
                                    ' The speed is set after the style, so 20 replaces the style's
                                    ' own 10 before saving.
                                    d.txt_Speed.Value = 20
                                    ClosingMessages(Sub() G4.Invoke(d, "btn_Salva_Click", d, EventArgs.Empty))
                                    ' Selecting another entry and then 12 again reloads the dialog
                                    ' from the stored key. The value added below is therefore what
                                    ' reopening shows.
                                    d.Cmb_Tasti.SelectedIndex = 11 ' a key of the same kind, another template
                                    d.Cmb_Tasti.SelectedIndex = 12
                                    r.Add(d.txt_Speed.Value)
                                Next
                                d.Close()
                                ' Slot 12 is reset, so later tests do not meet the saved key.
                                f.Prm_Tasti.tasti(12) = New Prm_OpzioniTastiTestoLibero.Tasto(12)
                                Return r
                            End Function)
        ' Both passes must read back 20, not the template's 10.
        Assert.Equal({20D, 20D}, speeds)
    End Sub

    <Fact>
    Public Sub Relay_podium_shows_gold_silver_and_bronze_teams()
        Dim f = G4.Main()
        Dim podium = G4.Run(Function()
                                Dim t = RelayTab(f)
                                ' The off-then-on toggle makes the podium fire even if the box was
                                ' already checked.
                                t.b_GARA_Podio.Checked = False
                                t.b_GARA_Podio.Checked = True
                                CloseTab(f)
                                Return G4.Page()
                            End Function)
        ' The unranked team (blank rank) is no podium place.
        Assert.Contains("ATL MILANO", podium)
        Assert.Contains("SP TORINO", podium)
        Assert.Contains("ATL ROMA", podium)
    End Sub

    <Fact>
    Public Sub Relay_team_page_from_the_grid_leaves_no_token()
        Dim f = G4.Main()
        Dim name = ""
        Dim team = G4.Run(Function()
                              Dim t = RelayTab(f)
                              ' Row 0, column 2 becomes the current cell. Its value is kept as the
                              ' name the result must contain.
                              t.Grd_Atleti.CurrentCell = t.Grd_Atleti.Rows(0).Cells(2)
                              ' name is captured by the closure and read after the run returns.
                              name = t.Grd_Atleti.CurrentCell.Value
                              G4.Invoke(t, "Grd_Atleti_CellDoubleClick", t.Grd_Atleti, New DataGridViewCellEventArgs(2, 0))
                              CloseTab(f)
                              Return G4.Page()
                          End Function)
        Assert.Contains(name, team)
        Assert.DoesNotContain("@@", team)
    End Sub

    <Fact>
    Public Sub A_race_back_in_the_list_on_its_tabs_close_keeps_its_24_hour_start()
        Dim f = G4.Main()
        Dim listed = G4.Run(Function()
                                RelayTab(f)
                                CloseTab(f)
                                ' The row must be back in the list, or First throws. Column 1 of
                                ' that row holds its start time.
                                Return f.ListaGare.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = "4X100 D").Cells(1).Value
                            End Function)
        ' The start must stay in 24-hour form, as "18:00".
        Assert.Equal("18:00", listed)
        Dim races = f._Manifestazione.getListaGare()
        races.Sort(New IndiceGara_Sort(IndiceGara_Sort.enumSortOrder.dataoraEnd))
        ' Assert.Equal compares the two sequences item by item, so sorting by dataoraEnd must
        ' leave the end times in ascending order.
        Assert.Equal(races.Select(Function(g) g.DataOraEnd).OrderBy(Function(d) d), races.Select(Function(g) g.DataOraEnd))
    End Sub

    <Fact>
    Public Sub Key_fill_controls_open_at_the_stored_levels()
        Dim f = G4.Main()
        Dim bars = G4.Run(Function()
                              ' A fresh KeyFillClass is built for the dialog. The 200 passed here
                              ' is the level the fourth bar is expected to show.
                              f.kf = New KeyFillClass(f.VideoWin.Layer1, f.VideoWin.Layer2, f.VideoWin.Layer3, 720, 576, Color.Lime, 100, 100, 100, 200, 25, 0, 0)
                              Dim s = Sigma_G4.My.MySettings.Default
                              ' The three stored levels are set before the dialog opens, so its
                              ' first three bars must read them when it loads.
                              s.TV_L2TrasparencyValue = 70
                              s.TV_L3TrasparencyValue = 80
                              s.TV_CronTrasparencyValue = 90
                              Dim d As New kf_VideoControls
                              d.Show(f)
                              Dim r = {d.TrackBar0.Value, d.TrackBar1.Value, d.TrackBar2.Value, d.TrackBar3.Value}
                              d.Close()
                              ' The key fill and the shared default settings go back to Nothing
                              ' and 100, so later tests start from those values.
                              f.kf = Nothing
                              s.TV_L2TrasparencyValue = 100
                              s.TV_L3TrasparencyValue = 100
                              s.TV_CronTrasparencyValue = 100
                              Return r
                          End Function)
        Assert.Equal({70, 80, 90, 200}, bars)
    End Sub
End Class

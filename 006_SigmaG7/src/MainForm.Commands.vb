' Drives the operator console of a live graphics program. It loads the races for the chosen day
' into the ListaGare grid and opens a race in its own tab page on double click. Checkbox and
' button events are passed to sigma_Controller and DisplayDataMan, which decide what appears on
' the output video. A race is listed in the grid or open in a tab, not both: load_ListaGare skips
' and refreshes any race whose tab is open, a double click moves the row into a new tab, and
' OnTabClose hands it back through ListaGare_Add. Most display checkboxes first register with
' _ControlCheckedController.SetControlChecked under a group name, then show content only when
' checked. Prm_Tasti must be loaded by Load_TastiProgrammabili before CK_Free_CheckedChanged
' indexes into it.
#Region "Imports"

Imports commonObj
Imports commonObj.Interfaces
Imports commonObj.Utils
Imports commonObj.Utils.Serializer
Imports TelneRex

#End Region


Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Loads the programmable key settings and binds the forty CK_Free checkboxes to key indices 0
    ''' through 39, in the same order as their names.
    ''' </summary>
    Friend Sub Load_TastiProgrammabili()
        Prm_Tasti = g_Serializer.DeSerialize(PRM_TASTI_FILENAME, New Prm_OpzioniTastiTestoLibero())
        ' If deserialization gives Nothing, a default settings object is created and written
        ' straight back, so the file exists and loads on the next start.
        If IsNothing(Prm_Tasti) Then
            Prm_Tasti = New Prm_OpzioniTastiTestoLibero()
            g_Serializer.Serialize(PRM_TASTI_FILENAME, Prm_Tasti)
        End If
        ' The index given here is the one CK_Free_CheckedChanged later reads back from the
        ' checkbox Tag to pick Prm_Tasti.tasti(idx).
        LoadTastoProgrammable(CK_Free00, 0)
        LoadTastoProgrammable(CK_Free01, 1)
        LoadTastoProgrammable(CK_Free02, 2)
        LoadTastoProgrammable(CK_Free03, 3)
        LoadTastoProgrammable(CK_Free04, 4)
        LoadTastoProgrammable(CK_Free05, 5)
        LoadTastoProgrammable(CK_Free06, 6)
        LoadTastoProgrammable(CK_Free07, 7)
        LoadTastoProgrammable(CK_Free08, 8)
        LoadTastoProgrammable(CK_Free09, 9)
        LoadTastoProgrammable(CK_Free10, 10)
        LoadTastoProgrammable(CK_Free11, 11)
        LoadTastoProgrammable(CK_Free12, 12)
        LoadTastoProgrammable(CK_Free13, 13)
        LoadTastoProgrammable(CK_Free14, 14)
        LoadTastoProgrammable(CK_Free15, 15)
        LoadTastoProgrammable(CK_Free16, 16)
        LoadTastoProgrammable(CK_Free17, 17)
        LoadTastoProgrammable(CK_Free18, 18)
        LoadTastoProgrammable(CK_Free19, 19)
        LoadTastoProgrammable(CK_Free20, 20)
        LoadTastoProgrammable(CK_Free21, 21)
        LoadTastoProgrammable(CK_Free22, 22)
        LoadTastoProgrammable(CK_Free23, 23)
        LoadTastoProgrammable(CK_Free24, 24)
        LoadTastoProgrammable(CK_Free25, 25)
        LoadTastoProgrammable(CK_Free26, 26)
        LoadTastoProgrammable(CK_Free27, 27)
        LoadTastoProgrammable(CK_Free28, 28)
        LoadTastoProgrammable(CK_Free29, 29)
        LoadTastoProgrammable(CK_Free30, 30)
        LoadTastoProgrammable(CK_Free31, 31)
        LoadTastoProgrammable(CK_Free32, 32)
        LoadTastoProgrammable(CK_Free33, 33)
        LoadTastoProgrammable(CK_Free34, 34)
        LoadTastoProgrammable(CK_Free35, 35)
        LoadTastoProgrammable(CK_Free36, 36)
        LoadTastoProgrammable(CK_Free37, 37)
        LoadTastoProgrammable(CK_Free38, 38)
        LoadTastoProgrammable(CK_Free39, 39)
    End Sub


#Region "Manifestazione"

    ''' <summary>
    ''' Rebuilds the ranking-type combo from the event's SocRegole list.
    ''' </summary>
    Private Sub loadSocRegole()
        cmbTipoClassifica.Items.Clear()
        Dim l As List(Of SocRegole) = _Manifestazione.GetSocRegole
        For Each regola As SocRegole In l
            cmbTipoClassifica.Items.Add(regola)
        Next

        ' On an empty list SelectedItem stays Nothing, and the podium and ranking handlers then
        ' skip their display because they test soc IsNot Nothing.
        If cmbTipoClassifica.Items.Count > 0 Then cmbTipoClassifica.SelectedIndex = 0
    End Sub



#End Region

#Region "gestione elenco gare"


    Private Sub ComboGiornoGara_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboGiornoGara.SelectedIndexChanged
        ' Index 0 is the "Tutte le gare " entry added by LoadComboListaGare; the afternoon filter
        ' only applies to a single day, so it is hidden there.
        If ComboGiornoGara.SelectedIndex = 0 Then
            IsPomeridiane.Visible = False
        Else
            IsPomeridiane.Visible = True
        End If
        ' Every change of day reloads the grid.
        Call load_ListaGare()
    End Sub

    Private Sub IsPomeridiane_CheckedChanged(sender As Object, e As EventArgs) Handles IsPomeridiane.CheckedChanged
        Call load_ListaGare()
    End Sub

    Private Sub ListaGare_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles ListaGare.CellDoubleClick
        ' A negative index means the header row or header column was clicked, which has no race in
        ' its Tag.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        ' The Tag was set to the IndiceGara when load_ListaGare added the row.
        Dim ig As IndiceGara = CType(ListaGare.Rows.Item(e.RowIndex).Tag, IndiceGara)

        ' Column 0 holds the low-priority marker; a double click on any other column opens the
        ' race.
        If e.ColumnIndex > 0 Then
            ' se doppio click su testo gara    apro la tabpage
            TabGare.SuspendLayout()
            Dim tp As TabPage = BuildTabPageGara(ig)
            ' A page with no control means getnewtgbase built no view for this race type, so the
            ' page is dropped and the row stays in the grid.
            If tp.Controls.Count = 0 Then
                TabGare.ResumeLayout()
                Exit Sub
            End If
            TabGare.TabPages.Add(tp)
            TabGare.SelectedTab = tp
            ' The row leaves the grid while the tab is open; OnTabClose adds it back.
            ListaGare.Rows.RemoveAt(e.RowIndex)

            TabGare.ResumeLayout()
        Else
            Dim gst As Gara_Status = _Manifestazione.getGaraStatus(ig.codice)
            ' Toggles the cell between "*" and " " and stores the matching IsLowPriority flag in
            ' the race status, which load_ListaGare reads back when it rebuilds this column.
            If ListaGare.Item(e.ColumnIndex, e.RowIndex).Value = "*" Then
                ' se doppio click su asterisco
                ListaGare.Item(e.ColumnIndex, e.RowIndex).Value = " "
                gst.IsLowPriority = False
                _Manifestazione.SetGaraStatus(ig.codice, gst)
            Else
                ListaGare.Item(e.ColumnIndex, e.RowIndex).Value = "*"
                gst.IsLowPriority = True
                _Manifestazione.SetGaraStatus(ig.codice, gst)
            End If

            ' Restyles the row from its new marker before re-sorting.
            Listagare_SetGrayed(ListaGare.Rows(e.RowIndex))

            ' Uses the same comparer as load_ListaGare, so the row moves to the place a full
            ' reload would give it.
            ListaGare.Sort(New Listagare_Sort(1))
        End If

    End Sub

    ''' <summary>
    ''' Assigns one style object to every cell, so later changes to that object affect the whole
    ''' row.
    ''' </summary>
    Public Sub ListaGare_SetRowStyle(ByVal r As DataGridViewRow, ByVal s As DataGridViewCellStyle)
        For Each c As DataGridViewCell In r.Cells
            c.Style = s
        Next
    End Sub
    ''' <summary>
    ''' Builds a new style on each call, so rows greyed this way do not share a style object.
    ''' </summary>
    Public Sub ListaGare_SetRowStyle(ByVal r As DataGridViewRow, ByVal fc As Color, ByVal bk As Color)
        Dim s As New DataGridViewCellStyle
        s.BackColor = bk
        s.ForeColor = fc
        ListaGare_SetRowStyle(r, s)
    End Sub

    ''' <summary>
    ''' Rows marked "*" are drawn black on light grey; all other rows go back to the grid's default
    ''' cell style.
    ''' </summary>
    Public Sub Listagare_SetGrayed(r As DataGridViewRow)
        If r.Cells(0).Value = "*" Then
            ListaGare_SetRowStyle(r, Color.Black, Color.LightGray)
        Else
            ListaGare_SetRowStyle(r, ListaGare.DefaultCellStyle)
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the event data first, then returns either every race or only the races for the
    ''' chosen day, sorted with IndiceGara_Sort(3).
    ''' </summary>
    Function IntGet_ListaGare() As List(Of IndiceGara)
        Dim lg As List(Of commonObj.IndiceGara)
        _Manifestazione.refresh()
        If ComboGiornoGara.SelectedIndex = 0 Then
            lg = _Manifestazione.getListaGare()
        Else
            ' For a single day, the combo text is parsed back into a date.
            Dim dt As DateTime = commonObj.utils.getdateFormDataOraString(CStr(ComboGiornoGara.SelectedItem))
            ' With the afternoon box checked, the query time becomes 14:00:00 on the parsed day,
            ' whatever time was parsed.
            If IsPomeridiane.Checked Then dt = New DateTime(dt.Year, dt.Month, dt.Day, 14, 0, 0)
            lg = _Manifestazione.getListaGare(dt, False)
        End If
        lg.Sort(New commonObj.IndiceGara_Sort(3))
        Return lg
    End Function

    ''' <summary>
    ''' Rebuilds the grid from IntGet_ListaGare, refreshing open tabs in place of adding rows for
    ''' them.
    ''' </summary>
    Private Sub load_ListaGare()

        Dim lg As List(Of commonObj.IndiceGara) = IntGet_ListaGare()

        ListaGare.Rows.Clear()

        For Each ig As IndiceGara In lg
            Dim isFound As Boolean
            ' verifico se la tabPage gara è aperta
            isFound = False
            ' Each tab page is expected to hold its race view as control 0, the layout
            ' BuildTabPageGara creates.
            For Each tp As TabPage In TabGare.TabPages

                If CType(tp.Controls(0), TGBase).garaID = ig.codice Then
                    isFound = True
                    ' Folder views only get their label and data refreshed; race views also reload
                    ' their heats from their own gara before refreshing.
                    If ig.tipogaraE = Gara.TipoGaraEnum.gara_folder Then
                        Dim tp_Folder As TGFolder = CType(tp.Controls(0), TGFolder)
                        tp_Folder.lbl_Gara.Text = ig.descrizione
                        tp_Folder.refreshdata()
                    Else
                        Dim tp_gara As TabGaraBase = CType(tp.Controls(0), TabGaraBase)
                        tp_gara.lbl_Gara.Text = ig.descrizione
                        tp_gara.loadTurni(tp_gara.gara)
                        tp_gara.refreshdata()
                    End If

                    Exit For
                End If
            Next
            If isFound = False Then
                ' Columns are the priority marker, race code, next event time as HH:mm, and short
                ' description.
                ListaGare.Rows.Add(IIf(_Manifestazione.getGaraStatus(ig.codice).IsLowPriority, "*", " "), ig.codice, ig.DataNextEvento.ToString("HH:mm"), ig.descrizionebreve)
                ListaGare.Rows.Item(ListaGare.Rows.Count - 1).Tag = ig
            End If

        Next
        ' Sorting happens after all rows are added, and greying follows it so every row, including
        ' those moved by the sort, gets its style.
        ListaGare.Sort(New Listagare_Sort(1))
        For Each r As DataGridViewRow In ListaGare.Rows
            Listagare_SetGrayed(r)
        Next

    End Sub

    ''' <summary>
    ''' Fills the day combo with the all-races entry followed by one dd/MM/yyyy entry per day from
    ''' start to end inclusive.
    ''' </summary>
    Private Sub LoadComboListaGare(ByVal pDtDataInizio As Date, ByVal pdtDataFine As Date)
        ' The flag is raised only while the items are rebuilt and is cleared before the selection
        ' is set below.
        IsLoadingComboGiornoGara = True

        ComboGiornoGara.Items.Clear()
        ComboGiornoGara.Items.Add("Tutte le gare ")
        Do
            ComboGiornoGara.Items.Add(pDtDataInizio.ToString("dd/MM/yyyy"))
            pDtDataInizio = pDtDataInizio.AddDays(1)
        Loop While pDtDataInizio <= pdtDataFine


        IsLoadingComboGiornoGara = False
        ' Clear left no selection, so setting index 0 raises SelectedIndexChanged and the grid
        ' reloads.
        ComboGiornoGara.SelectedIndex = 0
    End Sub


#End Region

#Region "gestione tabPage"

    ''' <summary>
    ''' Chooses the view class from the race type and returns it docked to fill its page, or Nothing
    ''' for a type not listed.
    ''' </summary>
    Private Function getnewtgbase(ByVal g As IndiceGara) As TGBase
        Select Case g.tipogaraE
            Case Gara.TipoGaraEnum.gara_corsa

                Dim corsa As GaraCorsa = CType(_Manifestazione.getgara(g.codice), GaraCorsa)

                ' Road and cross-country races get TGCorsaSuStrada with a final argument of True;
                ' long and short track races both get TGCorsa with False.
                If corsa.IsCampestreStrada Then
                    ' Every view receives a delegate to the same SetControlChecked as the form, so
                    ' its checkboxes join the same groups.
                    getnewtgbase = New TGCorsaSuStrada(_Manifestazione, g.codice, g.tipogara, New ControlChecked(AddressOf _ControlCheckedController.SetControlChecked), True)
                Else
                    If corsa.IsCorsaLunga Then
                        getnewtgbase = New TGCorsa(_Manifestazione, g.codice, g.tipogara, New ControlChecked(AddressOf _ControlCheckedController.SetControlChecked), False)
                    Else
                        ' corsa breve da aggiungere ..... per ora faccio normale
                        getnewtgbase = New TGCorsa(_Manifestazione, g.codice, g.tipogara, New ControlChecked(AddressOf _ControlCheckedController.SetControlChecked), False)
                    End If

                End If

            Case Gara.TipoGaraEnum.gara_salto_alto
                getnewtgbase = New TGAlto(_Manifestazione, g.codice, g.tipogara, New ControlChecked(AddressOf _ControlCheckedController.SetControlChecked), False)

            Case Gara.TipoGaraEnum.gara_lanci_asta, Gara.TipoGaraEnum.gara_lanci_peso_marziano, Gara.TipoGaraEnum.gara_lanci_lungo
                getnewtgbase = New TGLancio(_Manifestazione, g.codice, g.tipogara, New ControlChecked(AddressOf _ControlCheckedController.SetControlChecked), False)
            Case Gara.TipoGaraEnum.gara_staffetta
                getnewtgbase = New TGStaffetta(_Manifestazione, g.codice, g.tipogara, New ControlChecked(AddressOf _ControlCheckedController.SetControlChecked), False)

            Case Gara.TipoGaraEnum.gara_folder
                getnewtgbase = New TGFolder(_Manifestazione, g.codice, g.descrizione, g.descrizionebreve, g.tipogara, New ControlChecked(AddressOf _ControlCheckedController.SetControlChecked))

            Case Else
                getnewtgbase = Nothing
                ' Leaves before Dock and Refresh, which would fail on Nothing.
                Exit Function
        End Select
        getnewtgbase.Dock = DockStyle.Fill
        getnewtgbase.Refresh()

    End Function

    ''' <summary>
    ''' Builds a page titled with the race's short description that holds the view from
    ''' getnewtgbase; the caller checks whether a view was added.
    ''' </summary>
    Private Function BuildTabPageGara(ByVal g As IndiceGara) As TabPage
        Dim oldg As New TabPage
        Dim tp As New TabPage(g.descrizionebreve)
        Dim tg As TGBase = getnewtgbase(g)
        tp.Controls.Clear()
        tp.Controls.Add(tg)
        Return tp
    End Function

    ''' <summary>
    ''' Refreshes the selected race view and, for running races, allows starting the stopwatch on at
    ''' most the race that already holds it.
    ''' </summary>
    Private Sub OnTabChange(tp As TabPage)
        Try
            If tp IsNot Nothing Then

                Dim tb As TGBase = CType(tp.Controls(0), TGBase)
                tb.refreshdata()
                If TypeOf (tb) IsNot TGFolder Then
                    Dim g As Gara = _Manifestazione.getgara(tb.garaID)


                    If g.IsGaraCorsa Then
                        ' Start is disabled only when another race holds the stopwatch. Example:
                        ' with CronActiveGaraId "A" the tab for race "B" is disabled, while with
                        ' an empty id every running-race tab is enabled.
                        If tb.garaID <> CronActiveGaraId And CronActiveGaraId <> "" Then
                            ' The cast assumes running-race views derive from TG_BaseCron.
                            CType(tb, TG_BaseCron).Start_Cronometro.Enabled = False
                        Else
                            CType(tb, TG_BaseCron).Start_Cronometro.Enabled = True
                        End If
                    End If

                End If
            End If


        Catch ex As Exception
            ' non gestisco eventuali errori
            Trace.WriteLine(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Stops the stopwatch and resets its display toggles when a running race closes, then puts the
    ''' race back in the grid. It returns True on every path.
    ''' </summary>
    Private Function OnTabClose(tp As CtlTabEx, idx As Integer) As Boolean
        Dim tb As TGBase = CType(tp.TabPages(idx).Controls(0), TGBase)


        ' Both stopwatch display checkboxes are unchecked and disabled, so their handlers hide the
        ' stopwatch graphics.
        If tb.TipogaraE = Gara.TipoGaraEnum.gara_corsa Then
            Cron_Stop()
            ShowhideCron.Enabled = False
            ShowhideCron.Checked = False
            CK_MostraBIGCron.Enabled = False
            CK_MostraBIGCron.Checked = False

        End If

        Dim ig As IndiceGara = tb.GetIndiceGara()
        ' The race returns to the grid using the index taken from the view itself.
        ListaGare_Add(True, ig)
        Return True
    End Function

#End Region

#Region "Immediate"
    ''' <summary>
    ''' Shows or hides the free text typed in Text_Immediate, in the "PrimoPiano" group.
    ''' </summary>
    Private Sub CK_Show_Immediate_CheckedChanged(sender As Object, e As EventArgs) Handles CK_Show_Immediate.CheckedChanged
        Dim ck As CheckBox = CType(sender, CheckBox)
        _ControlCheckedController.SetControlChecked(ck, "PrimoPiano")
        If ck.Checked Then
            Dim tp As Integer = cmb_TemplateName_Immediate.SelectedIndex
            ' An index of 0 or less, including -1 when nothing is selected, falls back to template
            ' 2.
            If tp <= 0 Then tp = 2

            ' The key is built on the spot with id -1 and is not stored in Prm_Tasti.
            sigma_Controller.DoDisplayTasti(New Tasto(-1, Text_Immediate.Text, Tasto.TipiTasto.Tasto_TestoLibero, CType(tp, Tasto.stdTemplate), ""))
        Else

            sigma_Controller.Hide_layersText()

        End If
    End Sub

#End Region

#Region "menu file"

    Private Sub btn_refreshManifestazione_Click(sender As Object, e As EventArgs) Handles btn_refreshManifestazione.Click
        ' Reloads the event data; the grid is only rebuilt through RicaricaListaGare or a change
        ' of day.
        _Manifestazione.refreshManifestazione()
    End Sub

    Private Sub RicaricaListaGare_Click(sender As Object, e As EventArgs) Handles RicaricaListaGare.Click
        Call load_ListaGare()
    End Sub

#End Region

#Region "CronProvider"

    Private Sub ShowhideCron_CheckedChanged(sender As Object, e As EventArgs) Handles ShowhideCron.CheckedChanged
        ' The small and big stopwatch toggles exclude each other: checking one unchecks the other,
        ' whose own handler then hides its display.
        If ShowhideCron.Checked Then
            CK_MostraBIGCron.Checked = False
            sigma_Controller.ShowCron()
        Else
            sigma_Controller.HideCron()

        End If
    End Sub

#End Region

#Region "TastiProgrammabili"
    ''' <summary>
    ''' Plays the file into the handle and size of VideoWin.Layer1.
    ''' </summary>
    Public Sub PlayVideo(Filename As String)
        sigma_Controller.PlayVideo(Filename, VideoWin.Layer1.Handle, VideoWin.Layer1.Size)
    End Sub
    Public Sub StopVideo()
        sigma_Controller.StopVideo()
    End Sub
    ''' <summary>
    ''' Shared handler for the forty programmable keys in the "Centrale" group; the key comes from
    ''' Prm_Tasti by the index in the checkbox Tag.
    ''' </summary>
    Private Sub CK_Free_CheckedChanged(sender As Object, e As EventArgs) Handles _
        CK_Free00.CheckedChanged, CK_Free01.CheckedChanged, CK_Free02.CheckedChanged, CK_Free03.CheckedChanged, _
            CK_Free04.CheckedChanged, CK_Free05.CheckedChanged, CK_Free06.CheckedChanged, CK_Free07.CheckedChanged, CK_Free08.CheckedChanged, CK_Free09.CheckedChanged, _
            CK_Free10.CheckedChanged, CK_Free11.CheckedChanged, CK_Free12.CheckedChanged, CK_Free13.CheckedChanged, CK_Free14.CheckedChanged, CK_Free15.CheckedChanged, _
        CK_Free16.CheckedChanged, CK_Free17.CheckedChanged, CK_Free18.CheckedChanged, CK_Free19.CheckedChanged, _
        CK_Free20.CheckedChanged, CK_Free21.CheckedChanged, CK_Free22.CheckedChanged, CK_Free23.CheckedChanged, CK_Free24.CheckedChanged, CK_Free25.CheckedChanged, _
            CK_Free26.CheckedChanged, CK_Free27.CheckedChanged, CK_Free28.CheckedChanged, CK_Free29.CheckedChanged, _
        CK_Free30.CheckedChanged, CK_Free31.CheckedChanged, CK_Free32.CheckedChanged, CK_Free33.CheckedChanged, CK_Free34.CheckedChanged, CK_Free35.CheckedChanged, CK_Free36.CheckedChanged, CK_Free37.CheckedChanged, CK_Free38.CheckedChanged, CK_Free39.CheckedChanged
        Dim ck As CheckBox = CType(sender, CheckBox)

        _ControlCheckedController.SetControlChecked(ck, "Centrale")

        Dim idx As Integer = CInt(ck.Tag)

        Dim t As Tasto = Prm_Tasti.tasti(idx)

        If ck.Checked Then
            ' Audio keys go through the video player, sound keys through PlaySound, and video,
            ' image and every other type through DoDisplayTasti.
            Select Case t.Tasto_Tipo
                Case Tasto.TipiTasto.Tasto_Video
                    ' non lo faccio secondo il tipo di tasto
                    sigma_Controller.DoDisplayTasti(t)

                Case Tasto.TipiTasto.Tasto_Audio

                    PlayVideo(t.Tasto_Filename)

                Case Tasto.TipiTasto.Tasto_SuoneriaAudio

                    sigma_Controller.PlaySound(t.Tasto_Filename)

                Case Tasto.TipiTasto.Tasto_Immagine
                    sigma_Controller.DoDisplayTasti(t)


                Case Else
                    sigma_Controller.DoDisplayTasti(t)

            End Select
        Else

            ' On uncheck, audio stops the video player, sound stops the sound, and any other type
            ' hides the layers of the key's template group.
            Select Case t.Tasto_Tipo
                Case Tasto.TipiTasto.Tasto_Audio
                    StopVideo()

                Case Tasto.TipiTasto.Tasto_SuoneriaAudio
                    sigma_Controller.stopSound()

                Case Else

                    sigma_Controller.Hide_layersByGrp(t.tasto_TemplateGRP)

            End Select

        End If
    End Sub

#End Region

#Region "classifiche per manifestazione squadre"

    ''' <summary>
    ''' Shows the team podium for the selected ranking and remembers the leading team for the
    ''' anthem.
    ''' </summary>
    Private Sub ck_Manifestazione_Podio_CheckedChanged(sender As Object, e As EventArgs) Handles ck_Manifestazione_Podio.CheckedChanged


        Dim docName As String = ""
        Dim Progressivo As String = ""
        _ControlCheckedController.SetControlChecked(CType(sender, CheckBox), "Centrale")

        If CType(sender, CheckBox).Checked Then

            Dim soc As SocRegole = CType(cmbTipoClassifica.SelectedItem, SocRegole)
            If soc IsNot Nothing Then
                Try
                    Dim s As List(Of SocRegole_Classifica)

                    docName = ""
                    Progressivo = ""
                    ' Progressivo and docName are reset before each call.
                    s = _Manifestazione.GetSocRegole_Classifica(soc, Progressivo, docName)
                    ' The first entry is taken as the leading team. Any error, such as an empty
                    ' list, is ignored and LastSocSquadra keeps its previous value; the podium
                    ' below is still shown.
                    LastSocSquadra = s(0).Squadra
                Catch ex As Exception

                End Try

                DisplayDataMan.Manifestazione_ClassificaSocPodio(soc, CInt(NumeroPremiati), "ClassificaSocPodio")
            End If
        Else
            LastSocSquadra = ""
        End If

    End Sub

    Private Sub ck_Inno_CheckedChanged(sender As Object, e As EventArgs) Handles ck_Inno.CheckedChanged

        If ck_Inno.Checked Then

            ' With no team remembered, the anthem defaults to "ITA".
            If LastSocSquadra = "" Then
                LastSocSquadra = "ITA"
            End If

            Play_Inno(LastSocSquadra)
        Else

            Stop_inno()

        End If

    End Sub


#End Region

#Region "Testo Libero"

    ''' <summary>
    ''' Clears the text layers and stops any playing video or audio key.
    ''' </summary>
    Private Sub CK_Free_Clear_Click(sender As Object, e As EventArgs) Handles Button1.Click
        sigma_Controller.Hide_layersText()
        sigma_Controller.StopVideo()
    End Sub

    Private Sub btn_Text_Prec_Click(sender As Object, e As EventArgs) Handles btn_Text_Prec.Click
        ' The "TEXT" target pages the text display; PageNext and PagePrev use "GRID" for the table
        ' display.
        DisplayDataMan.Page_Prev("TEXT", "PREV")
    End Sub

    Private Sub btn_text_next_Click(sender As Object, e As EventArgs) Handles btn_text_next.Click

        DisplayDataMan.Page_Next("TEXT", "NEXT")
    End Sub

#End Region

#Region "cronometro"

    Private Sub CK_MostraBIGCron_CheckedChanged(sender As Object, e As EventArgs) Handles CK_MostraBIGCron.CheckedChanged
        If CK_MostraBIGCron.Checked Then
            ShowhideCron.Checked = False
            sigma_Controller.ShowBigCron()
        Else

            sigma_Controller.HideBigCron()
        End If
    End Sub


    Private Sub Reset_Cron_Click(sender As Object, e As EventArgs) Handles Reset_Cron.Click
        sigma_Controller.Reset_Cron()
    End Sub

    ''' <summary>
    ''' Connects the stopwatch using the provider name and settings from Prm_Cronometro; unchecking
    ''' disposes the link.
    ''' </summary>
    Private Sub LinkCron_CheckedChanged(sender As Object, e As EventArgs) Handles LinkCron.CheckedChanged
        If LinkCron.Checked Then
            sigma_Controller.Cron_Link(Prm_Cronometro.Cron_ProviderName, Prm_Cronometro.Cron_ProviderSettings)
        Else
            sigma_Controller.Cron_Dispose()
        End If

    End Sub

#End Region

#Region "opzioni visuale con conetnuto TV"
    Private Sub CK_Enable_Capture_CheckedChanged(sender As Object, e As EventArgs) Handles CK_Enable_Capture.CheckedChanged
        If CK_Enable_Capture.Checked Then
            ' The capture properties button is enabled only while capture is running from the
            ' source saved in Prm_TV.
            VideoWin.startCapture(Prm_TV.CurrentVideoCapturesource)
            B_capture_properties.Enabled = True
        Else
            B_capture_properties.Enabled = False
            VideoWin.StopCapture()
        End If
    End Sub

    Private Sub b_MANIFESTAZIONE_Presentazione_CheckedChanged(sender As Object, e As EventArgs) Handles b_MANIFESTAZIONE_Presentazione.CheckedChanged
        _ControlCheckedController.SetControlChecked(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            ' Like the other display handlers in this region, unchecking only updates the group;
            ' nothing is hidden here.
            DisplayDataMan.Manifestazione_Presentazione("ManifestazionePresentazione")
        End If
    End Sub
    Private Sub Chk_Logo_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Logo.CheckedChanged
        ' The logo uses the "Upper" group, so it stays up while "Centrale" content changes.
        _ControlCheckedController.SetControlChecked(CType(sender, CheckBox), "Upper")
        If CType(sender, CheckBox).Checked Then
            DisplayDataMan.Manifestazione_Logo("Logo")
        End If
    End Sub

    Private Sub b_MANIFESTAZIONE_Risultato_CheckedChanged(sender As Object, e As EventArgs) Handles b_MANIFESTAZIONE_Risultato.CheckedChanged
        _ControlCheckedController.SetControlChecked(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            Dim soc As SocRegole = CType(cmbTipoClassifica.SelectedItem, SocRegole)
            If soc IsNot Nothing Then
                DisplayDataMan.Manifestazione_ClassificaSoc(soc, "ClassificaSoc")
            End If
        End If
    End Sub
    Private Sub b_MANIFESTAZIONE_Medagliere_CheckedChanged(sender As Object, e As EventArgs) Handles b_MANIFESTAZIONE_Medagliere.CheckedChanged
        _ControlCheckedController.SetControlChecked(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            DisplayDataMan.Manifestazione_Medagliere("Medagliere")
        End If
    End Sub

    ''' <summary>
    ''' Hides every layer and forgets the last team, so the next anthem falls back to "ITA".
    ''' </summary>
    Private Sub intClearVideo()
        LastSocSquadra = ""
        sigma_Controller.hide_LayersALL()
    End Sub

    Private Sub ClearVideo_Click(sender As Object, e As EventArgs) Handles ClearVideo.Click
        intClearVideo()
    End Sub


    Private Sub PageNext_Click(sender As Object, e As EventArgs) Handles PageNext.Click
        DisplayDataMan.Page_Next("GRID", "NEXT")
    End Sub

    Private Sub PagePrev_Click(sender As Object, e As EventArgs) Handles PagePrev.Click
        DisplayDataMan.Page_Prev("GRID", "PREV")
    End Sub

    ''' <summary>
    ''' Registers the checkbox under the "CronStart" group.
    ''' </summary>
    Private Sub Cron_Enable_CheckedChanged(sender As Object, e As EventArgs)
        _ControlCheckedController.SetControlChecked(CType(sender, CheckBox), "CronStart")
    End Sub

    ''' <summary>
    ''' Registers the checkbox under the "Cron_Pausa" group.
    ''' </summary>
    Private Sub Cron_Pausa_CheckedChanged(sender As Object, e As EventArgs)
        _ControlCheckedController.SetControlChecked(CType(sender, CheckBox), "Cron_Pausa")
    End Sub

    ''' <summary>
    ''' Registers the checkbox under the "Cron_EnableGiro" group.
    ''' </summary>
    Private Sub Cron_Giro_CheckedChanged(sender As Object, e As EventArgs)
        _ControlCheckedController.SetControlChecked(CType(sender, CheckBox), "Cron_EnableGiro")
    End Sub

    Private Sub CK_ProgrammaGare_CheckedChanged(sender As Object, e As EventArgs) Handles CK_ProgrammaGare.CheckedChanged
        _ControlCheckedController.SetControlChecked(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            DisplayDataMan.Presentazione_Programma("Programma")
        End If
    End Sub


#End Region

#Region "Top MEnu Handling"
    Private Sub TastiProgrammabiliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TastiProgrammabiliToolStripMenuItem.Click
        Try
            ' Any error while showing the key options form is ignored.
            OpzioniTastiTestoLibero.Show(Me)
        Catch ex As Exception
            ' non faccio nnt 
        End Try
    End Sub

    Private Sub CorsaSuStradaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CorsaSuStradaToolStripMenuItem.Click
        Call New Opzioni_Corsa_su_Strada().Show(Me)
    End Sub

    Private Sub EXitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EXitToolStripMenuItem.Click
        Close()
    End Sub


    Private Sub PercorsoTemplatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PercorsoTemplatesToolStripMenuItem.Click
        OpzionitemplateDir.ShowDialog()
    End Sub


    Private Sub VisualizzazioneRecordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VisualizzazioneRecordToolStripMenuItem.Click
        Dim k2 As New OpzioniRecord()
        k2.ShowDialog(Me)
    End Sub

    Private Sub KeyFillOptionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KeyFillOptionToolStripMenuItem.Click
        Dim k As New KF_opzioniVideoWindow()
        k.ShowDialog(Me)
    End Sub

    Private Sub PosizioneEGrandezzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PosizioneEGrandezzaToolStripMenuItem.Click
        Dim k As New opzioniVideoWindow()
        k.ShowDialog(Me)
    End Sub

    Private Sub DeviceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeviceToolStripMenuItem.Click

        Dim t As String = ""
        ' An empty result means no device was chosen, and the saved setting is left as is.
        t = RALNEVO_OUTPUT_Controller.select_CaptureDevice()

        If t <> "" Then
            Prm_TV.CurrentVideoCapturesource = t
            ' The chosen source is saved to PRM_TV_FILENAME and used by the next CK_Enable_Capture
            ' start.
            g_Serializer.Serialize(PRM_TV_FILENAME, Prm_TV)
        End If
    End Sub

    Private Sub TrasparenzaEColoreChiaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrasparenzaEColoreChiaveToolStripMenuItem.Click
        Dim k As New opzioniTrasparenzaeCromaKey()
        k.ShowDialog()
        ' The key colour is applied after the dialog closes, using whatever value it left in
        ' Prm_Trasparenza.
        VideoWin.TrasparencyColor = Prm_Trasparenza.GetTrasparencyKey
        ' The emulator clears its frames with the key it was started with, so it starts again.
        If Prm_TV.IsDeckLink = False Then
            sigma_Controller.FrameEmulator_Stop()
            VideoWin.Layer1.start_Frame_Generator()
        End If
        ' Layer transparencies are reapplied on every close of the dialog, DeckLink or not.
        VideoWin.setTrasparency(Prm_Trasparenza.Layer0_TrasparencyValue, VideoWindow.LayersEnum.Layer0)
        VideoWin.setTrasparency(Prm_Trasparenza.Layer1_TrasparencyValue, VideoWindow.LayersEnum.Layer1)
    End Sub

    Private Sub FinestraDiControlloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FinestraDiControlloToolStripMenuItem.Click
        VideoControls.ShowDialog()
    End Sub

    Private Sub SigmaDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SigmaDatabaseToolStripMenuItem.Click
        Dim k As New opzioniDataBasePath()
        k.ShowDialog(Me)
    End Sub

    Private Sub CronometraggioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CronometraggioToolStripMenuItem.Click
        Dim k As New opzioniCronometraggio()
        k.ShowDialog(Me)
    End Sub
    Private Sub PhotoFinishToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PhotoFinishToolStripMenuItem.Click
        Dim k As New OpzioniPhotoFinish()
        k.ShowDialog(Me)
    End Sub
    Private Sub NumeroPremiatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NumeroPremiatiToolStripMenuItem.Click
        Dim k As New OpzioniGenerali()
        k.ShowDialog(Me)
    End Sub
    Private Sub LinguaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LinguaToolStripMenuItem.Click
        Dim k As New opzioniLingua()
        k.ShowDialog(Me)
    End Sub
#End Region

    Private Sub B_capture_properties_Click(sender As Object, e As EventArgs) Handles B_capture_properties.Click
        sigma_Controller.displayPropertyPage()
    End Sub

    'Richiesto da Progettazione Windows Form

    '******************************
    '* Versione
    '******************************
    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        ' Shows the major and minor parts of the running assembly's version.
        MsgBox("RalneVo ver.G7 written by Example Soft 2014 Updated 2022 build:" & System.Reflection.Assembly.GetExecutingAssembly().GetName.Version.Major & "." & System.Reflection.Assembly.GetExecutingAssembly().GetName.Version.Minor)
    End Sub

    Private Sub ck_ShowGiro_CheckedChanged(sender As Object, e As EventArgs) Handles ck_ShowGiro.CheckedChanged
        ' Passes the checkbox state straight to the controller's lap-display flag.
        sigma_Controller.isShowLap = ck_ShowGiro.Checked
    End Sub

    Private Sub ListaGare_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles ListaGare.CellFormatting

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Moves the selection within the grid display, unlike PagePrev, which changes page.
        DisplayDataMan.Select_PrevItem("GRID", "PREV")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        DisplayDataMan.Select_NextItem("GRID", "NEXT")
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose runs even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

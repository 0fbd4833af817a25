' Startup and main-window behaviour for a program that puts HTML pages, images, videos and a
' chronometer onto a layered output window, with optional DeckLink key/fill capture. MainForm_Load
' first checks the OleDb database and offers the path dialog once. Int_MainForm_load then builds
' the shared state in order: the Manifestazione object, the video window and its layers, the video
' controller, the capture, the display manager, the race list and the programmable buttons. A race
' is shown either as a row in the ListaGare grid or as an open tab in TabGare. Double-clicking a
' row moves it into a new tab, closing the tab hands it back to ListaGare_Add, and load_ListaGare
' skips any race whose tab is open. Checkbox handlers first pass through _ControlCheckedController
' with a group name, then send content to DisplayHtmlDataMan, Video_Ctl or VideoWin.Layer3.
Imports System.IO
Imports Crono
Imports System.Data.OleDb
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs only after checkForDbConnection has succeeded. Later steps depend on earlier ones:
    ''' _Manifestazione must exist before the display manager and the race list use it, and VideoWin
    ''' must exist before the controller and key/fill capture are given its layers.
    ''' </summary>
    Private Sub Int_MainForm_load()
        Dim HTMLTemplatePath As String

        ' Ensures a trailing backslash so file names can be appended directly, for example
        ' "Templates" becomes "Templates\" and then "Templates\empty.htm".
        HTMLTemplatePath = IIf(My.Settings.HtmlTemplatePath.EndsWith("\"), My.Settings.HtmlTemplatePath, My.Settings.HtmlTemplatePath & "\")
        DbAccess = New AccessDbInterface()


        ' The form is shown while its Load event is still running, so the main window appears
        ' before the video window and capture are set up.
        Me.Show()

        IsCronAvailable = False


        LoadManifestazione()

        ' Layer1 is fixed at 100 while layers 0, 2 and 3 take their transparency from the
        ' settings.
        VideoWin = New VideoWindow(My.Settings.OutWin_Size, My.Settings.OutWin_Pos, My.Settings.TrasparencyKey)
        VideoWin.hide()
        VideoWin.setTrasparency(My.Settings.Layer0_TrasparencyValue, VideoWindow.LayersEnum.Layer0)
        VideoWin.setTrasparency(100, VideoWindow.LayersEnum.Layer1)
        VideoWin.setTrasparency(My.Settings.Layer2_TrasparencyValue, VideoWindow.LayersEnum.Layer2)
        VideoWin.setTrasparency(My.Settings.Layer3_TrasparencyValue, VideoWindow.LayersEnum.Layer3)

        ' The arguments are passed as Y, X, Height, Width, which is not the order of the settings'
        ' Point and Size.
        VideoWin.Show(My.Settings.OutWin_Pos.Y, My.Settings.OutWin_Pos.X, My.Settings.OutWin_Size.Height, My.Settings.OutWin_Size.Width)
        ' The confirm form matches the output size plus the height of its button panel, so its
        ' content area is the same size as the output window.
        f_Confirm.Height = My.Settings.OutWin_Size.Height + f_Confirm.p_Butt.Height
        f_Confirm.Width = My.Settings.OutWin_Size.Width
        f_Confirm.Hide()
        WB_Preview.Visible = False
        VideoWin.Layer3.hideCron()

        NumeroPremiati = My.Settings.DefaultNumeroPremiati
        Video_Ctl = New Controller(VideoWin)
        ' Every TV_* setting is stored as a string and parsed with Integer.Parse, so a non-numeric
        ' value throws here.
        If My.Settings.IsDeckLink Then
            kf = New KeyFillClass(VideoWin.Layer1, VideoWin.Layer2, VideoWin.Layer3, Integer.Parse(My.Settings.TV_Width), Integer.Parse(My.Settings.TV_Height), My.Settings.TrasparencyKey, Integer.Parse(My.Settings.TV_L2TrasparencyValue), Integer.Parse(My.Settings.TV_L3TrasparencyValue), Integer.Parse(My.Settings.TV_FrameOut_Trasparency), Integer.Parse(My.Settings.TV_AlphaValue), Integer.Parse(My.Settings.TV_FPS), Integer.Parse(My.Settings.TV_intFPS), Integer.Parse(My.Settings.TV_DecklinkVideoMode))

            ' When capture fails, IsDeckLink is set to False. MainForm_Load reads that flag after
            ' this method returns and disables the KeyFill menu.
            If Not kf.startcapture() Then
                MsgBox("Decklink error ...decklink not enabled ")
                My.Settings.IsDeckLink = False
            End If

        End If

        ' HtmlDisplayManager is passed as a callback. The same delegate is given to every race tab
        ' built in BuildTabPageGara.
        DisplayHtmlDataMan = New DisplayHtmlDataManager(_Manifestazione, AddressOf HtmlDisplayManager)

        load_ListaGare()
        loadTastiProgrammabili()
        load_OpzioniRecord()
        load_OfficialRecordsObj()


        ' TabGare calls OnTabClose before a tab is removed and OnTabChange when the selection
        ' changes.
        TabGare.PreRemoveTabPage = AddressOf OnTabClose
        TabGare.SelectedChanged = AddressOf OnTabChange


        ' CK_Show_Immediate treats index 0 (or no selection) as template index 2.
        cmb_TemplateName_Immediate.SelectedIndex = 0

        ' Copies the empty template into TmpOut.htm and points the browsers of layers 2 and 3 at
        ' it, so both start blank.
        Dim h As HTMLBuilder = New HTMLBuilder(HTMLTemplatePath & "empty.htm", HTMLTemplatePath & "TmpOut.htm")
        h.htmlout = h.templatehtml
        h.SaveTextToFile()
        VideoWin.Layer1.Hide()
        VideoWin.Layer2.WB2_Out.Navigate(HTMLTemplatePath & "TmpOut.htm")
        VideoWin.Layer3.WB2_OUT.Navigate(HTMLTemplatePath & "TmpOut.htm")


        ' With KeyPreview set, the form receives key events before the focused control does.
        KeyPreview = True


        ' Setting Checked to True raises LinkCron_CheckedChanged, which creates the
        ' Cronometraggio, but only if the designer value was unchecked.
        LinkCron.Checked = True

        ' Both chronometer display options start unchecked and disabled. OnTabClose returns them
        ' to this state when a type "1" race tab closes.
        ShowhideCron.Checked = False
        ShowhideCron.Enabled = False
        CK_MostraBIGCron.Enabled = False
        CK_MostraBIGCron.Checked = False


    End Sub

    ''' <summary>
    ''' Opens and immediately closes a connection built from the SigmaDB setting. It returns True
    ''' only when Open succeeds. Any exception is shown in a message box and the False assigned at
    ''' the start is returned.
    ''' </summary>
    Private Function checkForDbConnection() As Boolean
        checkForDbConnection = False
        Try
            Dim connString As String
            Dim sConn As OleDb.OleDbConnection


            connString = My.Settings.SigmaDB
            sConn = New OleDb.OleDbConnection(AccessDbInterface.BuildConnectionString(connString))
            sConn.Open()
            sConn.Close()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Nothing else is initialised unless strok succeeds and a database connection can be opened.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        B_capture_properties.Enabled = False


        ' End terminates the process at once, without closing the forms normally.
        If Not strok() Then
            End
        End If


        ' After the path dialog the connection is tested again; a path that still fails ends the
        ' program, for the restart the message asks for.
        If checkForDbConnection() Then
            Int_MainForm_load()


        Else
            MsgBox("Impostare percorso database sigma e riavviare il programma")
            Dim Frm As New opzioniDataBasePath
            Frm.ShowDialog(Me)
            If checkForDbConnection() Then Int_MainForm_load() Else End
        End If
        ' This check comes after Int_MainForm_load because that method may have cleared IsDeckLink
        ' when capture failed to start.
        If My.Settings.IsDeckLink = True Then
            KeyFillControlsToolStripMenuItem.Enabled = True
        Else
            KeyFillControlsToolStripMenuItem.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Replaces _Manifestazione with a new instance, then sets the title to pgmVer followed by the
    ''' first header line. It fills the ranking-rule combo and the day combo; the day combo covers
    ''' every date from the start to the end of the meet.
    ''' </summary>
    Private Sub LoadManifestazione()
        _Manifestazione = New Manifestazione()

        Me.Text = pgmVer & _Manifestazione.intestazione1 ' Testo della Form'
        loadSocRegole()
        LoadComboListaGare(_Manifestazione.dtDataInizio, _Manifestazione.dtDataFine)

    End Sub


    ''' <summary>
    ''' Sets up one programmable checkbox from entry idx of Prm_Tasti. For image, video and HTML
    ''' buttons it shows an icon and the file-name part of the text. Other buttons show the text
    ''' itself, shortened if long. The Tag holds idx, which CK_Free_CheckedChanged uses to find the
    ''' entry.
    ''' </summary>
    Private Sub LoadTastoProgrammable(ByRef ck As CheckBox, ByVal idx As Integer)
        Dim NomeFile As String
        Dim dx As Integer
        NomeFile = Prm_Tasti.tasti(idx).Tasto_Text
        ' dx points just past the last backslash, so "clips\intro.avi" gives dx 6 and the text
        ' "intro.avi". With no backslash, -1 + 1 = 0 keeps the whole text.
        dx = NomeFile.LastIndexOf("\")
        dx += 1
        ck.Tag = idx

        ' Reading tasti(idx) above happens outside the Try, so an index missing from the list
        ' throws to the caller. Errors inside, such as a missing icon file, are swallowed and
        ' leave the checkbox as it was, apart from its Tag.
        Try
            Select Case Prm_Tasti.tasti(idx).Tasto_Tipo
                Case Tipo_Tasto.Gif
                    ' The icons are read from an "icone" folder next to the template folder, with
                    ' the separators converted to the platform's own.
                    ck.Image = Image.FromFile((My.Settings.HtmlTemplatePath + "\..\icone\Video.gif").Replace("\"c, IO.Path.DirectorySeparatorChar))
                    ck.ImageAlign = ContentAlignment.MiddleRight
                    ' PadLeft(2) only changes names shorter than two characters, for example "7"
                    ' becomes " 7".
                    ck.Text = NomeFile.Substring(dx).PadLeft(2)
                Case Tipo_Tasto.AVI
                    ck.Image = Image.FromFile((My.Settings.HtmlTemplatePath + "\..\icone\note.gif").Replace("\"c, IO.Path.DirectorySeparatorChar))
                    ck.ImageAlign = ContentAlignment.MiddleRight
                    ck.Text = NomeFile.Substring(dx).PadLeft(2)
                Case Tipo_Tasto.HTML
                    ck.Image = Image.FromFile((My.Settings.HtmlTemplatePath + "\..\icone\html.gif").Replace("\"c, IO.Path.DirectorySeparatorChar))
                    ck.ImageAlign = ContentAlignment.MiddleRight
                    ck.Text = NomeFile.Substring(dx).PadLeft(2)
                Case Else
                    ck.Image = Nothing
                    If Prm_Tasti.tasti(idx).Tasto_Text.Length > 0 Then
                        ' Texts over 30 characters are cut to 27 and "..." is added, so a
                        ' 35-character text shows as 30 characters.
                        If NomeFile.Length > 30 Then
                            ck.Text = NomeFile.Substring(0, 27) & "..."
                        Else
                            ck.Text = NomeFile
                        End If
                    Else
                        ck.Text = "non Assegnato"
                    End If
            End Select
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Reads the programmable buttons from their file. If deserialization returns Nothing, a
    ''' default set is created and written back, so the file exists on the next run.
    ''' </summary>
    Friend Sub loadTastiProgrammabili()

        Prm_Tasti = g_Serializer.DeSerialize(PRM_TASTI_FILENAME, New Prm_OpzioniTastiTestoLibero())
        If Prm_Tasti Is Nothing Then
            Prm_Tasti = New Prm_OpzioniTastiTestoLibero()
            g_Serializer.Serialize(PRM_TASTI_FILENAME, Prm_Tasti)
        End If


        ' Checkboxes CK_Free00 to CK_Free39 map to entries 0 to 39 of tasti, so the list needs at
        ' least 40 entries.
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

    ''' <summary>
    ''' Fills the ranking combo with the SocRegole objects themselves, shown through their ToString,
    ''' and selects the first one if there are any. ck_Manifestazione_Podio_CheckedChanged reads the
    ''' selected object back.
    ''' </summary>
    Private Sub loadSocRegole()
        cmbTipoClassifica.Items.Clear()

        Dim ListaRegole As List(Of SocRegole) = _Manifestazione.GetSocRegole()

        For Each regola As SocRegole In ListaRegole
            cmbTipoClassifica.Items.Add(regola)
        Next

        If cmbTipoClassifica.Items.Count > 0 Then
            cmbTipoClassifica.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Index 0 is the "all races" entry. The afternoon option only applies to a single day, so it
    ''' is hidden for index 0. Every change reloads the list.
    ''' </summary>
    Private Sub ComboGiornoGara_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboGiornoGara.SelectedIndexChanged
        If ComboGiornoGara.SelectedIndex = 0 Then
            IsPomeridiane.Visible = False
        Else
            IsPomeridiane.Visible = True
        End If
        load_ListaGare()

    End Sub

    Private Sub IsPomeridiane_CheckedChanged(sender As Object, e As EventArgs) Handles IsPomeridiane.CheckedChanged
        load_ListaGare()

    End Sub


    ''' <summary>
    ''' A row's Tag holds its IndiceGara. Clicks on the header row (index -1) are ignored. A
    ''' double-click on any column after the first opens the race in a new tab and removes its row.
    ''' A double-click on the first column toggles the low-priority flag instead.
    ''' </summary>
    Private Sub ListaGare_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles ListaGare.CellDoubleClick

        Dim indice As IndiceGara
        Dim TabCorrente As TabPage
        If e.RowIndex >= 0 Then
            indice = ListaGare.Rows(e.RowIndex).Tag
            If e.ColumnIndex > 0 Then

                ' Layout is suspended so that adding and selecting the tab triggers one layout
                ' pass instead of several.
                TabGare.SuspendLayout()

                TabCorrente = BuildTabPageGara(indice)
                TabGare.TabPages.Add(TabCorrente)
                TabGare.SelectedTab = TabCorrente
                ListaGare.Rows.RemoveAt(e.RowIndex)

                TabGare.ResumeLayout()
            Else
                ' cliccata sulla prima colonna: si cambia stato a bassa priorità
                Dim g_stat As Gara_Status = _Manifestazione.getGaraStatus(indice.codice)
                ' The first cell holds either "*" or " ", as written by load_ListaGare. The new
                ' state is saved through SetGaraStatus and then the row is restyled and the grid
                ' re-sorted, so starred rows move to their sorted place.
                If ListaGare(e.ColumnIndex, e.RowIndex).Value = "*" Then
                    ListaGare(e.ColumnIndex, e.RowIndex).Value = " "
                    g_stat.IsLowPriority = False
                    _Manifestazione.SetGaraStatus(indice.codice, g_stat)
                Else
                    ListaGare(e.ColumnIndex, e.RowIndex).Value = "*"
                    g_stat.IsLowPriority = True
                    _Manifestazione.SetGaraStatus(indice.codice, g_stat)
                End If
                Listagare_SetGrayed(ListaGare.Rows(e.RowIndex))
                ListaGare.Sort(New Listagare_Sort(1))
            End If


        End If

    End Sub

    ''' <summary>
    ''' Builds the tab of a race: TGCorsa, TGAlto, TGLancio, TGStaffetta or, for a combined event
    ''' (tipogara "9"), TGFolder with its sub-race tabs.
    ''' </summary>
    Private Function BuildTabPageGara(g As IndiceGara) As TabPage
        Dim tp As New TabPage(g.descrizionebreve)
        Dim gara_base As TGBase = Nothing
        Select Case g.tipogara
            Case "1" 'Corsa Piana
                gara_base = New TGCorsa(_Manifestazione, g.codice, AddressOf HtmlDisplayManager, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked, False)
            Case "2" 'ALTO
                gara_base = New TGAlto(_Manifestazione, g.codice, AddressOf HtmlDisplayManager, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked, False)
            Case "3", "4", "5" 'LANCI
                gara_base = New TGLancio(_Manifestazione, g.codice, AddressOf HtmlDisplayManager, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked, False)
            Case "6" 'Corsa Staffetta
                gara_base = New TGStaffetta(_Manifestazione, g.codice, AddressOf HtmlDisplayManager, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked, False)
            Case "9" 'Combinata
                gara_base = New TGFolder(_Manifestazione, g.codice, AddressOf HtmlDisplayManager, g.descrizione, g.descrizionebreve, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked)
        End Select
        ' The race control is the only control in the tab. load_ListaGare, OnTabChange and
        ' OnTabClose all read it back as Controls(0).
        gara_base.Dock = DockStyle.Fill
        tp.Controls.Add(gara_base)
        Return tp
    End Function

    ''' <summary>
    ''' Assigns the same style object to every cell of the row.
    ''' </summary>
    Public Sub ListaGare_SetRowStyle(r As DataGridViewRow, s As DataGridViewCellStyle)
        For Each c As DataGridViewCell In r.Cells
            c.Style = s
        Next
    End Sub

    ''' <summary>
    ''' Builds a new style from the two colours and applies it through the other overload.
    ''' </summary>
    Public Sub ListaGare_SetRowStyle(r As DataGridViewRow, fc As System.Drawing.Color, bk As System.Drawing.Color)
        Dim s As New DataGridViewCellStyle()
        s.BackColor = bk
        s.ForeColor = fc

        ListaGare_SetRowStyle(r, s)
    End Sub

    ''' <summary>
    ''' Rows flagged "*" are drawn black on light grey; other rows get the grid's default style.
    ''' </summary>
    Sub Listagare_SetGrayed(r As DataGridViewRow)
        If r.Cells.Item(0).Value = "*" Then
            ListaGare_SetRowStyle(r, Color.Black, Color.LightGray)
        Else
            ListaGare_SetRowStyle(r, ListaGare.DefaultCellStyle)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the meet data and returns its races sorted with IndiceGara_Sort(3). Index 0 of the
    ''' day combo returns every race; any other index filters by that day.
    ''' </summary>
    Function IntGet_ListaGare() As List(Of IndiceGara)
        _Manifestazione.refresh()
        Dim Lista_gare As List(Of IndiceGara)
        Dim dt As Date
        If ComboGiornoGara.SelectedIndex = 0 Then
            Lista_gare = _Manifestazione.getListaGare()
        Else
            ' The combo text was written as "dd/MM/yyyy" by LoadComboListaGare, and here it is
            ' parsed back into a date.
            dt = utils.getdateFormDataOraString(CStr(ComboGiornoGara.SelectedItem))
            If IsPomeridiane.Checked Then
                ' With the afternoon box checked, the selected day becomes that day at 14:00:00
                ' before it is passed to getListaGare.
                dt = New DateTime(dt.Year, dt.Month, dt.Day, 14, 0, 0)
            End If
            Lista_gare = _Manifestazione.getListaGare(dt, False)
        End If
        Lista_gare.Sort(New IndiceGara_Sort(3))
        Return Lista_gare

    End Function


    ''' <summary>
    ''' Rebuilds the grid from the current race list. A race whose tab is already open gets no row;
    ''' only its tab label is updated. Every other race gets a row with the low-priority mark, the
    ''' next event time as HH:mm and the short description, and its IndiceGara is stored in the Tag.
    ''' </summary>
    Private Sub load_ListaGare()

        Dim lg = IntGet_ListaGare()

        ListaGare.Rows.Clear()


        Dim tg As TGBase
        For Each l As IndiceGara In lg
            Dim tabFound As Boolean = False
            For Each tb As TabPage In TabGare.TabPages()
                ' garaID identifies the race. The loop stops at the first tab that matches.
                If CType(tb.Controls(0), TGBase).garaID = l.codice Then
                    tabFound = True
                    ' Type "9" tabs are TGFolder controls and the others are TabGaraBase, so each
                    ' is cast to the type that holds lbl_Gara.
                    If l.tipogara = "9" Then
                        CType(tb.Controls(0), TGFolder).lbl_Gara.Text = l.descrizione
                    Else
                        CType(tb.Controls(0), TabGaraBase).lbl_Gara.Text = l.descrizione
                    End If
                    Exit For
                End If

            Next

            If Not tabFound Then

                ListaGare.Rows.Add(IIf(_Manifestazione.getGaraStatus(l.codice).IsLowPriority, "*", " "), l.DataNextEvento.ToString("HH:mm"), l.descrizionebreve)

                ListaGare.Rows(ListaGare.Rows.Count - 1).Tag = l

            End If
        Next
        ListaGare.Sort(New Listagare_Sort(1))

        ' Only the selected tab is refreshed; other open tabs refresh when OnTabChange selects
        ' them.
        If TabGare.TabPages.Count > 0 Then
            tg = CType(TabGare.SelectedTab.Controls(0), TGBase)
            tg.refreshdata()
        End If
        ' Rows are greyed after sorting, once every row has its "*" or " " mark.
        For Each row As DataGridViewRow In ListaGare.Rows
            Listagare_SetGrayed(row)
        Next

    End Sub


    ''' <summary>
    ''' Adds "Tutte le gare " and then one "dd/MM/yyyy" entry per day from start to end. The flag
    ''' IsLoadingComboGiornoGara is set while the items are filled.
    ''' </summary>
    Private Sub LoadComboListaGare(ByVal pDtDataInizio As Date, ByVal pdtDataFine As Date)
        IsLoadingComboGiornoGara = True
        ComboGiornoGara.Items.Clear()
        ComboGiornoGara.Items.Add("Tutte le gare ")
        ' The date is added before the end check, so at least one day is always listed. For
        ' example, a start on day 1 and an end on day 3 gives three day entries.
        Do While True
            ComboGiornoGara.Items.Add(pDtDataInizio.ToString("dd/MM/yyyy"))
            pDtDataInizio = pDtDataInizio.AddDays(1)

            If pDtDataInizio > pdtDataFine Then
                Exit Do
            End If
        Loop
        IsLoadingComboGiornoGara = False

        ' The flag is already cleared here. Moving from no selection to index 0 raises
        ' ComboGiornoGara_SelectedIndexChanged, which loads the race list.
        ComboGiornoGara.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Refreshes the newly selected race. If that race is a running race not attached to the
    ''' chronometer (CronActiveGaraId), the chronometer is stopped with Cron_Stop(False). Errors are
    ''' only written to the trace.
    ''' </summary>
    Private Sub OnTabChange(tp As TabPage)
        Try
            If Not tp Is Nothing Then
                Dim t As TGBase = tp.Controls(0)
                t.refreshdata()
                If _Manifestazione.getgara(t.garaID).isGaraCorsa Then
                    If t.garaID <> CronActiveGaraId Then
                        Cron_Stop(False)
                    End If

                End If
            End If

        Catch ex As Exception
            Trace.WriteLine(ex)
        End Try

    End Sub

    ''' <summary>
    ''' When a type "1" tab closes, the chronometer is stopped and both of its display options are
    ''' cleared and disabled. In every case the race's IndiceGara goes back to the grid through
    ''' ListaGare_Add, and True is always returned.
    ''' </summary>
    Private Function OnTabClose(tp As CtlTabEx, idx As Integer) As Boolean
        Dim t As TGBase
        t = tp.TabPages(idx).Controls(0)
        If t.Tipogara = "1" Then
            Cron_Stop()
            ShowhideCron.Enabled = False
            ShowhideCron.Checked = False
            CK_MostraBIGCron.Enabled = False
            CK_MostraBIGCron.Checked = False

        End If
        Dim ti As IndiceGara
        ti = t.GetIndiceGara()

        ListaGare_Add(True, ti)

        Return True
    End Function
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Gestione bottoni, in combinazione con il file primopiano.vb
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub CK_Show_Immediate_CheckedChanged(sender As Object, e As EventArgs) Handles CK_Show_Immediate.CheckedChanged
        ' Registers the checkbox in the "PrimoPiano" group. When checked, the text box is shown
        ' through Free_text.htm as an unsaved button (id -1) of type Testo, using the chosen
        ' template index. Unchecking does nothing here beyond that registration.
        Dim ck As CheckBox

        ck = sender
        _ControlCheckedController.SetControlChecked(ck, "PrimoPiano")
        If ck.Checked Then
            Dim idx As Integer
            idx = cmb_TemplateName_Immediate.SelectedIndex
            If idx <= 0 Then
                idx = 2
            End If
            DisplayHtmlDataMan.Text_Display(_Manifestazione, "Free_text.htm", New Prm_OpzioniTastiTestoLibero.Tasto(-1, Text_Immediate.Text, Tipo_Tasto.Testo, idx))
        End If
    End Sub

    Private Sub btn_refreshManifestazione_Click(sender As Object, e As EventArgs) Handles btn_refreshManifestazione.Click
        _Manifestazione.refreshManifestazione()
    End Sub

    Private Sub RicaricaListaGare_Click(sender As Object, e As EventArgs) Handles RicaricaListaGare.Click
        load_ListaGare()
    End Sub

    ''' <summary>
    ''' The two chronometer displays exclude each other. Checking one unchecks the other, whose own
    ''' handler then hides it.
    ''' </summary>
    Private Sub ShowhideCron_CheckedChanged(sender As Object, e As EventArgs) Handles ShowhideCron.CheckedChanged
        If ShowhideCron.Checked Then
            CK_MostraBIGCron.Checked = False
            VideoWin.Layer3.ShowCron()

        Else
            VideoWin.Layer3.hideCron()

        End If

    End Sub


    ''' <summary>
    ''' Shared handler for all 40 programmable checkboxes, grouped as "Centrale". When checked: an
    ''' image goes to Image_Display, a video starts in Video_Ctl, an HTML button points Layer3 at
    ''' its Tasto_Text, and anything else is shown as text through its Tasto_Filename template. When
    ''' unchecked: a video is stopped, and every other type hides the Layer3 browser.
    ''' </summary>
    Private Sub CK_Free_CheckedChanged(sender As Object, e As EventArgs) Handles CK_Free08.CheckedChanged, CK_Free07.CheckedChanged, CK_Free06.CheckedChanged, CK_Free05.CheckedChanged, CK_Free04.CheckedChanged, CK_Free03.CheckedChanged, CK_Free02.CheckedChanged, CK_Free01.CheckedChanged, CK_Free00.CheckedChanged, CK_Free09.CheckedChanged, CK_Free10.CheckedChanged, CK_Free19.CheckedChanged, CK_Free18.CheckedChanged, CK_Free17.CheckedChanged, CK_Free16.CheckedChanged, CK_Free15.CheckedChanged, CK_Free14.CheckedChanged, CK_Free13.CheckedChanged, CK_Free12.CheckedChanged, CK_Free11.CheckedChanged, CK_Free20.CheckedChanged, CK_Free29.CheckedChanged, CK_Free28.CheckedChanged, CK_Free27.CheckedChanged, CK_Free26.CheckedChanged, CK_Free25.CheckedChanged, CK_Free24.CheckedChanged, CK_Free23.CheckedChanged, CK_Free22.CheckedChanged, CK_Free21.CheckedChanged, CK_Free30.CheckedChanged, CK_Free39.CheckedChanged, CK_Free38.CheckedChanged, CK_Free37.CheckedChanged, CK_Free36.CheckedChanged, CK_Free35.CheckedChanged, CK_Free34.CheckedChanged, CK_Free33.CheckedChanged, CK_Free32.CheckedChanged, CK_Free31.CheckedChanged
        Dim ck As CheckBox
        ck = sender

        _ControlCheckedController.SetControlChecked(ck, "Centrale")
        Dim t As Prm_OpzioniTastiTestoLibero.Tasto

        t = Prm_Tasti.tasti(CInt(ck.Tag))
        If ck.Checked Then

            Select Case t.Tasto_Tipo
                Case Tipo_Tasto.Gif
                    DisplayHtmlDataMan.Image_Display(_Manifestazione, My.Settings.HtmlTemplatePath, t)
                Case Tipo_Tasto.AVI
                    Video_Ctl.Video_Start(t.Tasto_Text)
                Case Tipo_Tasto.HTML

                    VideoWin.Layer3.navigate(t.Tasto_Text)

                Case Else

                    DisplayHtmlDataMan.Text_Display(_Manifestazione, t.Tasto_Filename, t)
            End Select
        Else
            Select Case t.Tasto_Tipo
                Case Tipo_Tasto.AVI
                    Video_Ctl.Video_Stop()
                Case Else
                    VideoWin.Layer3.hideBrowser()
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Shows the club podium for the ranking rule selected in cmbTipoClassifica, and only if one is
    ''' selected. Unchecking clears LastSocSquadra, so ck_Inno will not play an anthem until it is
    ''' set again.
    ''' </summary>
    Private Sub ck_Manifestazione_Podio_CheckedChanged(sender As Object, e As EventArgs) Handles ck_Manifestazione_Podio.CheckedChanged
        _ControlCheckedController.SetControlChecked(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            Dim k As SocRegole
            k = cmbTipoClassifica.SelectedItem
            If Not k Is Nothing Then
                DisplayHtmlDataMan.Manifestazione_ClassificaSocPodio(k, "ClassificaSocPodio.htm")
            End If
        Else
            LastSocSquadra = ""
        End If
    End Sub

    Private Sub ck_Inno_CheckedChanged(sender As Object, e As EventArgs) Handles ck_Inno.CheckedChanged
        If ck_Inno.Checked Then
            ' The anthem plays only when LastSocSquadra holds a value.
            If LastSocSquadra <> "" Then
                Play_Inno(LastSocSquadra)
            End If
        Else
            Stop_inno()
        End If

    End Sub

    ''' <summary>
    ''' Clears the output whatever was showing: it hides the Layer3 browser and stops any video.
    ''' </summary>
    Private Sub CK_Free_Clear_Click(sender As Object, e As EventArgs) Handles Button1.Click
        VideoWin.Layer3.hideBrowser()
        Video_Ctl.Video_Stop()
    End Sub

    Private Sub btn_Text_Prec_Click(sender As Object, e As EventArgs) Handles btn_Text_Prec.Click
        DisplayHtmlDataMan.PagePrev_text()
    End Sub

    Private Sub btn_text_next_Click(sender As Object, e As EventArgs) Handles btn_text_next.Click
        DisplayHtmlDataMan.PageNext_text()
    End Sub

    Private Sub CK_MostraBIGCron_CheckedChanged(sender As Object, e As EventArgs) Handles CK_MostraBIGCron.CheckedChanged
        If CK_MostraBIGCron.Checked Then
            ShowhideCron.Checked = False
            VideoWin.Layer3.ShowBigCron()

        Else
            VideoWin.Layer3.hideBigCron()

        End If

    End Sub

    ''' <summary>
    ''' Resets the chronometer and then reinitialises the Layer3 labels so they show the reset
    ''' state. It uses the instance created when LinkCron was checked.
    ''' </summary>
    Private Sub Reset_Cron_Click(sender As Object, e As EventArgs) Handles Reset_Cron.Click
        cron.Cron_Reset()
        VideoWin.Layer3.initLbl()
    End Sub

    Private Sub Cron_Data_Received(ByVal CronDataBff As commonObj.Cron_InfoData)
    End Sub


    Private Sub LinkCron_CheckedChanged(sender As Object, e As EventArgs) Handles LinkCron.CheckedChanged
        If LinkCron.Checked Then
            ' Each link creates a new Cronometraggio, on its own timer (nothing here calls Tick), and
            ' unlinking disposes it and clears the
            ' reference.
            cron = New Cronometraggio(My.Settings.Cron_ProvideName, AddressOf Cron_Data_Received, My.Settings.Cron_ProviderSettings, False)
            ' Layer3 gets the same instance, so the chronometer display reads from the object
            ' created here.
            VideoWin.Layer3.Cron = cron
            IsCronAvailable = True
            GetMainCronTimer.Enabled = True
        Else
            ' Layer3 is marked unavailable and GetMainCronTimer is stopped before the instance is
            ' disposed and the field set to Nothing.
            VideoWin.Layer3.IsCronAvailable = False
            GetMainCronTimer.Enabled = False
            IsCronAvailable = False
            cron.Dispose()
            cron = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The confirm option needs the preview, so the preview window is switched on when
    ''' IsPreviewEnabled is False.
    ''' </summary>
    Private Sub Enable_Confirm_CheckedChanged(sender As Object, e As EventArgs) Handles Enable_Confirm.CheckedChanged
        If Not (IsPreviewEnabled) Then
            Enable_Preview_Window.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' The preview browser is visible exactly when the checkbox is checked.
    ''' </summary>
    Private Sub Enable_PreView_Window_CheckedChanged(sender As Object, e As EventArgs) Handles Enable_Preview_Window.CheckedChanged
        If Enable_Preview_Window.Checked Then
            WB_Preview.Visible = True
        Else
            WB_Preview.Visible = False
        End If

    End Sub
End Class

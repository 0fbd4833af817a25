' Runs the main race-display form. At load it checks for a file in the system directory and for a
' working database, then builds the event object, the output window, the confirmation form and the
' output controller, and reads the saved option files. The race-list grid stores each race's
' IndiceGara in its row Tag. Double-clicking a row either opens the race in a tab or toggles its
' low priority, which is kept in the event's race status. Starting and stopping the chronometer
' configures the controller and keeps the form's active-race fields and toggles in step. A 100 ms
' timer copies chronometer output to labels and now and then reloads the race list.
Imports TelneRex
Imports TelneRex.Layer
Imports Crono_Commonobj
Imports commonObj
Imports TelneRex.RALNEVO_OUTPUT_Controller
Imports System.IO.Ports


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "ListaGare"
    ''' <summary>
    ''' Adds one race row with three values: a low-priority mark ("*" or a space), the start time as
    ''' HH:mm, and the short description. With IsInsert the row goes to the top (index 0); otherwise
    ''' it is appended. The IndiceGara goes into the row Tag, where the double-click handler reads
    ''' it back. The row is then styled from the mark in cell 0.
    ''' </summary>
    Sub ListaGare_Add(IsInsert As Boolean, ig As IndiceGara)
        Dim lowpri As String = IIf(_Manifestazione.getGaraStatus(ig.codice).IsLowPriority, "*", " ")
        Dim dr As DataGridViewRow
        If IsInsert = True Then
            ListaGare.Rows.Insert(0, lowpri, ig.DataOraStart.ToString("HH:mm"), ig.descrizionebreve)
            dr = CType(ListaGare.Rows(0), DataGridViewRow)
        Else
            ListaGare.Rows.Add(lowpri, ig.DataOraStart.ToString("HH:mm"), ig.descrizionebreve)
            dr = CType(ListaGare.Rows(ListaGare.Rows.Count - 1), DataGridViewRow)

        End If
        dr.Tag = ig
        Listagare_SetGrayed(dr)

    End Sub
    ''' <summary>
    ''' Appends rather than inserts.
    ''' </summary>
    Sub ListaGare_Add(ig As IndiceGara)
        ListaGare_Add(False, ig)
    End Sub

#End Region

#Region "SoundMan"

#Region "methods"

    Sub Play_Inno(id As String)
        ' The anthem file is resolved relative to the template folder, so id "X" plays
        ' HtmlTemplatePath\..\inni\X.mp3.
        Dim nomeinno As String = My.Settings.HtmlTemplatePath & "\..\inni\" & id & ".mp3"
        sigma_Controller.PlaySound(nomeinno)
    End Sub
    Sub Stop_inno()
        sigma_Controller.stopSound()
    End Sub
#End Region

#End Region

#Region "Crono management"


    ''' <summary>
    ''' The chronometer is configured only when the controller has one. Otherwise nothing changes,
    ''' including the active-race fields.
    ''' </summary>
    Sub Cron_Start(Gara As Gara)
        Dim ipar As String = ""
        Dim tipoRecord As String = ""
        Dim Dizionario As New Dizionario(My.Settings.DefaultLanguage)
        ' Speed is shown if speed display is on and gap timing is off. It is also shown for any
        ' race under 800 m when IsShowVel799 is set. For example, a 500 m race with IsShowVel799
        ' on shows speed even with IsMostraVelocità off.
        If (My.Settings.IsMostraVelocità = True And My.Settings.IsCronDistacco = False) Or (Gara.GaraDistanza < 800 And My.Settings.IsShowVel799 = True) Then
            ipar = Dizionario.Velocita
        Else
            ipar = Dizionario.Tempo
        End If

        ' The lap label is only set when descriptions are enabled. The plural form is used in
        ' laps-to-go mode. Otherwise tipoRecord stays empty.
        If My.Settings.IsAbilitaDescrizioni = True Then
            tipoRecord = If(My.Settings.IsLapToGo = True, Dizionario.Giri, Dizionario.Giro)
        End If

        If Not (sigma_Controller.Cron Is Nothing) Then
            ' The layer is initialised with Prm_Record, so load_OpzioniRecord must have run before
            ' the first start.
            sigma_Controller.init_Cron_Layer(True, True, Prm_Record)
            sigma_Controller.setItemToDisplay(My.Settings.IsMostraVelocità, My.Settings.IsMostraMetri, My.Settings.IsMostraGiro, My.Settings.IsLapToGo, ipar, tipoRecord, My.Settings.IsCronDistacco, My.Settings.IsShowVel799)
            ' Lap length is passed as 200 when IsIndoor is set and 400 otherwise.
            sigma_Controller.Cron_Start(Gara.Codice, Gara.GaraDistanza, Gara.CorsePassArray, If(My.Settings.IsIndoor = True, 200, 400))
            ' The race code is stored in both CronActiveGaraId and CronActiveonGaraIdx. Cron_Stop
            ' resets them to "" and -1.
            CronActiveGaraId = Gara.Codice
            lblDistanza.Text = Gara.GaraDistanza
            CronActiveonGaraIdx = Gara.Codice
            ShowhideCron.Enabled = True
            ShowhideCron.Checked = True
            CK_MostraBIGCron.Enabled = True

        End If

    End Sub
    ''' <summary>
    ''' Stops the chronometer and returns every control that Cron_Start enabled to disabled and
    ''' unchecked. It also clears the race label and distance label. Nothing happens when the
    ''' controller has no chronometer.
    ''' </summary>
    Sub Cron_Stop(IsHiddenDisplayFinal As Boolean)
        If Not (sigma_Controller.Cron Is Nothing) Then
            CronActiveonGaraIdx = -1
            sigma_Controller.Cron.Cron_Stop()

            ShowhideCron.Enabled = False
            ShowhideCron.Checked = False
            CK_MostraBIGCron.Enabled = False
            CK_MostraBIGCron.Checked = False
            lb_CronGara.Text = ""
            CronActiveGaraId = ""
            lblDistanza.Text = ""

        End If

    End Sub
    Sub Cron_Stop()
        Cron_Stop(False)
    End Sub

    Private Sub MainForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If CK_Enable_Capture.Checked = True Then
            VideoWin.StopCapture()
        End If

        If Not (sigma_Controller Is Nothing) Then
            sigma_Controller.FrameGenerator_dispose()
        End If
        sigma_Controller.Cron_Dispose()
    End Sub

    Private Sub MainForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Chr(27) is Escape. Because Int_MainForm_load sets KeyPreview, the form sees it even when
        ' a child control has focus.
        If e.KeyChar = Chr(27) Then
            intClearVideo()
        End If
    End Sub

#End Region

#Region "load Section"

    Private Sub DisplayManager_DelegatedSub(p_Target_Layer_ID As String, p_Template_Id As String, p_Data As Dictionary(Of String, commonObj.SubstDataElement), isBypassConfirm As Boolean, isForceVisible As Boolean)
        Dim dataelement As commonObj.SubstDataElement = Nothing
        Dim NumeroLinee As Integer = 1
        Dim isOkToExec As Boolean = False

        If p_Data.TryGetValue("@@GRD_MAXROWS.", dataelement) Then
            If Not Integer.TryParse(dataelement.Text, NumeroLinee) Then
                NumeroLinee = 0
            End If
        End If


        If NumeroLinee > 0 Then
            If Not isBypassConfirm Then
                If Enable_Confirm.Checked = True And isBypassConfirm = False Then
                    If f_Confirm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        isOkToExec = True

                    End If
                Else
                    isOkToExec = True
                End If
            Else
                isOkToExec = True
            End If

            If isOkToExec Then
                sigma_Controller.DisplayData(p_Target_Layer_ID, p_Template_Id, p_Data, isForceVisible)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Returns True only if a file whose name is the form's Tag text exists in the Windows system
    ''' directory. Otherwise it shows a fixed error box and returns False, and MainForm_Load then
    ''' ends the program.
    ''' </summary>
    Private Function strok() As Boolean
        Dim ret As Boolean = False
        Dim p As New System.IO.FileInfo(Environment.SystemDirectory & "\" & Me.Tag.ToString)
        If p.Exists Then
            ret = True
        Else
            MsgBox("internal Error: &H00001001 Reason: 115 Additional Info: 0f124080")
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Fires every 100 ms (set in Int_MainForm_load) and copies the controller's raw message and
    ''' timer text to labels. The static counter cycles 0..50, so the smart-list branch runs once
    ''' every 51 ticks, about 5.1 s. It reloads the race list only if the last load is more than 5
    ''' minutes old.
    ''' </summary>
    Private Sub GetMainCronTimer_Tick(sender As Object, e As EventArgs) Handles GetMainCronTimer.Tick
        Static idx As Integer = 0
        Cron_RawData.Text = sigma_Controller.Cron_Msg_Out
        Cron_Timer.Text = sigma_Controller.Cron_Timer_Out
        idx = idx + 1
        If idx > 50 Then
            idx = 0
        End If
        If IsSmartList.Checked = True And idx = 0 Then
            _Manifestazione.comparedate = Now
            If DateDiff(DateInterval.Minute, _Manifestazione.lastGetListaGareDone, Now) > 5 Then
                load_ListaGare()
            End If
        End If
    End Sub

#End Region

#Region "load Section"

    ''' <summary>
    ''' Order matters here. LoadManifestazione must come before load_ListaGare, load_OpzioniRecord
    ''' and DisplayDataManager, which all use _Manifestazione. The controller is built before the
    ''' timer is enabled, because the tick reads sigma_Controller.
    ''' </summary>
    Private Sub Int_MainForm_load()

        ' Makes sure the path ends in a backslash: "C:\tpl" becomes "C:\tpl\".
        Dim HtmlTemplatePath As String = IIf(My.Settings.HtmlTemplatePath.EndsWith("\") = True, My.Settings.HtmlTemplatePath, My.Settings.HtmlTemplatePath & "\")
        DbAccess = New AccessDbInterface
        MyBase.Show()

        IsCronAvailable = False

        LoadManifestazione()
        VideoWin = New VideoWindow(My.Settings.OutWin_Size, My.Settings.OutWin_Pos, My.Settings.TrasparencyKey)
        VideoWin.hide()
        VideoWin.setTrasparency(My.Settings.Layer0_TrasparencyValue, VideoWindow.LayersEnum.Layer0)
        VideoWin.setTrasparency(100, VideoWindow.LayersEnum.Layer1)
        VideoWin.Show(My.Settings.OutWin_Pos.Y, My.Settings.OutWin_Pos.X, My.Settings.OutWin_Size.Height, My.Settings.OutWin_Size.Width)
        VideoWin.Layer0.Visible = True
        VideoWin.Layer1.Visible = False
        ' The confirmation form matches the output window, plus the height of its button panel.
        f_Confirm.Height = My.Settings.OutWin_Size.Height + f_Confirm.p_Butt.Height
        f_Confirm.Width = My.Settings.OutWin_Size.Width
        f_Confirm.Hide()

        NumeroPremiati = My.Settings.DefaultNumeroPremiati
        load_ListaGare()

        loadTastiProgrammabili()
        load_Opzioni_Cronometro()
        load_Opzioni_CorsaSuStrada()
        load_OpzioniRecord()
        load_OfficialRecordsObj()
        TabGare.PreRemoveTabPage = AddressOf OnTabClose
        TabGare.SelectedChanged = AddressOf OnTabChange
        DisplayDataMan = New DisplayDataManager(_Manifestazione, AddressOf DisplayManager_DelegatedSub)
        cmb_TemplateName_Immediate.SelectedIndex = 0


        ' Emulated TV output turns DeckLink off before the controller is built, so the controller
        ' starts in non-DeckLink mode.
        If My.Settings.TV_IsEmulated = True Then
            My.Settings.IsDeckLink = False
        End If
        sigma_Controller = New RALNEVO_OUTPUT_Controller(New Size(My.Settings.TV_Width, My.Settings.TV_Height), 25, HtmlTemplatePath, 0,
                                                            My.Settings.IsDeckLink, My.Settings.TV_IsInternalKeying, My.Settings.TV_Preview_Enabled,
                                                            New System.Drawing.Point(My.Settings.TV_Preview_X, My.Settings.TV_Preview_Y), 0, My.Settings.TV_AlphaValue,
                                                            My.Settings.DefaultLanguage, New Size(My.Settings.OutWin_Size.Width, My.Settings.OutWin_Size.Height), My.Settings.IsAviDecklinkEnabled)
        sigma_Controller.HideCron()
        sigma_Controller.hide_LayersALL()
        Me.KeyPreview = True
        LinkCron.Checked = True
        ShowhideCron.Checked = False
        ShowhideCron.Enabled = False
        CK_MostraBIGCron.Enabled = False
        CK_MostraBIGCron.Checked = False
        ck_ShowGiro.Checked = True

        ' If the DeckLink frame generator fails to start, DeckLink is switched off. The branch
        ' below then starts the frame generator on the video window's Layer1 instead.
        If My.Settings.IsDeckLink = True AndAlso sigma_Controller.FrameGenerator_Start = False AndAlso (My.Settings.IsDeckLink = True Or My.Settings.TV_IsEmulated = True) Then

            MsgBox("Decklink error ...decklink not enabled... started emulator instead  ")
            My.Settings.IsDeckLink = False
        End If

        GetMainCronTimer.Interval = 100
        GetMainCronTimer.Enabled = True

        If My.Settings.IsDeckLink = False Then
            VideoWin.Layer1.Visible = True
            VideoWin.Layer1.start_Frame_Generator()
        End If
    End Sub

    ''' <summary>
    ''' Tests the database by opening and closing an OleDb connection built from the SigmaDB
    ''' setting. It returns False and shows the exception text on any failure.
    ''' </summary>
    Private Function checkForDbConnection() As Boolean
        Dim pdbName As String
        Dim ret As Boolean = False

        Try
            pdbName = My.Settings.SigmaDB
            Dim cn As New System.Data.OleDb.OleDbConnection(AccessDb.BuildConnectionString(pdbName))
            cn.Open()
            cn.Close()
            ret = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return ret
    End Function

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        B_capture_properties.Enabled = False

        ' End terminates the application at once when the file check fails.
        If Not strok() Then End


        If checkForDbConnection() = True Then
            Int_MainForm_load()
        Else

            ' When the database cannot be reached, the user is prompted for its path and the
            ' connection is tried once more. The program ends if it still fails.
            MsgBox("Impostare percorso database sigma e riavviare il programma")
            Dim fpath As New opzioniDataBasePath
            fpath.ShowDialog(Me)
            If checkForDbConnection() Then Int_MainForm_load() Else End
        End If
        ' This runs after Int_MainForm_load, which may have turned DeckLink off after a failed
        ' start. The menu therefore reflects the final state.
        If My.Settings.IsDeckLink = True Then
            KeyFillControlsToolStripMenuItem.Enabled = True
        Else
            KeyFillControlsToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub LoadManifestazione()
        _Manifestazione = New Manifestazione
        ' The window title is the program version followed by the event heading.
        Me.Text = pgmVer & _Manifestazione.intestazione1

        loadSocRegole()
        LoadComboListaGare(_Manifestazione.dtDataInizio, _Manifestazione.dtDataFine)
    End Sub
    ''' <summary>
    ''' Fills one programmable checkbox from Prm_Tasti entry idx. The index goes into Tag and an
    ''' icon is chosen by the entry type. A file name over 37 characters becomes its first 16
    ''' characters, "...", and its last 16, so 40 characters become 35. Free text over 37 characters
    ''' becomes its first 34 characters plus "...". An empty text entry shows "non Assegnato" with
    ''' no icon. Any error, such as a missing icon file, is shown in a message box and the remaining
    ''' properties are left unset.
    ''' </summary>
    Private Sub LoadTastoProgrammable(ByRef ck As CheckBox, idx As Integer)
        Dim DescInfo As String = Prm_Tasti.tasti(idx).Tasto_Text
        Dim DescFile As String = Prm_Tasti.tasti(idx).Tasto_Filename
        If DescFile.Length > 37 Then
            DescFile = DescFile.Substring(0, 16) & "..." & DescFile.Substring(DescFile.Length - 16, 16)
        End If
        Dim posidx As Integer = DescInfo.LastIndexOf("\")
        If posidx > 0 Then posidx += 1
        ck.Tag = idx
        Try
            ck.ImageAlign = ContentAlignment.MiddleRight

            Select Case Prm_Tasti.tasti(idx).Tasto_Tipo
                Case Tasto.TipiTasto.ImagePath
                    ck.Image = Drawing.Image.FromStream(IO.File.OpenRead(My.Settings.HtmlTemplatePath & "\..\icone\pictures.gif"))
                    ck.Text = DescFile
                Case Tasto.TipiTasto.VideoPath
                    ck.Image = Drawing.Image.FromStream(IO.File.OpenRead(My.Settings.HtmlTemplatePath & "\..\icone\video.gif"))
                    ck.Text = DescFile
                Case Tasto.TipiTasto.HtmlPage
                    ck.Image = Drawing.Image.FromStream(IO.File.OpenRead(My.Settings.HtmlTemplatePath & "\..\icone\html.gif"))
                    ck.Text = DescFile
                Case Tasto.TipiTasto.anteprima_Video
                    ck.Image = Drawing.Image.FromStream(IO.File.OpenRead(My.Settings.HtmlTemplatePath & "\..\icone\Note.gif"))
                    ck.Text = DescFile
                Case Else
                    If Prm_Tasti.tasti(idx).Tasto_Text.Length > 0 Then
                        ck.Image = Drawing.Image.FromStream(IO.File.OpenRead(My.Settings.HtmlTemplatePath & "\..\icone\testo.gif"))

                        If DescInfo.Length > 37 Then
                            ck.Text = DescInfo.Substring(0, 34) & "..."
                        Else
                            ck.Text = DescInfo
                        End If
                    Else
                        ck.Image = Nothing

                        ck.Text = "non Assegnato"
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Friend Sub loadTastiProgrammabili()

        ' A missing or unreadable settings file yields Nothing. In that case a default object is
        ' created and written back, so the file exists on the next start.
        Prm_Tasti = CType(g_Serializer.DeSerialize(PRM_TASTI_FILENAME, New Prm_OpzioniTastiTestoLibero), Prm_OpzioniTastiTestoLibero)
        If Prm_Tasti Is Nothing Then
            Prm_Tasti = New Prm_OpzioniTastiTestoLibero
            g_Serializer.Serialize(PRM_TASTI_FILENAME, Prm_Tasti)
        End If

        ' Exactly 40 checkboxes are bound, to indexes 0 to 39 in order. Prm_Tasti must therefore
        ' hold at least 40 entries.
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

    Private Sub loadSocRegole()
        cmbTipoClassifica.Items.Clear()
        Dim sluo = _Manifestazione.GetSocRegole
        For Each o In sluo
            cmbTipoClassifica.Items.Add(o)
        Next
        ' The first rule is selected only when the list is not empty, since SelectedIndex 0 on an
        ' empty combo would throw.
        If cmbTipoClassifica.Items.Count > 0 Then
            cmbTipoClassifica.SelectedIndex = 0
        End If

    End Sub

    Private Sub ComboGiornoGara_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboGiornoGara.SelectedIndexChanged
        ' Index 0 lists every race, so the afternoon filter only applies, and is only visible,
        ' when a specific day is chosen.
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

    Private Sub ListaGare_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles ListaGare.CellDoubleClick

        ' Header-row clicks (RowIndex -1) are ignored.
        If (e.RowIndex >= 0) Then
            Dim Objectindexgara As IndiceGara = CType(ListaGare.Rows(e.RowIndex).Tag, IndiceGara)
            ' A double-click in any column past the first opens the race as a tab. If the built
            ' page has no controls, the race stays in the list and no tab is added. Otherwise the
            ' row is removed, so a race is either listed or open in a tab.
            If e.ColumnIndex > 0 Then
                Dim TabGara As TabPage
                TabGare.SuspendLayout()
                TabGara = BuildTabPageGara(Objectindexgara)
                If TabGara.Controls.Count = 0 Then
                    TabGare.ResumeLayout()
                    Exit Sub
                End If
                TabGare.TabPages.Add(TabGara)
                TabGare.SelectedTab = TabGara
                ListaGare.Rows.RemoveAt(e.RowIndex)
                TabGare.ResumeLayout()
            Else
                ' A double-click on the first column toggles the low-priority mark. It saves the
                ' change to the race status, restyles the row and re-sorts the grid with
                ' Listagare_Sort(1).
                Dim gs As Gara_Status = _Manifestazione.getGaraStatus(Objectindexgara.codice)
                If (ListaGare.Item(e.ColumnIndex, e.RowIndex).Value = "*") Then
                    ListaGare.Item(e.ColumnIndex, e.RowIndex).Value = " "
                    gs.IsLowPriority = False
                    _Manifestazione.SetGaraStatus(Objectindexgara.codice, gs)
                Else
                    ListaGare.Item(e.ColumnIndex, e.RowIndex).Value = "*"
                    gs.IsLowPriority = True
                    _Manifestazione.SetGaraStatus(Objectindexgara.codice, gs)


                End If


                Listagare_SetGrayed(ListaGare.Rows(e.RowIndex))
                ListaGare.Sort(New Listagare_Sort(1))
            End If

        End If



    End Sub

    Public Sub ListaGare_SetRowStyle(r As DataGridViewRow, s As DataGridViewCellStyle)
        For Each c As DataGridViewCell In r.Cells
            c.Style = s
        Next
    End Sub

    Public Sub ListaGare_SetRowStyle(r As DataGridViewRow, fc As Color, bk As Color)
        Dim s1 As New DataGridViewCellStyle
        s1.BackColor = bk
        s1.ForeColor = fc

        ListaGare_SetRowStyle(r, s1)
    End Sub

    ''' <summary>
    ''' Low-priority rows, marked "*" in cell 0, are drawn black on light gray. All others get the
    ''' grid's default style.
    ''' </summary>
    Public Sub Listagare_SetGrayed(r As DataGridViewRow)
        If r.Cells(0).Value = "*" Then
            ListaGare_SetRowStyle(r, Color.Black, Color.LightGray)
        Else
            ListaGare_SetRowStyle(r, ListaGare.DefaultCellStyle)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the event, then returns either every race (index 0) or the races for the day
    ''' parsed from the selected combo text. With the afternoon box checked, the date is set to
    ''' 14:00 of that day. The result is sorted with IndiceGara_Sort(3).
    ''' </summary>
    Public Function IntGet_ListaGare() As List(Of IndiceGara)
        Dim workdate As Date

        _Manifestazione.refresh()


        If ComboGiornoGara.SelectedIndex = 0 Then
            IntGet_ListaGare = _Manifestazione.getListaGare
        Else
            workdate = utils.getdateFormDataOraString(ComboGiornoGara.SelectedItem)
            If IsPomeridiane.Checked Then workdate = New Date(workdate.Year, workdate.Month, workdate.Day, 14, 0, 0)
            IntGet_ListaGare = _Manifestazione.getListaGare(workdate, False)
        End If
        IntGet_ListaGare.Sort(New IndiceGara_Sort(3))

    End Function

#End Region

#Region "SHARED WITH MAIN FORM  2"
    ''' <summary>
    ''' A failed read is only traced. Whatever the outcome, Prm_CorsaSuStrada ends up non-null, with
    ''' defaults if nothing was loaded.
    ''' </summary>
    Public Sub load_Opzioni_CorsaSuStrada()
        Try
            Prm_CorsaSuStrada = CType(g_Serializer.DeSerialize(PRM_CORSASUSTRADA_FILENAME, New PRM_Corsa_su_Strada), PRM_Corsa_su_Strada)
        Catch ex As Exception
            Trace.WriteLine(ex.Message)
        End Try

        If Prm_CorsaSuStrada Is Nothing Then Prm_CorsaSuStrada = New PRM_Corsa_su_Strada

    End Sub
    ''' <summary>
    ''' Loads the record options, falling back to defaults. If the event has records disabled,
    ''' IsRecordEnabled is forced off and saved. The three display slots are then filled from the
    ''' event's record list.
    ''' </summary>
    Public Sub load_OpzioniRecord()
        Prm_Record = CType(g_Serializer.DeSerialize(PRM_RECORD_FILENAME, New Prm_OpzioniRecord), Prm_OpzioniRecord)
        If Prm_Record Is Nothing Then Prm_Record = New Prm_OpzioniRecord
        _Manifestazione.GetGeneraleRK()
        If Not _Manifestazione.RK_IsRecordEnabled Then
            Prm_Record.IsRecordEnabled = False
            g_Serializer.Serialize(PRM_RECORD_FILENAME, Prm_Record)
        End If

        Dim MaxRecordlength As Integer
        If My.Settings.IsDBSigmaNoRecords = True Then
            MaxRecordlength = 0
        Else
            MaxRecordlength = _Manifestazione.RK_RecordsLen
        End If

        Try
            ' A record length of 1, 2 or 3 fills that many slots from _Manifestazione.RK_Records, and
            ' the rest become empty strings. A length of 0 (also forced by IsDBSigmaNoRecords) or
            ' any other value clears all three.
            Select Case MaxRecordlength - 1
                Case 2
                    Prm_Record.Record_ToDisplay1 = _Manifestazione.RK_Records(0)
                    Prm_Record.Record_ToDisplay2 = _Manifestazione.RK_Records(1)
                    Prm_Record.Record_ToDisplay3 = _Manifestazione.RK_Records(2)
                Case 1
                    Prm_Record.Record_ToDisplay1 = _Manifestazione.RK_Records(0)
                    Prm_Record.Record_ToDisplay2 = _Manifestazione.RK_Records(1)
                    Prm_Record.Record_ToDisplay3 = ""
                Case 0
                    Prm_Record.Record_ToDisplay1 = _Manifestazione.RK_Records(0)
                    Prm_Record.Record_ToDisplay2 = ""
                    Prm_Record.Record_ToDisplay3 = ""
                Case Else
                    Prm_Record.Record_ToDisplay1 = ""
                    Prm_Record.Record_ToDisplay2 = ""
                    Prm_Record.Record_ToDisplay3 = ""
            End Select
            ' The chosen slots are written into the event's record-type fields and saved to the
            ' options file, so both hold the same three values.
            _Manifestazione._RK_TipoRecord1 = Prm_Record.Record_ToDisplay1
            _Manifestazione._RK_TipoRecord2 = Prm_Record.Record_ToDisplay2
            _Manifestazione._RK_TipoRecord3 = Prm_Record.Record_ToDisplay3
            g_Serializer.Serialize(PRM_RECORD_FILENAME, Prm_Record)

        Catch ex As Exception
            Trace.WriteLine(ex.Message)
        End Try
    End Sub


#End Region

End Class

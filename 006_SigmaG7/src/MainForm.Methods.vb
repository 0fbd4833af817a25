' Runs the main form's start-up, reload and teardown, plus the race-clock, display and option-file
' helpers they use. MainForm_Load and MainForm_Reload first check the stored meet through
' checkForDbConnection, then call Int_MainForm_load. That method loads the option files, opens the
' meet, builds the VideoWindow and the output controller, and starts the 100 ms clock timer.
' Shared state lives in the Prm_* globals, _Manifestazione and sigma_Controller, which DisposeAll
' clears before a reload rebuilds them.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.IO
Imports TelneRex
Imports commonObj
Imports commonObj.Interfaces
Imports commonObj.Corsa
Imports commonObj.prm_TC

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private _firstLoad As Boolean
    Public VideoWin As VideoWindow
    ''' <summary>
    ''' Start at 720x576 but are overwritten from Prm_TV's width and height by Int_MainForm_load and
    ''' by DisposeAll.
    ''' </summary>
    Public Pal_w As Integer = 720
    Public pal_h As Integer = 576
    ''' <summary>
    ''' Sized in Int_MainForm_load to the output window plus its button panel, and replaced by a
    ''' fresh instance in DisposeAll.
    ''' </summary>
    Public f_Confirm As New Frm_Confirm
    Public DisplayDataMan As DisplayDataManager

    Private _TemplateList As List(Of commonObj.Template)
    Friend _ControlCheckedController As New ControlCheckedController

    Public CronActiveonGaraIdx As String
    Public NumeroPremiati As String
    Public LastSocSquadra As String = ""
    Public OfficialRecordsObj As OfficialRecordsInterface
    ''' <summary>
    ''' Holds the code of the race whose clock is running. Cron_Start sets it to Gara.Codice and
    ''' Cron_Stop clears it to an empty string.
    ''' </summary>
    Public CronActiveGaraId As String = ""
    Public recordActiveGaraId As String = ""


    Public sigma_Controller As TelneRex.RALNEVO_OUTPUT_Controller
    Public _Manifestazione As Manifestazione
    Public IsLoadingComboGiornoGara As Boolean = False
    Public IsCronAvailable As Boolean = False

    Public Sub disposeVid()
        ' Exceptions raised while stopping capture or disposing the controller parts are
        ' swallowed, so the form close and DisposeAll carry on regardless.
        Try
            If CK_Enable_Capture.Checked Then
                VideoWin.StopCapture()
            End If
            If Not sigma_Controller Is Nothing Then
                sigma_Controller.FrameGenerator_dispose()
            End If

            If Not sigma_Controller.Cron Is Nothing Then
                sigma_Controller.Cron.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DisposeAll()

        ' The timer is stopped first because its Tick reads sigma_Controller and _Manifestazione,
        ' which are set to Nothing further down.
        GetMainCronTimer.Stop()
        disposeVid()
        TabControl1.TabPages.Clear()
        TabGare.TabPages.Clear()

        ' These globals are cleared so the reload reads them again. Prm_Database is why
        ' MainForm_Reload calls LoadDatabaseInfos a second time after DisposeAll.
        Prm_Database = Nothing
        Prm_Tasti = Nothing
        Prm_Record = Nothing

        Prm_CorsaSuStrada = Nothing
        Prm_Cronometro = Nothing

        ' Prm_TV is not cleared here, so the frame size falls back to the last loaded TV options.
        Pal_w = Prm_TV.TV_Width
        pal_h = Prm_TV.TV_Height


        ' VideoWin must already exist, as it does after Int_MainForm_load, because Dispose is
        ' called without a Nothing check.
        VideoWin.Dispose()
        VideoWin = Nothing
        DisplayDataMan = Nothing
        CronActiveonGaraIdx = ""
        f_Confirm = New Frm_Confirm
        NumeroPremiati = ""
        LastSocSquadra = ""
        OfficialRecordsObj = Nothing
        CronActiveGaraId = ""
        recordActiveGaraId = ""
        sigma_Controller = Nothing
        _Manifestazione = Nothing


        IsLoadingComboGiornoGara = False
        IsCronAvailable = False


    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub load_OfficialRecordsObj()
        ' RK_IsRecordEnabled is read after load_OpzioniRecord has called GetGeneraleRK, so
        ' Int_MainForm_load calls this method after that one.
        If _Manifestazione.RK_IsRecordEnabled Then
            OfficialRecordsObj = New OfficialRecordsInterface(Prm_Database.SigmaRecordDatabaseConnString, Prm_Database.SigmaRecordDatabaseType, _Manifestazione)
            ' When the records interface reports records as disabled, only the in-memory database
            ' kind is switched to NO_Database. The settings file is not rewritten here.
            If OfficialRecordsObj.isRecordEnabled = False Then
                Prm_Database.SigmaRecordDatabaseType = DatabaseType.NO_Database
            End If
        End If
    End Sub
    Public Sub load_Opzioni_Cronometro()
        ' A read failure is only traced. Unlike the Load_PRM_* helpers, the default object created
        ' below is not saved back to the file.
        Try
            Prm_Cronometro = g_Serializer.DeSerialize(PRM_CRONOMETRO_FILENAME, New commonObj.Prm_OpzioniCronometro)
        Catch ex As Exception
            Trace.WriteLine(ex.Message)
        End Try

        If Prm_Cronometro Is Nothing Then Prm_Cronometro = New commonObj.Prm_OpzioniCronometro
    End Sub
    Public Sub load_Opzioni_CorsaSuStrada()
        Try
            Prm_CorsaSuStrada = g_Serializer.DeSerialize(PRM_CORSASUSTRADA_FILENAME, New commonObj.PRM_Corsa_su_Strada)
        Catch ex As Exception
            Trace.WriteLine(ex.Message)
        End Try
        ' Same fallback as the clock options: an unreadable or missing file yields defaults in
        ' memory only.
        If Prm_CorsaSuStrada Is Nothing Then Prm_CorsaSuStrada = New commonObj.PRM_Corsa_su_Strada
    End Sub

    Public Sub load_OpzioniRecord()
        Try
            ' If the deserialise, GetGeneraleRK or the flag update throws (for instance a Nothing
            ' result at the next lines), the outer Catch resets the record options to a disabled
            ' default.
            Prm_Record = g_Serializer.DeSerialize(PRM_RECORD_FILENAME, New commonObj.Prm_OpzioniRecord)
            _Manifestazione.GetGeneraleRK(Prm_Database.IsDBRecordEnabled)
            If Not _Manifestazione.RK_IsRecordEnabled Then Prm_Record.IsRecordEnabled = False
            ' The options are saved here with the enabled flag forced off when the meet has no
            ' records, and saved again after the three display slots are filled.
            g_Serializer.Serialize(PRM_RECORD_FILENAME, Prm_Record)
            ' A disabled meet counts as zero records, so the Select below blanks all three slots.
            Dim len As Integer = If(_Manifestazione.RK_IsRecordEnabled = False, 0, _Manifestazione.RK_RecordsLen)
            Try
                ' Cases are keyed on len - 1. Three records fill slots 1 to 3, two records leave
                ' slot 3 blank, and one record leaves slots 2 and 3 blank. Zero records, or four
                ' or more, reach Case Else and blank all three. Example: RK_RecordsLen = 2 gives
                ' len - 1 = 1, so slots 1 and 2 are filled.
                Select Case len - 1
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
                ' The chosen display slots are copied into the meet so it uses the same record
                ' types the options file now holds.
                _Manifestazione._RK_TipoRecord1 = Prm_Record.Record_ToDisplay1
                _Manifestazione._RK_TipoRecord2 = Prm_Record.Record_ToDisplay2
                _Manifestazione._RK_TipoRecord3 = Prm_Record.Record_ToDisplay3
                g_Serializer.Serialize(PRM_RECORD_FILENAME, Prm_Record)
            Catch ex As Exception
                Trace.WriteLine(ex.Message)
            End Try
        Catch ex As Exception
            ' The fallback writes a fresh disabled options object to disk and mirrors its default
            ' display slots into the meet.
            Prm_Record = New commonObj.Prm_OpzioniRecord
            Prm_Record.IsRecordEnabled = False
            g_Serializer.Serialize(PRM_RECORD_FILENAME, Prm_Record)
            _Manifestazione._RK_TipoRecord1 = Prm_Record.Record_ToDisplay1
            _Manifestazione._RK_TipoRecord2 = Prm_Record.Record_ToDisplay2
            _Manifestazione._RK_TipoRecord3 = Prm_Record.Record_ToDisplay3
        End Try
    End Sub
    Public Sub ListaGare_Add(ByVal IsInsert As Boolean, ByVal ig As IndiceGara)
        ' Low-priority races get a "*" in the first column and others a blank.
        Dim IsLowPriority As String = IIf(_Manifestazione.getGaraStatus(ig.codice).IsLowPriority, "*", " ")
        Dim dgr As DataGridViewRow
        If IsInsert Then
            ' With IsInsert the race goes at the top of the grid, otherwise it is appended. Either
            ' way dgr ends up pointing at the new row.
            ListaGare.Rows.Insert(0, IsLowPriority, ig.codice, ig.DataOraStart.ToString("HH:mm"), ig.descrizionebreve)
            dgr = ListaGare.Rows.Item(0)
        Else
            ListaGare.Rows.Add(IsLowPriority, ig.codice, ig.DataOraStart.ToString("HH:mm"), ig.descrizionebreve)
            dgr = ListaGare.Rows.Item(ListaGare.Rows.Count - 1)
        End If
        ' The IndiceGara is kept on the row's Tag so later grid handlers can get the race back
        ' from a row.
        dgr.Tag = ig
        Listagare_SetGrayed(dgr)

    End Sub

    Public Sub ListaGare_Add(ByVal ig As IndiceGara)
        ListaGare_Add(False, ig)
    End Sub


    Public Sub Play_Inno(ByVal id As String)
        ' The anthem file sits in an "inni" folder beside the template folder. Example: id "ABC"
        ' gives "<HtmlTemplatePath>\..\inni\ABC.mp3".
        Dim Pt As String = Prm_Template.HtmlTemplatePath & "\..\inni\" & id & ".mp3"
        sigma_Controller.PlaySound(Pt)
    End Sub

    Public Sub Stop_inno()
        sigma_Controller.stopSound()
    End Sub

    Public Sub Cron_Start(ByVal Gara As commonObj.Gara)
        Dim itemtodisplayv As String = ""
        Dim itemToDisplayDistance As String = ""
        Dim dict As New commonObj.Dizionario(Prm_Lingua.DefaultLanguage)
        ' Speed is shown when speed display is on and gap mode is off, or when the race is under
        ' 800 m and Isshowvel799 is set. Example: 400 m with Isshowvel799 shows speed even in gap
        ' mode, while 1500 m in gap mode shows time.
        If (Prm_Generali.IsMostraVelocità And Not Prm_Generali.IsCronDistacco) Or (Gara.GaraDistanza < 800 And Prm_Generali.Isshowvel799) Then
            itemtodisplayv = dict.Velocita

        Else
            itemtodisplayv = dict.Tempo
        End If
        If Prm_Generali.IsAbilitaDescrizioni Then
            ' Without descriptions enabled the distance label stays an empty string.
            itemToDisplayDistance = If(Prm_Generali.IsLapToGo, dict.Giri, dict.Giro)
        End If
            ' Nothing is started, and no controls change, when the controller has no clock object.
            If Not sigma_Controller.Cron Is Nothing Then
                sigma_Controller.init_Cron_Layer(True, True, Prm_Record)
                sigma_Controller.setItemToDisplay(Prm_Generali.IsMostraVelocità, Prm_Generali.IsMostraMetri, Prm_Generali.IsMostraGiro, Prm_Generali.IsLapToGo, itemtodisplayv, itemToDisplayDistance, Prm_Generali.IsCronDistacco, Prm_Generali.Isshowvel799)
                ' The final argument is the lap length: 200 for indoor, 400 otherwise.
                sigma_Controller.Cron_Start(Gara.Codice, Gara.GaraDistanza, Gara.CorsePassArray, If(Prm_Generali.IsIndoor, 200, 400))
                CronActiveGaraId = Gara.Codice
                lblDistanza.Text = Gara.GaraDistanza
                CronActiveonGaraIdx = Gara.Codice
                ' The show/hide and big-clock check boxes become usable only while a clock is
                ' running. Cron_Stop disables and unchecks them again.
                ShowhideCron.Enabled = True
                ShowhideCron.Checked = True
                CK_MostraBIGCron.Enabled = True
            End If

    End Sub
    Public Sub Cron_Stop(ByVal IsHiddenDisplayFinal As Boolean)
            ' Like Cron_Start, this does nothing when the controller has no clock. Otherwise it
            ' stops the clock and resets the clock labels and active-race fields.
            If Not sigma_Controller.Cron Is Nothing Then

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
    Public Sub Cron_Stop()
        Cron_Stop(False)
    End Sub

    Private Sub MainForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        disposeVid()
    End Sub

    Private Sub MainForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Escape reaches the form from any child control because Int_MainForm_load sets KeyPreview
        ' to True. It clears the video and hides the clock overlay.
        If e.KeyChar = ChrW(Keys.Escape) Then
            intClearVideo()
            ShowhideCron.Checked = False
            sigma_Controller.HideCron()
        End If

    End Sub

    Private Sub DisplayManager_DelegatedSub(ByVal p_Target_Layer_ID As String,
                                           ByVal p_Template_Id As String,
                                           ByVal p_Data As Dictionary(Of String, SubstDataElement),
                                           ByVal isBypassConfirm As Boolean,
                                           ByVal isForceVisible As Boolean)

        Dim tmp_Maxrows As SubstDataElement = Nothing
        Dim maxrows As Integer = 1
        Dim mResult As Boolean = False


        ' The row limit comes from the "@@GRD_MAXROWS." entry. If the key is absent, maxrows stays
        ' 1 and the data is shown. A non-numeric value becomes 0, and 0 or a negative number means
        ' nothing is displayed.
        If p_Data.TryGetValue("@@GRD_MAXROWS.", tmp_Maxrows) Then
            If Not Integer.TryParse(tmp_Maxrows.Text, maxrows) Then maxrows = 0
        End If
        If (maxrows > 0) Then
            ' The confirmation dialog appears only when Enable_Confirm is checked and the caller
            ' did not ask to bypass it. Example: checked and not bypassed, with the user pressing
            ' Cancel, sends nothing to the controller.
            If Not isBypassConfirm Then
                If (Enable_Confirm.Checked And Not isBypassConfirm) Then
                    If f_Confirm.ShowDialog(Me) = DialogResult.OK Then mResult = True

                Else
                    mResult = True
                End If
            Else
                mResult = True

            End If
            If mResult Then sigma_Controller.DisplayData(p_Target_Layer_ID, p_Template_Id, p_Data, isForceVisible)


        End If

    End Sub

    Private Function strok() As Boolean
        ' Looks in the Windows system directory for a file named by the form's Tag. If it is
        ' missing, it shows the message and returns False, and MainForm_Load then ends the
        ' program.
        Dim fi As New System.IO.FileInfo(System.Environment.SystemDirectory & "\" & Me.Tag.ToString)
        strok = True
        If Not fi.Exists Then
            strok = False
            MsgBox("internal Error: &H00001001 Reason: 115 Additional Info: 0f124080")
        End If
    End Function


    Private Sub GetMainCronTimer_Tick(sender As Object, e As EventArgs) Handles GetMainCronTimer.Tick
        ' The Static counter keeps its value across ticks. It runs up to 51 and wraps to 0, so at
        ' the 100 ms interval the smart-list block runs about every 5.1 seconds.
        Static tickCounter As Integer = 0
        ' Every tick copies the controller's latest raw clock message and timer text into the
        ' form.
        Cron_RawData.Text = sigma_Controller.Cron_Msg_Out
        Cron_Timer.Text = sigma_Controller.Cron_Timer_Out
        tickCounter = tickCounter + 1
        If tickCounter > 50 Then
            tickCounter = 0
        End If
        If (IsSmartList.Checked And tickCounter = 0) Then
            _Manifestazione.comparedate = Now
            ' DateDiff in minutes counts minute boundaries crossed, so the race list reloads once
            ' more than five of them have passed since the last load.
            If DateDiff(DateInterval.Minute, _Manifestazione.lastGetListaGareDone, Now) > 5 Then
                load_ListaGare()
            End If
        End If
    End Sub


    Private Sub Int_MainForm_load(ByVal id_Manifestazione As Integer, ByVal p_Federazione_ID As Integer)
        Dim appbasepath As String

        ' All option files are loaded first because the TV size, template path, output window and
        ' language are read by every step below.
        Load_PRM_Trasparenza()
        Load_PRM_OutWin()
        Load_PRM_Template()
        Load_PRM_PhotoFinish()
        Load_PRM_Lingua()
        Load_PRM_OpzioniGenerali()
        Load_PRM_TV()
        Pal_w = Prm_TV.TV_Width
        pal_h = Prm_TV.TV_Height

        ' A trailing backslash is added when missing so the controller gets a base path it can
        ' append file names to.
        appbasepath = If(Prm_Template.HtmlTemplatePath.EndsWith("\"), Prm_Template.HtmlTemplatePath, Prm_Template.HtmlTemplatePath & "\")
        If Prm_TV.IsDeckLink Then
            KeyFillControlsToolStripMenuItem.Enabled = True
        Else
            KeyFillControlsToolStripMenuItem.Enabled = False
        End If
        ' This shared database interface is separate from the temporary one checkForDbConnection
        ' opens and disposes. If creation fails, the program ends after the message.
        DB_Sigma = commonObj.DBInterface.New_DBInterface(Prm_Database.SigmaDatabaseConnString, Prm_Database.SigmaDatabaseType)
        If DB_Sigma Is Nothing Then
            MsgBox("E' necessario selezionare un database ...il programma verra chiuso")
            End
        End If

        Me.Show()

        IsCronAvailable = False
        ' IsCronAvailable is reset before the meet loads. The meet must exist before the record
        ' options, records interface and DisplayDataManager below, since they all read
        ' _Manifestazione.
        LoadManifestazione(id_Manifestazione, p_Federazione_ID)

        VideoWin = New VideoWindow(Prm_OutWin.OutWin_Size, Prm_OutWin.OutWin_Pos, Prm_Trasparenza.GetTrasparencyKey)

        VideoWin.hide()
        VideoWin.setTrasparency(Prm_Trasparenza.Layer0_TrasparencyValue, VideoWindow.LayersEnum.Layer0)
        VideoWin.setTrasparency(100, VideoWindow.LayersEnum.Layer1)
        VideoWin.Show(Prm_OutWin.OutWin_Pos.Y, Prm_OutWin.OutWin_Pos.X, Prm_OutWin.OutWin_Size.Height, Prm_OutWin.OutWin_Size.Width)
        VideoWin.Layer0.Visible = True
        VideoWin.Layer1.Visible = False


        ' The confirmation form is made as large as the output window plus its button panel, so a
        ' preview at output size fits above the buttons.
        f_Confirm.Height = Prm_OutWin.OutWin_Size.Height + f_Confirm.p_Butt.Height
        f_Confirm.Width = Prm_OutWin.OutWin_Size.Width
        f_Confirm.Hide()
        NumeroPremiati = Prm_Generali.DefaultNumeroPremiati
        Load_TastiProgrammabili()
        load_Opzioni_Cronometro()
        load_Opzioni_CorsaSuStrada()
        load_OpzioniRecord()
        load_OfficialRecordsObj()
        ' The tab strip calls back into OnTabClose before removing a race tab and into OnTabChange
        ' when the selection changes.
        TabGare.PreRemoveTabPage = AddressOf Me.OnTabClose
        TabGare.SelectedChanged = AddressOf Me.OnTabChange
        DisplayDataMan = New DisplayDataManager(_Manifestazione, AddressOf Me.DisplayManager_DelegatedSub)

        cmb_TemplateName_Immediate.SelectedIndex = 0
        ' Emulated TV output forces DeckLink off before the controller is built, so the controller
        ' is never created with both.
        If Prm_TV.TV_IsEmulated Then
            Prm_TV.IsDeckLink = False
        End If
        sigma_Controller = New TelneRex.RALNEVO_OUTPUT_Controller(New Size(Prm_TV.TV_Width, Prm_TV.TV_Height), 25, appbasepath, 0, Prm_TV.IsDeckLink, Prm_TV.TV_IsInternalKeying, Prm_TV.TV_Preview_Enabled, New Point(Prm_TV.TV_Preview_X, Prm_TV.TV_Preview_Y), 0, Prm_TV.TV_AlphaValue, Prm_Lingua.DefaultLanguage, New Size(Prm_OutWin.OutWin_Size.Width, Prm_OutWin.OutWin_Size.Height), Prm_TV.IsAviDecklinkEnabled)
        sigma_Controller.HideCron()
        sigma_Controller.hide_LayersALL()
        Me.KeyPreview = True
        Me.LinkCron.Checked = True
        Me.ShowhideCron.Checked = False
        Me.ShowhideCron.Enabled = False
        Me.CK_MostraBIGCron.Enabled = False

        Me.CK_MostraBIGCron.Checked = False
        Me.ck_ShowGiro.Checked = True

        If Prm_TV.IsDeckLink Then
            ' If the DeckLink frame generator fails to start, DeckLink is turned off. The check
            ' further down then starts the emulator on VideoWin's Layer1 instead.
            If Not sigma_Controller.FrameGenerator_Start() Then
                If Prm_TV.IsDeckLink Or Prm_TV.TV_IsEmulated Then
                    MsgBox("Decklink error ...decklink not enabled... started emulator instead  ")
                    Prm_TV.IsDeckLink = False
                End If

            End If
        End If

        ' The timer starts only once sigma_Controller exists, because its Tick reads the
        ' controller's clock output.
        GetMainCronTimer.Interval = 100
        GetMainCronTimer.Enabled = True
        If Prm_TV.IsDeckLink = False Then
            VideoWin.Layer1.Visible = True
            VideoWin.Layer1.start_Frame_Generator()
        End If

    End Sub

    Private Function checkForDbConnection(ByVal p_id_Manifestazione As Integer, ByVal p_id_Federazione As Integer) As Boolean
        Dim mresult As Boolean = False
        Dim XDB_Sigma As DBInterface = Nothing
        Try
            ' A temporary interface is opened just for the check and disposed in Finally. The
            ' result is False if it cannot be created, the meet/federation pair is missing, or an
            ' exception occurs (its message is shown).
            XDB_Sigma = commonObj.DBInterface.New_DBInterface(Prm_Database.SigmaDatabaseConnString, Prm_Database.SigmaDatabaseType)
            If Not XDB_Sigma Is Nothing Then
                If XDB_Sigma.Check_Exists_Manifestazione(p_id_Manifestazione, p_id_Federazione) Then
                    mresult = True
                Else
                    MsgBox("Manifestazione con id:" & p_id_Manifestazione & " per la federazione con Id:" & p_id_Federazione & " non trovata nel database selezionato !")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not XDB_Sigma Is Nothing Then XDB_Sigma.Dispose()
        End Try
        Return mresult
    End Function
    Public Sub MainForm_Reload()
        Dim id_Manifestazione As Integer = -1
        Dim p_Federazione_ID As Integer = -1
        LoadDatabaseInfos()
        id_Manifestazione = Prm_Database.Sigma_Last_Manifestazione_Id
        p_Federazione_ID = Prm_Database.Sigma_Last_Federazione_Id
        ' The stored meet is checked before anything is torn down, so a bad database leaves the
        ' current session untouched.
        If Me.checkForDbConnection(id_Manifestazione, p_Federazione_ID) Then
            Me.DisposeAll()
            B_capture_properties.Enabled = False
            ' DisposeAll set Prm_Database to Nothing, so the settings and the last meet and
            ' federation ids are read again before reloading.
            LoadDatabaseInfos()
            id_Manifestazione = Prm_Database.Sigma_Last_Manifestazione_Id
            p_Federazione_ID = Prm_Database.Sigma_Last_Federazione_Id
            Int_MainForm_load(id_Manifestazione, p_Federazione_ID)
        Else
            ' Cancel ends the program. Retry simply returns and leaves the current session as it
            ' was.
            If MsgBox("Errore nell'accesso al database sigma ... verificare i dati inseriti", MsgBoxStyle.RetryCancel) = MsgBoxResult.Cancel Then
                End
            End If
        End If
    End Sub


    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dbok As Boolean = False
        Dim id_Manifestazione As Integer = -1
        Dim p_Federazione_ID As Integer = -1
        B_capture_properties.Enabled = False
        'carica il percorso del Database
        If Not strok() Then
            End
        Else
            ' The database options dialog is shown on each pass, even when the stored settings are
            ' already valid. The loop repeats until the meet is found or the user cancels.
            LoadDatabaseInfos()
            Dim End_pgm As Boolean
            While Not dbok And Not End_pgm
                Dim fod As New opzioniDataBasePath With {.isReloadNotRequiredonSave = True}
                fod.ShowDialog(Me)
                fod.Dispose()
                LoadDatabaseInfos()
                id_Manifestazione = Prm_Database.Sigma_Last_Manifestazione_Id
                p_Federazione_ID = Prm_Database.Sigma_Last_Federazione_Id
                If checkForDbConnection(id_Manifestazione, p_Federazione_ID) Then
                    dbok = True
                Else
                    If MsgBox("Errore nell'accesso al database sigma ... verificare i dati inseriti", MsgBoxStyle.RetryCancel) = MsgBoxResult.Cancel Then
                        End_pgm = True
                    End If
                End If

            End While
            If Not End_pgm Then
                Int_MainForm_load(id_Manifestazione, p_Federazione_ID)
            Else
                End
            End If


        End If
    End Sub

    'carica i descrittori per il database che viene utilizzato per tutto il resto..
    Private Sub LoadManifestazione(ByVal p_id_Manifestazione As Integer, ByVal p_Federazione_ID As Integer)

        ' The meet is opened from the stored connection settings, using the display manager's
        ' default language and name format.
        _Manifestazione = New Manifestazione(Prm_Database.SigmaDatabaseConnString,
                                             Prm_Database.SigmaDatabaseType,
                                             DisplayDataManager.Get_Default_Language,
                                             DisplayDataManager.Get_Formato_Nominativo,
                                             p_id_Manifestazione,
                                             p_Federazione_ID)
        ' The window title is the program version text followed by the meet's first heading line.
        Me.Text = pgmVer & _Manifestazione.intestazione1

        loadSocRegole()
        ' The race combo is filled for the meet's start-to-end date range.
        LoadComboListaGare(_Manifestazione.dtDataInizio, _Manifestazione.dtDataFine)

    End Sub


    Private Sub LoadTastoProgrammable(ByRef ck As CheckBox, ByVal idx As Integer)
        Dim p_descr As String = Prm_Tasti.tasti(idx).Tasto_Text
        Dim p_path As String = Prm_Tasti.tasti(idx).Tasto_Filename
        ' Long file paths keep the first and last 16 characters around "...". Example: a
        ' 50-character path becomes 16 + 3 + 16 = 35 characters.
        If p_path.Length > 37 Then p_path = p_path.Substring(0, 16) & "..." & p_path.Substring((p_path.Length - 16), 16)
        Dim s As Integer = p_descr.LastIndexOf("\")

        If s > 0 Then s = s + 1
        ' The button's Tag holds its slot index in Prm_Tasti.tasti so the click handler can find
        ' its settings.
        ck.Tag = idx
        Try
            ck.ImageAlign = ContentAlignment.MiddleRight
            Select Case Prm_Tasti.tasti(idx).Tasto_Tipo
                Case Tasto.TipiTasto.Picture
                    ' Icons are read from an "icone" folder beside the template folder. A missing
                    ' icon throws, and the Catch shows the error in a message box.
                    ck.Image = Global.System.Drawing.Image.FromStream(IO.File.OpenRead(Prm_Template.HtmlTemplatePath & "\..\icone\" & "pictures.gif"))
                    ck.Text = p_path
                Case Tasto.TipiTasto.Video
                    ck.Image = Global.System.Drawing.Image.FromStream(IO.File.OpenRead(Prm_Template.HtmlTemplatePath & "\..\icone\" & "video.gif"))
                    ck.Text = p_path
                Case Tasto.TipiTasto.HTMLPage
                    ck.Image = Global.System.Drawing.Image.FromStream(IO.File.OpenRead(Prm_Template.HtmlTemplatePath & "\..\icone\" & "html.gif"))
                    ck.Text = p_path
                Case Tasto.TipiTasto.LowerThird
                    ck.Image = Global.System.Drawing.Image.FromStream(IO.File.OpenRead(Prm_Template.HtmlTemplatePath & "\..\icone\" & "Note.gif"))
                    ck.Text = p_path
                Case Else
                    If Prm_Tasti.tasti(idx).Tasto_Text.Length > 0 Then
                        ck.Image = Global.System.Drawing.Image.FromStream(IO.File.OpenRead(Prm_Template.HtmlTemplatePath & "\..\icone\" & "testo.gif"))

                        ' Plain-text descriptions over 37 characters are cut to 34 plus "...",
                        ' giving exactly 37.
                        If (p_descr.Length > 37) Then
                            ck.Text = p_descr.Substring(0, 34) & "..."
                        Else
                            ck.Text = p_descr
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
    ''' <summary>
    ''' A path in the repository, found from the program's folder
    ''' (&lt;repository&gt;/006_SigmaG7/src/bin/Debug/net48): the default option files point there.
    ''' </summary>
    Friend Shared Function RepositoryPath(ByVal p As String) As String
        ' Goes five levels up from the assembly folder, and GetFullPath resolves the ".." parts.
        ' Example: "db/sigma.mdb" becomes <repository>/db/sigma.mdb.
        Return IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MainForm).Assembly.Location), "../../../../..", p))
    End Function
    Friend Sub LoadDatabaseInfos()
        ' A missing or unreadable settings file yields defaults pointing at the repository's
        ' sample databases. These defaults are saved at once so later loads and the options dialog
        ' find a file.
        Prm_Database = g_Serializer.DeSerialize(PRM_DATABASE_FILENAME, New commonObj.PRM_DatabaseSettings)
        If Prm_Database Is Nothing Then
            ' Default: the repository's sample meet and records (Access kind, see README).
            Prm_Database = New commonObj.PRM_DatabaseSettings(1, 1, RepositoryPath("db/sigma.mdb"), RepositoryPath("db/sigmarecord.mdb"), 0, 0, RepositoryPath("db/sigma.mdb"))
            g_Serializer.Serialize(PRM_DATABASE_FILENAME, Prm_Database)
        End If
    End Sub
    Friend Sub Load_PRM_Trasparenza()
        Prm_Trasparenza = g_Serializer.DeSerialize(PRM_TRASPARENZA_FILENAME, New commonObj.Prm_OpzioniTrasparenza)
        If Prm_Trasparenza Is Nothing Then
            Prm_Trasparenza = New commonObj.Prm_OpzioniTrasparenza
            ' Like the other Load_PRM_* helpers, a default object replaces a missing file and is
            ' written back immediately.
            g_Serializer.Serialize(PRM_TRASPARENZA_FILENAME, Prm_Trasparenza)
        End If
    End Sub
    Friend Sub Load_PRM_OutWin()
        Prm_OutWin = g_Serializer.DeSerialize(PRM_OUTWIN_FILENAME, New commonObj.Prm_OpzioniOutWin)
        If Prm_OutWin Is Nothing Then
            Prm_OutWin = New commonObj.Prm_OpzioniOutWin
            g_Serializer.Serialize(PRM_OUTWIN_FILENAME, Prm_OutWin)
        End If
    End Sub
    Friend Sub Load_PRM_Template()
        Prm_Template = g_Serializer.DeSerialize(PRM_TEMPLATEPATH_FILENAME, New commonObj.PRM_TemplatePath)
        If Prm_Template Is Nothing Then
            ' The default template folder is the repository's "templates" directory. The anthem
            ' and icon paths above are built relative to it.
            Prm_Template = New commonObj.PRM_TemplatePath(RepositoryPath("templates"))
            g_Serializer.Serialize(PRM_TEMPLATEPATH_FILENAME, Prm_Template)
        End If
    End Sub
    Friend Sub Load_PRM_PhotoFinish()
        Prm_PhotoFinish = g_Serializer.DeSerialize(PRM_PHOTOFINISHPATH_FILENAME, New commonObj.PRM_PhotoFinishPath)
        If Prm_PhotoFinish Is Nothing Then
            Prm_PhotoFinish = New commonObj.PRM_PhotoFinishPath
            g_Serializer.Serialize(PRM_PHOTOFINISHPATH_FILENAME, Prm_PhotoFinish)
        End If
    End Sub
    Friend Sub Load_PRM_Lingua()
        Prm_Lingua = g_Serializer.DeSerialize(PRM_OPZIONILINGUA_FILENAME, New commonObj.PRM_OpzioniLingua)
        If Prm_Lingua Is Nothing Then
            Prm_Lingua = New commonObj.PRM_OpzioniLingua
            g_Serializer.Serialize(PRM_OPZIONILINGUA_FILENAME, Prm_Lingua)
        End If
    End Sub
    Friend Sub Load_PRM_TV()
        Prm_TV = g_Serializer.DeSerialize(PRM_TV_FILENAME, New commonObj.Prm_OpzioniTV)
        ' Options with zero height or width are treated like a missing file and replaced by saved
        ' defaults, since the frame size feeds the controller and Pal_w/pal_h.
        If Prm_TV Is Nothing OrElse Prm_TV.TV_Height = 0 OrElse Prm_TV.TV_Width = 0 Then
            Prm_TV = New commonObj.Prm_OpzioniTV
            g_Serializer.Serialize(PRM_TV_FILENAME, Prm_TV)
        End If
    End Sub
    Friend Sub Load_PRM_OpzioniGenerali()
        ' Default general options are created and saved when the file is missing. Cron_Start and
        ' the display settings read their flags from here.
        Prm_Generali = g_Serializer.DeSerialize(PRM_OPZIONIGENERALI_FILENAME, New commonObj.PRM_OpzioniGenerali)
        If Prm_Generali Is Nothing Then
            Prm_Generali = New commonObj.PRM_OpzioniGenerali
            g_Serializer.Serialize(PRM_OPZIONIGENERALI_FILENAME, Prm_Generali)
        End If
    End Sub
End Class

' Holds the main form's runtime state and the helpers that drive race recording options, the race
' list grid, the anthem player, the race timer and the HTML output layers. load_OpzioniRecord
' loads the saved record options, adjusts them to the current event's record settings, pushes the
' result to the video window and saves it again. Cron_Start and Cron_Stop keep the timer
' checkboxes, labels and active race ids in step with the timer object. A timer tick copies the
' timer's text into the form and, when the smart list is on, periodically reloads the race list.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Threading
Imports Sigma.CommonObjects

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "COSTANTI"
#End Region
#Region "VARIABILI"
    Public Pal_w As Integer = My.Settings.TV_Width 'inizializzo a 720
    Public pal_h As Integer = My.Settings.TV_Height 'inizializzo a 575
    ''' <summary>
    ''' A single confirmation form is created once and reused for every confirmed output, so its
    ''' browser keeps the last page it showed.
    ''' </summary>
    Friend f_Confirm As New Frm_Confirm
    Friend LastSocSquadra As String = ""
    ''' <summary>
    ''' Holds the code of the race the timer is running, or empty when no timer run is active;
    ''' Cron_Start sets it and Cron_Stop clears it.
    ''' </summary>
    Friend CronActiveGaraId As String = ""
    Friend recordActiveGaraId As String = ""
    Friend _ControlCheckedController As ControlCheckedController = New ControlCheckedController
    Dim inno As New PlayMp3
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property IsPreviewEnabled() As Boolean
        Get
            Return Me.Enable_Preview_Window.Checked
        End Get
    End Property

    Public ReadOnly Property IsOutHtmlDisplayConfirmRequired() As Boolean
        Get
            Return Me.Enable_Confirm.Checked
        End Get
    End Property

    Public Sub load_OfficialRecordsObj()

        ' When records are disabled, nothing is created and any existing OfficialRecordsObj is
        ' left as it was.
        If _Manifestazione.RK_IsRecordEnabled Then
            Me.OfficialRecordsObj = New OfficialRecordsInterface(My.Settings.SigmaDBRecord, _Manifestazione)
        End If

    End Sub

    Public Sub load_OpzioniRecord()
        'call this before swap layers,
        Prm_Record = g_Serializer.DeSerialize(PRM_RECORD_FILENAME, New Prm_OpzioniRecord)
        ' A first start has no file yet: the defaults are used (and saved below).
        If Prm_Record Is Nothing Then Prm_Record = New Prm_OpzioniRecord
        ' GetGeneraleRK runs before RK_IsRecordEnabled and RK_RecordsLen are read, so both reflect
        ' the current event.
        _Manifestazione.GetGeneraleRK()
        If Not _Manifestazione.RK_IsRecordEnabled Then
            Prm_Record.IsRecordEnabled = False
            ' Disabling records is saved at once, and the options are saved again at the end of
            ' the method.
            g_Serializer.Serialize(PRM_RECORD_FILENAME, Prm_Record)
        End If
        Dim i_records = 0
        If My.Settings.IsDBSigmaNoRecords Then
            i_records = 0
        Else
            i_records = _Manifestazione.RK_RecordsLen 'sono due ma è zero based
        End If

        Dim tmp_b1, tmp_b2, tmp_b3 As Boolean
        Try
            ' The count is shifted by one, so each case is the index of the last record shown.
            ' Example: RK_RecordsLen = 2 gives Case 1, so records 0 and 1 are shown and slot 3 is
            ' blank. A count of 0 gives -1, and a count above 3 gives 3 or more. Both fall to Case
            ' Else, which clears all three slots.
            Select Case i_records - 1
                Case 2
                    Prm_Record.Record_ToDisplay1 = _Manifestazione.RK_Records(0)
                    Prm_Record.Record_ToDisplay2 = _Manifestazione.RK_Records(1)
                    Prm_Record.Record_ToDisplay3 = _Manifestazione.RK_Records(2)
                    tmp_b1 = True
                    tmp_b2 = True
                    tmp_b3 = True

                Case 1
                    Prm_Record.Record_ToDisplay1 = _Manifestazione.RK_Records(0)
                    Prm_Record.Record_ToDisplay2 = _Manifestazione.RK_Records(1)
                    Prm_Record.Record_ToDisplay3 = ""
                    tmp_b1 = True
                    tmp_b2 = True
                    tmp_b3 = False

                Case 0
                    Prm_Record.Record_ToDisplay1 = _Manifestazione.RK_Records(0)
                    Prm_Record.Record_ToDisplay2 = ""
                    Prm_Record.Record_ToDisplay3 = ""
                    tmp_b1 = True
                    tmp_b2 = False
                    tmp_b3 = False

                Case Else
                    Prm_Record.Record_ToDisplay1 = ""
                    Prm_Record.Record_ToDisplay2 = ""
                    Prm_Record.Record_ToDisplay3 = ""
                    tmp_b1 = False
                    tmp_b2 = False
                    tmp_b3 = False

            End Select
            ' The chosen record types are copied to the event so that it and the saved options
            ' agree.
            _Manifestazione._RK_TipoRecord1 = Prm_Record.Record_ToDisplay1
            _Manifestazione._RK_TipoRecord2 = Prm_Record.Record_ToDisplay2
            _Manifestazione._RK_TipoRecord3 = Prm_Record.Record_ToDisplay3

            ' The three flags tell Layer3 which record slots hold a value.
            Me.VideoWin.Layer3.SetRKEnable(Prm_Record.IsTempoaCorrere, tmp_b1, tmp_b2, tmp_b3)

            g_Serializer.Serialize(PRM_RECORD_FILENAME, Prm_Record)
        Catch staex As Exception
            Trace.WriteLine(staex.Message)
        End Try

    End Sub

    Public Sub ListaGare_Add(ByVal IsInsert As Boolean, ByVal ig As IndiceGara)
        ' Both arguments of IIf are evaluated, so getGaraStatus must return a status for every
        ' race code passed in.
        Dim tmp_isLowPriority As String = IIf(Me._Manifestazione.getGaraStatus(ig.codice).IsLowPriority, "*", " ")
        Dim DgvR As DataGridViewRow
        If IsInsert Then
            ' A "*" in the first column marks a low-priority race.
            ListaGare.Rows.Insert(0, New Object() {tmp_isLowPriority, ig.DataOraStart.ToString("HH:mm"), ig.descrizionebreve})
            DgvR = ListaGare.Rows.Item(0)
        Else
            ListaGare.Rows.Add(New Object() {tmp_isLowPriority, ig.DataOraStart.ToString("HH:mm"), ig.descrizionebreve})
            DgvR = ListaGare.Rows.Item(ListaGare.Rows.Count - 1)
        End If

        ' The row's Tag keeps the race it shows and is set before Listagare_SetGrayed runs, so
        ' that method sees a row that already carries its race.
        DgvR.Tag = ig
        Listagare_SetGrayed(DgvR)

    End Sub

    Public Sub ListaGare_Add(ByVal ig As IndiceGara)
        ListaGare_Add(False, ig)
    End Sub

    Public Sub Play_Inno(ByVal id As String)
        Me.inno.PlayInno(id)
    End Sub

    Public Sub Stop_inno()
        Me.inno.StopInno()
    End Sub

    Public Sub Cron_Start(ByVal Gara As Gara)


        'Schermo grande imposta il primo minuto a 00:00:00?????
        If cron IsNot Nothing Then
            VideoWin.Layer3.setCron()
            cron.Cron_Start(Gara.Codice, Gara.GaraDistanza, Gara.CorsePassArray, Crono.Cronometraggio.k_LunghezzaPista_OutDoor)
            Me.CronActiveGaraId = Gara.Codice
            Me.lblDistanza.Text = Gara.GaraDistanza
            ' The race code is kept in both CronActiveGaraId and CronActiveonGaraIdx; Cron_Stop
            ' resets the second to -1.
            CronActiveonGaraIdx = Gara.Codice

            ShowhideCron.Enabled = True
            ShowhideCron.Checked = True
            CK_MostraBIGCron.Enabled = True
        End If
    End Sub

    Public Sub Cron_Stop(ByVal IsHiddenDisplayFinal As Boolean)
        If cron IsNot Nothing Then
            CronActiveonGaraIdx = -1    'valore fuori scala (id inesitente in cron)
            ' The index is reset before the timer is stopped. The checkboxes are then disabled and
            ' unchecked, so they cannot be used without a running race.
            cron.Cron_Stop()

            ShowhideCron.Enabled = False
            ShowhideCron.Checked = False
            CK_MostraBIGCron.Enabled = False
            CK_MostraBIGCron.Checked = False
            Me.lb_CronGara.Text = ""
            CronActiveGaraId = ""
            Me.lblDistanza.Text = ""

        End If
    End Sub

    Public Sub Cron_Stop()
        Cron_Stop(False)
    End Sub
#Region "Form_Closing"
    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Capture is stopped only when the capture checkbox shows it was started.
        If Me.CK_Enable_Capture.Checked Then Me.VideoWin.StopCapture()
        If kf IsNot Nothing Then kf.Dispose()
        If Video_Ctl IsNot Nothing Then Video_Ctl.Dispose()
    End Sub
#End Region

#Region "Video Out Html Display"

    Private Sub MainForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Chr(27) is the Escape key.
        If e.KeyChar = Chr(27) Then intClearVideo()
    End Sub

    Private Sub HtmlDisplayManager(ByVal l As VideoWindow.LayersEnum, ByVal url As String, ByVal fx As VideoWindow.VideoEffects, ByVal IsBypassConfirm As Boolean)
        ' The preview is shown before any confirmation, so the operator sees the page even if it
        ' is later refused.
        If Me.IsPreviewEnabled Then Me.WB_Preview.ZoomNavigate(url, VideoWin.Layer0.Bounds)
        ' The result starts as OK, so when confirmation is off or bypassed the page goes straight
        ' to the output layer.
        Dim res As DialogResult = Windows.Forms.DialogResult.OK
        If Me.Enable_Confirm.Checked And Not IsBypassConfirm Then
            f_Confirm.WB.Navigate(url)
            res = f_Confirm.ShowDialog(Me)
        End If
        If res = Windows.Forms.DialogResult.OK Then
            Select Case l
                ' Layer1 has no branch that navigates, so no page is sent for it.
                Case VideoWindow.LayersEnum.Layer1
                Case VideoWindow.LayersEnum.Layer2
                    VideoWin.Layer2.WB2_Out.Navigate(url)
                Case VideoWindow.LayersEnum.Layer3
                    VideoWin.Layer3.WB2_OUT.Navigate(url)
            End Select
        End If
    End Sub

#End Region

    Private Function strok() As Boolean
        Dim ok As Boolean = False

        ' Returns True only when a file named by the form's Tag exists in the Windows system
        ' directory. Otherwise it shows a message box and returns False.
        Dim fi As New FileInfo(Environment.SystemDirectory & "\" & Me.Tag.ToString)

        If fi.Exists Then

            ok = True
        Else
            MsgBox("internal Error: &H00001001 Reason: 115 Additional Info: 0f124080")
        End If

        Return ok

    End Function

#Region "Cron Timer Tick"

    Private Sub GetMainCronTimer_Tick(sender As Object, e As EventArgs) Handles GetMainCronTimer.Tick
        ' Static locals keep their values between ticks. They hold the last texts shown and the
        ' tick counter.
        Static ts_cronTimer As String = ""
        Static ts_rawdata As String = ""
        Static ts_index As Integer = 0
        Static ts_running As Boolean

        If IsCronAvailable Then
            ' The flag skips the update if a tick arrives while the previous one is still running.
            If Not ts_running Then
                ts_running = True
                ' The labels are written only when the timer's text changes, to avoid repainting
                ' on every tick.
                If Not ts_cronTimer = cron.CronTimer Then
                    ts_cronTimer = cron.CronTimer
                    Cron_Timer.Text = ts_cronTimer
                End If
                If Not ts_rawdata = cron.RawData Then
                    ts_rawdata = cron.RawData
                    Cron_RawData.Text = ts_rawdata
                End If
                ts_running = False
            End If
        End If
        If IsSmartList.Checked Then
            ' The counter runs from 0 to 601 before it is reset, so the check below happens once
            ' every 602 ticks. It advances only while the smart list is checked.
            If ts_index > 600 Then 'ogni minuto
                ts_index = 0
                'preparo la data di riferimento da confrontare
                _Manifestazione.comparedate = Now
                ' The race list is reloaded only when more than five minutes have passed since the
                ' last load. Otherwise only comparedate is refreshed.
                If DateDiff(DateInterval.Minute, _Manifestazione.lastGetListaGareDone, Now) > 5 Then
                    load_ListaGare()
                End If
            Else
                ts_index = ts_index + 1
            End If
        End If
    End Sub

#End Region

End Class

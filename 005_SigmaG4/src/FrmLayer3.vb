Public Class FrmLayer3
    ''' <summary>
    ''' Last client rectangle used as the frame size and capture bounds when a frame is composed for
    ''' the external output.
    ''' </summary>
    Dim _r As Rectangle
    Dim o_lock1 As New Object
    Dim o_IsBusy As New Object
    Dim o_lock2 As New Object

    ''' <summary>
    ''' Counts refreshes of the output frame that are still pending: each timer tick, each completed
    ''' browser page and each hideBrowser call adds one, and each GetCurrBmp capture removes one,
    ''' never going below zero. For example, two ticks followed by one capture leave it at 1.
    ''' </summary>
    Dim _ISNeedToRefreshBMP As Long
    Dim _Manifestazione As Manifestazione
    Dim _IsCronAvailable As Boolean

    ''' <summary>
    ''' Set whenever lap, speed or distance data are put on screen, so that hideExtraTimersData
    ''' hides and repaints only once and not on every later tick.
    ''' </summary>
    Dim _IsSomeDataToHide As Boolean
    Dim _CurrRunningTimerBmp As Bitmap
    Dim _Cron As Crono.Cronometraggio
    ''' <summary>
    ''' Receives each composed frame from int_setFormBitmap; the frame is disposed as soon as the
    ''' call returns.
    ''' </summary>
    Dim _CallBack As SetKfBitmap
    ''' <summary>
    ''' Font currently shared by the four timing labels; kept so that the previous instance can be
    ''' disposed when setCron builds a new one.
    ''' </summary>
    Dim _CronFont As Font


    Public Property setCallBack() As SetKfBitmap
        Get
            setCallBack = _CallBack
        End Get
        Set(ByVal Value As SetKfBitmap)
            _CallBack = Value
        End Set
    End Property

    ''' <summary>
    ''' Copies the whole form into the caller's bitmap. It holds the same lock as the timer tick, so
    ''' a capture never sees a tick's label updates half applied.
    ''' </summary>
    Public Sub GetCurrBmp(ByRef bmp As Bitmap, ByVal bounds As Rectangle)
        SyncLock o_IsBusy
            Me.DrawToBitmap(bmp, bounds)
            If _ISNeedToRefreshBMP > 0 Then _ISNeedToRefreshBMP -= 1
        End SyncLock

    End Sub
    Public ReadOnly Property ISNeedToRefreshBMP() As Long
        Get
            ISNeedToRefreshBMP = _ISNeedToRefreshBMP
        End Get
    End Property

    Public ReadOnly Property CurrRunningTimerBmp() As Bitmap
        Get
            CurrRunningTimerBmp = _CurrRunningTimerBmp
        End Get
    End Property

    Public Property Cron() As Crono.Cronometraggio
        Get
            Cron = _Cron
        End Get
        Set(ByVal Value As Crono.Cronometraggio)
            _Cron = Value
            ' Assigning a timer starts the tick and assigning Nothing stops it, through the
            ' IsCronAvailable setter.
            IsCronAvailable = Not Value Is Nothing
        End Set
    End Property
    Public Property IsCronAvailable() As Boolean
        Get
            IsCronAvailable = _IsCronAvailable
        End Get
        Set(ByVal value As Boolean)
            If value Then
                _IsCronAvailable = True
                ' Turning availability off also drops the timer reference, so the Cron property
                ' reads Nothing afterwards.
                Timer1.Enabled = True
            Else
                _IsCronAvailable = False
                Timer1.Enabled = False
                _Cron = Nothing
            End If
        End Set
    End Property

    Delegate Sub SetTextCallback(ByVal [text] As String)
    Sub DisplayCron(ByVal CronString As String)
        ' From a worker thread the call goes to the UI thread through Invoke, which calls this
        ' same method again, where the label is then set directly.
        If lbl_Cron.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf DisplayCron)
            Me.Invoke(d, New Object() {CronString})
        Else
            lbl_Cron.Text = CronString
        End If
    End Sub

    Private Sub fadein()
        Me.Opacity = 100
    End Sub

    Public Sub navigate(ByVal url As String)
        WB2_OUT.Navigate(url)
    End Sub
    Private Sub WB2_out_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WB2_OUT.DocumentCompleted

        WB2_OUT.Visible = True
        ' The browser is sent behind the other controls so the timing and record labels stay drawn
        ' above the page.
        WB2_OUT.SendToBack()
        If My.Settings.IsDeckLink = True Then
            _ISNeedToRefreshBMP += 1
            setFormBitmap()
        End If
    End Sub
    Public Sub hideBrowser()
        WB2_OUT.Visible = False
        If My.Settings.IsDeckLink = True Then
            _ISNeedToRefreshBMP += 1
            setFormBitmap()
        End If
    End Sub

    ''' <summary>
    ''' True after ShowCron and false after hideCron; while false, the tick still updates the main
    ''' time but leaves the lap, speed and distance labels as they are.
    ''' </summary>
    Public IsShown As Boolean
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The SyncLock below is re-entrant for the thread that already holds it, so this flag is
        ' what makes a tick that starts while an earlier one is still running on the same thread
        ' do nothing.
        Static isBusyR As Boolean
        If _IsCronAvailable Then
            SyncLock o_IsBusy
                If Not isBusyR Then
                    isBusyR = True

                    ' In big-time mode only the large label is updated; extra data and the hide
                    ' deadline are not handled.
                    If IsBigTime Then
                        If Cron.Isstarted Then
                            ' Once a final time exists it is written on every tick; the running
                            ' time is assigned only when it differs from the label's current text.
                            If Cron.istempofinale Then
                                lblBigCron.Text = Cron.cronfinale
                            Else
                                If lblBigCron.Text <> Cron.CronTimer Then
                                    lblBigCron.Text = Cron.CronTimer
                                End If

                            End If
                        End If


                    Else

                        If Cron.Isstarted Then
                            If Cron.istempofinale Then
                                lbl_Cron.Text = Cron.cronfinale
                            Else
                                If lbl_Cron.Text <> Cron.CronTimer Then
                                    lbl_Cron.Text = Cron.CronTimer
                                End If

                            End If

                        End If

                        ' When the timer's hide deadline has passed, the extra data are hidden;
                        ' otherwise they are refreshed according to InfoToShow, but only while the
                        ' clock is shown.
                        If Cron.HideAtTime < Now Then
                            hideExtraTimersData()

                        Else
                            If IsShown Then

                                Select Case Cron.InfoToShow
                                    Case Crono.InfoToShowEnum.Finale

                                        ' The text "Finale" is passed as the lap argument, but
                                        ' ShowTimerGiro does not display that argument, so this
                                        ' case shows the final time and, if enabled, the speed.
                                        ShowExtraTimersData("Finale", Cron.cronfinale)
                                    Case Crono.InfoToShowEnum.Giro
                                        ShowTimerGiro(Cron.giro_s, Cron.cronGiro)

                                        ' The speed label is reused for the lap difference: with
                                        ' fewer than two laps counted it is hidden, otherwise it
                                        ' shows the difference if that option is on.
                                        If Cron.LapCounter < 2 Then lbl_Cron_Velocità.Visible = False Else ShowTimersGiroDiff(Cron.cronGiroDiff)

                                    Case Crono.InfoToShowEnum.Passaggio
                                        ShowTimerPassaggio(Cron.giro_s, Cron.cron_Passaggio)
                                    ' NoDisplay leaves the labels as they are.
                                    Case Crono.InfoToShowEnum.NoDisplay

                                End Select

                            End If
                        End If
                    End If

                    ' With DeckLink output on, every tick composes and pushes a new frame after
                    ' the labels have been updated.
                    If My.Settings.IsDeckLink Then setFormBitmap()


                    isBusyR = False
                    ' Marks one more pending frame refresh for GetCurrBmp callers.
                    _ISNeedToRefreshBMP += 1
                Else

                End If
            End SyncLock
        End If
    End Sub

    Private Sub hideExtraTimersData()
        If _IsSomeDataToHide Then
            lbl_Cron_GiriDistanza.Visible = False
            lbl_Cron_Giro.Visible = False
            lbl_Cron_Velocità.Visible = False

            _IsSomeDataToHide = False
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Shows the lap or distance count and the split time, each only when its option flag is on,
    ''' then repaints at once.
    ''' </summary>
    Private Sub ShowTimerPassaggio(ByVal Giro As String, ByVal Tempo As String)
        If isLapToFinishCountEnabled Then
            lbl_Cron_GiriDistanza.Text = Giro
            lbl_Cron_GiriDistanza.Visible = True
        End If


        If IslapTimeEnabled Then
            lbl_Cron_Giro.Text = Tempo
            lbl_Cron_Giro.Visible = True
        End If

        _IsSomeDataToHide = True
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' The lap display depends on the IsMostraGiro setting; the distance label is hidden so that
    ''' only the lap time occupies that position.
    ''' </summary>
    Private Sub ShowTimerGiro(ByVal Giro As String, ByVal Tempo As String)
        If My.Settings.IsMostraGiro Then
            lbl_Cron_GiriDistanza.Visible = False
            If IslapTimeEnabled Then
                lbl_Cron_Giro.Text = Tempo
                lbl_Cron_Giro.Visible = True
            End If

            _IsSomeDataToHide = True
            Me.Refresh()
        End If
    End Sub

    Private Sub ShowExtraTimersData(ByVal Giro As String, ByVal Tempo As String)

        ShowTimerGiro(Giro, Tempo)

        If isVelocityEnabled Then

            lbl_Cron_Velocità.Text = Cron.velocità
            ' A speed text containing INFINITO, compared in upper case at a position after its
            ' first character, is blanked and hidden, not shown.
            If lbl_Cron_Velocità.Text.ToUpper.IndexOf("INFINITO") > 0 Then
                lbl_Cron_Velocità.Text = ""
                lbl_Cron_Velocità.Visible = False
            Else
                lbl_Cron_Velocità.Visible = True

            End If
        End If

        _IsSomeDataToHide = True
        Me.Refresh()


    End Sub

    Private Sub ShowTimersGiroDiff(ByVal Tempo As String)

        ' Does not repaint by itself; the new text appears at the next repaint or at the frame
        ' composed later in the same tick.
        If isGiroDiffEnabled Then
            lbl_Cron_Velocità.Visible = True
            lbl_Cron_Velocità.Text = Tempo
        End If

        _IsSomeDataToHide = True


    End Sub

    Public IsRK_Enabled As Boolean
    Public Sub SetRKEnable(ByVal eRK As Boolean, ByVal eRK1 As Boolean, ByVal eRK2 As Boolean, ByVal eRK3 As Boolean)
        ' The record-enable state is read from the main form's record options, and
        ' int_setFormBitmap checks it before drawing any record row.
        IsRK_Enabled = MainForm.Prm_Record.IsRecordEnabled

    End Sub
    Public Sub showHideSingleRecord(ByVal i As Integer, ByVal isShow As Boolean)

        ' Values 1 to 3 address one record row; any other value, such as 0, applies the same
        ' request to all three rows through recursion.
        Select Case i

            Case 1
                ' A request to show is turned into a hide when the row's value text is blank or
                ' that row is switched off in the settings. For example, (0, True) with lbl_RK2
                ' blank shows rows 1 and 3 and hides row 2.
                If (lbl_RK1.Text.Trim = "") Or (Not My.Settings.IsMostraRecord1) Then
                    isShow = False
                End If
                lbl_RK1.Visible = isShow
                lbl_TR1.Visible = isShow

            Case 2
                If (lbl_RK2.Text.Trim = "") Or (Not My.Settings.IsMostraRecord2) Then
                    isShow = False
                End If
                lbl_RK2.Visible = isShow
                lbl_TR2.Visible = isShow

            Case 3
                If (lbl_RK3.Text.Trim = "") Or (Not My.Settings.IsMostraRecord3) Then
                    isShow = False
                End If
                lbl_RK3.Visible = isShow
                lbl_TR3.Visible = isShow

            Case Else

                showHideSingleRecord(1, isShow)
                showHideSingleRecord(2, isShow)
                showHideSingleRecord(3, isShow)


        End Select

    End Sub

    Public Sub showHideSingleRecord(ByVal i As Integer, ByVal isShow As Boolean, ByVal g As Gara)

        ' Fills the record texts from the race first, so the blank-text check that follows sees
        ' the new values.
        SetRecords(g)
        showHideSingleRecord(i, isShow)

    End Sub

    Public Sub ShowRecords(ByVal g As Gara)
        ' Hides all rows first, then fills them; the overload called next fills them again before
        ' showing every row that has text and is enabled.
        HideRecords()
        SetRecords(g)
        showHideSingleRecord(0, True, g)

    End Sub

    Public Sub HideRecords()
        showHideSingleRecord(0, False)
    End Sub

    ''' <summary>
    ''' Only rows enabled in the settings are touched, and rows 1 to 3 read entries 0 to 2 of the
    ''' race's record list. Layout is applied before the text, so when every configured width is
    ''' zero, the width is measured from the text the labels held before SetSingleRK replaces it.
    ''' </summary>
    Public Sub SetRecords(ByVal pgara As Gara)
        If My.Settings.IsMostraRecord1 Then

            SetSingleRKFormat(lbl_TR1, My.Settings.RekLbl1_w, _
                         lbl_RK1, My.Settings.Rek1_w, _
                         My.Settings.Record1_X, My.Settings.Record1_Y, _
                        My.Settings.Record_Size, MainForm.Prm_Record)

            ' Visibility is settled later by showHideSingleRecord; SetSingleRK only hides a row
            ' that has nothing to show.
            If Not SetSingleRK(lbl_TR1, lbl_RK1, pgara._RK.Records(0), MainForm.Prm_Record.Record_Description1) Then
            End If
        End If

        If My.Settings.IsMostraRecord2 Then
            SetSingleRKFormat(lbl_TR2, _
                              My.Settings.RekLbl2_w, _
                              lbl_RK2, _
                              My.Settings.Rek2_w, _
                              My.Settings.Record2_X, _
                              My.Settings.Record2_Y, _
                              My.Settings.Record_Size, _
                              MainForm.Prm_Record)


            If Not SetSingleRK(lbl_TR2, lbl_RK2, pgara._RK.Records(1), MainForm.Prm_Record.Record_Description2) Then
            End If
        End If

        If My.Settings.IsMostraRecord3 Then

            SetSingleRKFormat(lbl_TR3, My.Settings.RekLbl3_w, _
                              lbl_RK3, My.Settings.Rek3_w, _
                              My.Settings.Record3_X, _
                              My.Settings.Record3_Y, _
                              My.Settings.Record_Size, MainForm.Prm_Record)

            If Not SetSingleRK(lbl_TR3, lbl_RK3, pgara._RK.Records(2), MainForm.Prm_Record.Record_Description3) Then
            End If
        End If

    End Sub

    Private Function SetSingleRK(ByRef lblTR As b_Label, ByRef lblRK As b_Label, ByVal r As OfficialRecord, _
                                 ByVal ExtLabelText As String) As Boolean
        ' Fills one record row. The value is cleared first, so a record with no type leaves the
        ' value empty and both labels hidden; the title is type plus category unless a non-blank
        ' custom description replaces it. True means a non-blank performance is now in the value
        ' label, but the labels are not made visible here.
        lblRK.Text = ""
        If r.TipoRecord.Trim <> "" Then

            lblTR.Text = r.TipoRecord + r.categoria
            If ExtLabelText.Trim <> "" Then lblTR.Text = ExtLabelText.Trim
            lblRK.Text = r.Prestazione

            If lblRK.Text.Trim = "" Then
                lblRK.Visible = False
                lblTR.Visible = False
                Return False
            Else
                Return True

            End If
        Else
            lblRK.Visible = False
            lblTR.Visible = False
            Return False

        End If


    End Function
    ''' <summary>
    ''' Lays out one record row. The title and value fonts come from the settings, and each falls
    ''' back to Courier New at the record size, with a message box, when it cannot be created.
    ''' </summary>
    Public Sub SetSingleRKFormat(ByRef l As b_Label, ByVal slen As Integer, _
                                 ByRef r As b_Label, ByVal rlen As Integer, _
                                 ByVal x As Integer, ByVal y As Integer, _
                                 ByVal fntSize As Integer, ByVal p As Prm_OpzioniRecord)

        Dim fnt_RK As Font = Nothing, fnt_L_RK As Font = Nothing
        Try
            If My.Settings.RK_IsBold Then
                fnt_RK = New Font(My.Settings.RK_FontName, fntSize, FontStyle.Bold)
            Else
                fnt_RK = New Font(My.Settings.RK_FontName, fntSize, FontStyle.Regular)
            End If
        Catch ex As Exception
            fnt_RK = New Font("Courier New", fntSize, FontStyle.Regular)
            MsgBox("il font scelto non è supportato ! ... impostato default")
        End Try

        Try
            If My.Settings.LRK_IsBold Then
                fnt_L_RK = New Font(My.Settings.LRK_FontName, My.Settings.lRK_FontSize, FontStyle.Bold)
            Else
                fnt_L_RK = New Font(My.Settings.LRK_FontName, My.Settings.lRK_FontSize, FontStyle.Regular)
            End If
        Catch ex As Exception
            fnt_L_RK = New Font("Courier New", fntSize, FontStyle.Regular)
            MsgBox("il font scelto non è supportato ! ... impostato default")
        End Try

        Dim tmpStrDim As SizeF
        ' The incoming width arguments are replaced: calcMaxSize returns the largest configured
        ' width over all three rows, so every row gets the same width. For example, widths of 120,
        ' 0 and 90 give 120 for all rows, and only when all three are zero is the label's current
        ' text measured.
        tmpStrDim = calcMaxSize(r.Text, fnt_RK, My.Settings.Rek1_w, My.Settings.Rek2_w, My.Settings.Rek3_w)
        rlen = CType(tmpStrDim.Width, Integer)

        tmpStrDim = calcMaxSize(l.Text, fnt_L_RK, My.Settings.RekLbl1_w, My.Settings.RekLbl2_w, My.Settings.RekLbl3_w)
        slen = CType(tmpStrDim.Width, Integer)

        l.AutoSize = False
        r.AutoSize = False
        l.Font = fnt_L_RK
        r.Font = fnt_RK
        l.Width = slen
        r.Width = rlen
        l.Height = fnt_L_RK.Height
        r.Height = fnt_RK.Height

        ' The value label is placed right after its title on the same line. For example, x = 50
        ' and a title width of 200 put the value at 250.
        l.Left = x
        r.Left = l.Width + x
        l.Top = y
        r.Top = y
    End Sub

    ''' <summary>
    ''' Returns the largest of three integers; on a tie the later argument wins, which gives the
    ''' same value.
    ''' </summary>
    Private Function int_max(ByVal i1 As Integer, ByVal i2 As Integer, ByVal i3 As Integer) As Integer
        If i1 > i2 Then
            If i1 > i3 Then
                int_max = i1
            Else
                int_max = i3
            End If
        Else
            If i2 > i3 Then
                int_max = i2
            Else
                int_max = i3
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns a size whose width is the largest of the three configured widths. Only when that
    ''' largest width is zero is the string measured, on a temporary 100 by 100 bitmap, so the
    ''' returned height is the measured height in that case and zero otherwise. Callers therefore
    ''' set label heights from the font afterwards.
    ''' </summary>
    Private Function calcMaxSize(ByVal s As String, ByVal f As Font, ByVal w1 As Integer, ByVal w2 As Integer, ByVal w3 As Integer) As SizeF

        Dim tmpStrDim As New SizeF
        Dim max_len As Integer
        Dim b As Graphics = Nothing
        Dim bmp As Bitmap = Nothing


        max_len = int_max(w1, w2, w3)

        If max_len = 0 Then
            bmp = New Bitmap(100, 100)
            b = Graphics.FromImage(bmp)
            tmpStrDim = b.MeasureString(s, f)

            b.Dispose()
            bmp.Dispose()
            max_len = CType(tmpStrDim.Width, Integer)

        End If
        tmpStrDim.Width = max_len
        Return tmpStrDim

    End Function

    ''' <summary>
    ''' Re-applies the layout of all three record rows whether or not they are enabled; the argument
    ''' is not read, and the main form's record options are passed in its place.
    ''' </summary>
    Public Sub SetRK(ByVal p As Prm_OpzioniRecord)
        SetSingleRKFormat(lbl_TR1, My.Settings.RekLbl1_w, _
                          lbl_RK1, My.Settings.Rek1_w, _
                          My.Settings.Record1_X, My.Settings.Record1_Y, _
                          My.Settings.Record_Size, MainForm.Prm_Record)

        SetSingleRKFormat(lbl_TR2, My.Settings.RekLbl2_w, _
                          lbl_RK2, My.Settings.Rek2_w, _
                          My.Settings.Record2_X, My.Settings.Record2_Y, _
                          My.Settings.Record_Size, MainForm.Prm_Record)

        SetSingleRKFormat(lbl_TR3, My.Settings.RekLbl3_w, _
                          lbl_RK3, My.Settings.Rek3_w, _
                          My.Settings.Record3_X, My.Settings.Record3_Y, _
                          My.Settings.Record_Size, MainForm.Prm_Record)

    End Sub

    ''' <summary>
    ''' Lays out and styles the timing labels from the given positions and font size, and also sets
    ''' the image paths and colours of the record labels.
    ''' </summary>
    Public Sub setCron(ByVal c_x As Integer, ByVal c_y As Integer, _
                       ByVal g_x As Integer, ByVal g_y As Integer, _
                       ByVal v_x As Integer, ByVal v_y As Integer, _
                       ByVal fntSize As Integer)
        Dim c As System.Drawing.Color
        Dim fn As Font = Nothing

        Try
            If My.Settings.Cron_IsBold Then
                fn = New Font(My.Settings.Cron_FontName, fntSize, FontStyle.Bold)
            Else
                fn = New Font(My.Settings.Cron_FontName, fntSize, FontStyle.Regular)
            End If
        Catch ex As Exception
            fn = New Font("Courier New", fntSize, FontStyle.Regular)
            MsgBox("il font scelto non è supportato ! ... impostato default")
        End Try


        Dim tmpDim As SizeF


        ' The sample text sets the common size of the clock, speed and lap labels only when the
        ' three configured widths are all zero; otherwise the widest configured width is used.
        tmpDim = calcMaxSize("5:55:55.555", fn, My.Settings.Cron_w, My.Settings.Vel_w, My.Settings.Giro_w)

        lbl_Cron.Left = c_x
        lbl_Cron.Top = c_y
        ' The distance label ends exactly at g_x, where the lap label begins. For example, g_x =
        ' 400 and a width of 90 put its left edge at 310; it is placed again after it is resized
        ' below.
        lbl_Cron_GiriDistanza.Left = g_x - lbl_Cron_GiriDistanza.Width
        lbl_Cron_GiriDistanza.Top = g_y
        lbl_Cron_Velocità.Left = v_x
        lbl_Cron_Velocità.Top = v_y
        lbl_Cron_Giro.Left = g_x
        lbl_Cron_Giro.Top = g_y

        lbl_Cron.AutoSize = False
        lbl_Cron_Velocità.AutoSize = False
        lbl_Cron_Giro.AutoSize = False

        lbl_Cron.Size = tmpDim.ToSize
        lbl_Cron_Velocità.Size = tmpDim.ToSize
        lbl_Cron_Giro.Size = tmpDim.ToSize

        lbl_Cron.Font = fn

        lbl_Cron_Giro.Font = fn
        lbl_Cron_GiriDistanza.Font = fn
        lbl_Cron_Velocità.Font = fn
        ' Heights are set from the font because the size taken from calcMaxSize has zero height
        ' whenever a configured width was used.
        lbl_Cron.Height = fn.Height
        lbl_Cron_Giro.Height = fn.Height
        lbl_Cron_Velocità.Height = fn.Height
        lbl_Cron_GiriDistanza.Height = fn.Height
        ' Disposes the old shared font only when it is a different instance, since the labels now
        ' reference the new one.
        If Not _CronFont Is Nothing AndAlso Not _CronFont Is fn Then _CronFont.Dispose()
        _CronFont = fn

        ' All widths are zero here, so the sample is always measured, which sizes the distance
        ' label to fit a five-digit distance in this font.
        tmpDim = calcMaxSize("10000mt", fn, 0, 0, 0)
        lbl_Cron_GiriDistanza.AutoSize = False
        lbl_Cron_GiriDistanza.Size = tmpDim.ToSize
        lbl_Cron_GiriDistanza.Left = g_x - lbl_Cron_GiriDistanza.Width

        Dim ImagePath As String

        ImagePath = My.Settings.Cron_ImagePath
        lbl_Cron.imgPath = ImagePath
        lbl_Cron_GiriDistanza.imgPath = ImagePath
        lbl_Cron_Giro.imgPath = ImagePath
        lbl_Cron_Velocità.imgPath = ImagePath


        ImagePath = My.Settings.RK_ImagePath
        lbl_TR1.imgPath = ImagePath


        lbl_TR2.imgPath = ImagePath


        lbl_TR3.imgPath = ImagePath


        ImagePath = My.Settings.LRK_ImagePath
        lbl_RK1.imgPath = ImagePath


        lbl_RK2.imgPath = ImagePath


        lbl_RK3.imgPath = ImagePath

        ' Colour settings are six hex digits in RRGGBB order, parsed two at a time with full
        ' opacity. For example, FF8000 gives red 255, green 128, blue 0. A shorter string or
        ' non-hex digits throw, and the exception is not caught here.
        c = System.Drawing.Color.FromArgb(255, Integer.Parse(My.Settings.RK_FontForeColor.Substring(0, 2), Globalization.NumberStyles.AllowHexSpecifier), Integer.Parse(My.Settings.RK_FontForeColor.Substring(2, 2), Globalization.NumberStyles.AllowHexSpecifier), Integer.Parse(My.Settings.RK_FontForeColor.Substring(4, 2), Globalization.NumberStyles.AllowHexSpecifier))
        lbl_RK1.ForeColor = c
        lbl_RK2.ForeColor = c
        lbl_RK3.ForeColor = c

        c = System.Drawing.Color.FromArgb(255, Integer.Parse(My.Settings.LRK_FontForeColor.Substring(0, 2), Globalization.NumberStyles.AllowHexSpecifier), Integer.Parse(My.Settings.LRK_FontForeColor.Substring(2, 2), Globalization.NumberStyles.AllowHexSpecifier), Integer.Parse(My.Settings.LRK_FontForeColor.Substring(4, 2), Globalization.NumberStyles.AllowHexSpecifier))
        lbl_TR1.ForeColor = c
        lbl_TR2.ForeColor = c
        lbl_TR3.ForeColor = c

        c = System.Drawing.Color.FromArgb(255, Integer.Parse(My.Settings.Cron_FontForeColor.Substring(0, 2), Globalization.NumberStyles.AllowHexSpecifier), Integer.Parse(My.Settings.Cron_FontForeColor.Substring(2, 2), Globalization.NumberStyles.AllowHexSpecifier), Integer.Parse(My.Settings.Cron_FontForeColor.Substring(4, 2), Globalization.NumberStyles.AllowHexSpecifier))
        lbl_Cron.ForeColor = c
        lbl_Cron_GiriDistanza.ForeColor = c
        lbl_Cron_Giro.ForeColor = c
        lbl_Cron_Velocità.ForeColor = c

        ' The big clock's background takes the colour stored in the TrasparencyKey setting.
        lblBigCron.BackColor = My.Settings.TrasparencyKey

    End Sub

    Public Sub initLbl()
        lbl_Cron.Text = "     0.00"
        lbl_Cron_GiriDistanza.Text = ""
        lbl_Cron_Giro.Text = ""
        lbl_Cron_Velocità.Text = ""

        WB2_OUT.SendToBack()

    End Sub
    ''' <summary>
    ''' True while the large full-width clock is shown; the timer tick and frame composition then
    ''' handle only lblBigCron.
    ''' </summary>
    Dim IsBigTime As Boolean
    Public Sub hideBigCron()
        lblBigCron.Visible = False
        If Not Cron Is Nothing Then
            ' The flag is forced on so that hideExtraTimersData really hides the extra labels,
            ' even if nothing was recorded as shown.
            _IsSomeDataToHide = True
            hideExtraTimersData()
            HideRecords()
        End If
        IsBigTime = False

    End Sub
    Public Sub ShowBigCron()
        Dim tH As Integer
        ' The big clock uses a pixel font one sixth of the form's height, spans the full width and
        ' starts at mid-height. For example, a form 720 pixels high gets a 120-pixel font at top
        ' 360.
        tH = CType(Me.Height / 6, Integer)
        hideCron()
        _IsSomeDataToHide = True
        hideExtraTimersData()
        HideRecords()

        lblBigCron.Left = 0
        lblBigCron.Top = CType(Me.Height / 2, Integer)
        lblBigCron.Width = Me.Width
        lblBigCron.Font = New Font("Arial", tH, GraphicsUnit.Pixel)
        lblBigCron.Height = lblBigCron.Font.GetHeight + 10
        lblBigCron.TextAlign = ContentAlignment.TopCenter

        lblBigCron.Visible = True

        lblBigCron.BringToFront()
        IsBigTime = True

    End Sub
    Public Sub hideCron()
        lbl_Cron.Visible = False
        If Not Cron Is Nothing Then
            _IsSomeDataToHide = True
            hideExtraTimersData()


        End If
        HideRecords()
        ' Repaints and pumps pending messages so the hidden state is on screen before the caller
        ' continues; clearing IsShown then stops the tick from showing extra data again.
        Me.Refresh()
        Application.DoEvents()

        IsShown = False
    End Sub
    Public Sub ShowCron()
        lbl_Cron.Visible = True
        lbl_Cron.BringToFront()
        IsShown = True
    End Sub
    ''' <summary>
    ''' Applies the timing layout stored in the settings; it runs on load and on every resize.
    ''' </summary>
    Public Sub setCron()

        setCron(My.Settings.Cron_X, _
                My.Settings.Cron_Y, _
                My.Settings.Giro_X, _
                My.Settings.Giro_Y, _
                My.Settings.Vel_X, _
                My.Settings.Vel_Y, _
                My.Settings.Cron_FontSize)
    End Sub


    ''' <summary>
    ''' Option flags that gate each kind of extra timing data; all are switched on when the form
    ''' loads.
    ''' </summary>
    Public IslapTimeEnabled, IsPartialTimeEnabled, isVelocityEnabled, isLapToFinishCountEnabled, isGiroDiffEnabled As Boolean

    Private Sub FrmLayer3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts with no timer attached, which also stops Timer1 until a Cron is assigned.
        IsCronAvailable = False
        IsPartialTimeEnabled = True
        IslapTimeEnabled = True
        isLapToFinishCountEnabled = True
        isGiroDiffEnabled = True
        isVelocityEnabled = True

        setCron()

        lbl_TR1.Text = ""
        lbl_RK1.Text = ""

        lbl_TR2.Text = ""
        lbl_RK2.Text = ""

        lbl_TR3.Text = ""
        lbl_RK3.Text = ""
        Me.Refresh()
    End Sub

    Delegate Sub CallDrawMe()
    Public Sub setFormBitmap()
        ' A frame is pushed only when DeckLink output is on and the main form's output object
        ' exists, and then only when no AVI is playing or AVI output to DeckLink is disabled.
        ' Composition is marshalled synchronously to the UI thread.
        If My.Settings.IsDeckLink And Not MainForm.kf Is Nothing Then
            If (Not MainForm.kf.IsAviPlayng Or Not My.Settings.IsAviDecklinkEnabled) Then
                If Me.InvokeRequired Then
                    Dim dm As New CallDrawMe(AddressOf int_setFormBitmap)
                    Me.Invoke(dm)
                Else
                    int_setFormBitmap()
                End If
            End If
        End If
    End Sub
    Dim paintct As Long
    Dim intpct As Long
    ''' <summary>
    ''' The static locals declared next, not the class fields with the same names, are the counters
    ''' this method uses.
    ''' </summary>
    Public Sub int_setFormBitmap()
        Static intpct As Long
        Static paintct As Long = 0
        SyncLock o_lock2

            Dim prmBMP As Bitmap = Nothing

            Try
                ' The frame is the form's client area.
                _r = Me.ClientRectangle
                ' A new bitmap starts fully transparent. The whole form is copied into it only on
                ' every second call; on the other calls the frame holds just the labels drawn
                ' below.
                prmBMP = New Bitmap(_r.Width, _r.Height, Imaging.PixelFormat.Format32bppPArgb)
                paintct += 1
                If paintct = 2 Then
                    Me.DrawToBitmap(prmBMP, _r)
                    paintct = 0
                End If

                If Not IsBigTime Then

                    Dim gx As Graphics = Graphics.FromImage(prmBMP)

                    gx.SmoothingMode = Drawing2D.SmoothingMode.None
                    gx.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
                    gx.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed

                    ' Labels are drawn in this order so that the main clock, drawn last, ends up
                    ' on top; each record value is drawn only together with its visible title.
                    If IsRK_Enabled Then
                        If lbl_TR1.Visible Then
                            lbl_TR1.drawtoGraphics(gx, New Rectangle(lbl_TR1.Location, lbl_TR1.Size))
                            lbl_RK1.drawtoGraphics(gx, New Rectangle(lbl_RK1.Location, lbl_RK1.Size))
                        End If

                        If lbl_TR2.Visible Then
                            lbl_TR2.drawtoGraphics(gx, New Rectangle(lbl_TR2.Location, lbl_TR2.Size))
                            lbl_RK2.drawtoGraphics(gx, New Rectangle(lbl_RK2.Location, lbl_RK2.Size))
                        End If

                        If lbl_TR3.Visible Then
                            lbl_TR3.drawtoGraphics(gx, New Rectangle(lbl_TR3.Location, lbl_TR3.Size))
                            lbl_RK3.drawtoGraphics(gx, New Rectangle(lbl_RK3.Location, lbl_RK3.Size))
                        End If

                    End If

                    If lbl_Cron_Giro.Visible Then
                        lbl_Cron_Giro.drawtoGraphics(gx, New Rectangle(lbl_Cron_Giro.Location, lbl_Cron_Giro.Size))
                    End If

                    If lbl_Cron_Velocità.Visible Then
                        lbl_Cron_Velocità.drawtoGraphics(gx, New Rectangle(lbl_Cron_Velocità.Location, lbl_Cron_Velocità.Size))
                    End If

                    If lbl_Cron_GiriDistanza.Visible Then
                        lbl_Cron_GiriDistanza.drawtoGraphics(gx, New Rectangle(lbl_Cron_GiriDistanza.Location, lbl_Cron_GiriDistanza.Size))
                    End If

                    If lbl_Cron.Visible Then lbl_Cron.drawtoGraphics(gx, New Rectangle(lbl_Cron.Location, lbl_Cron.Size))


                    gx.Flush()
                    gx.Dispose()


                Else
                    ' In big-time mode the frame carries only the large clock.
                    If lblBigCron.Visible Then lblBigCron.DrawToBitmap(prmBMP, New Rectangle(lblBigCron.Location, lblBigCron.Size))

                End If

                ' The frame is disposed in the Finally block right after this call, so the
                ' receiver must copy what it needs before returning. Any exception, including one
                ' from an unset callback, is swallowed and that frame is dropped.
                _CallBack.Invoke(prmBMP)

            Catch ex As Exception
            Finally
                If Not prmBMP Is Nothing Then
                    intpct += 1 : prmBMP.Dispose() : prmBMP = Nothing
                    ' A full garbage collection is forced after every 101 disposed frames, and the
                    ' count then restarts.
                    If intpct > 100 Then GC.Collect() : intpct = 0
                End If
            End Try

        End SyncLock
    End Sub

    Private Sub FrmLayer3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    End Sub

    Private Sub FrmLayer3_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The layout is recomputed from the settings on every resize; the positions are absolute
        ' values and do not scale with the form.
        setCron()
    End Sub
    Private Sub lbl_Cron_Velocità_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles lbl_Cron_Velocità.Click

    End Sub
    Private Sub lblBigCron_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblBigCron.Click

    End Sub
End Class

' Drives a graphics output built from two sources: a scene object (Sigma_Scene) that receives
' every template, paging, record and video call, and an optional timing source (Cronometraggio)
' whose race events feed an on-screen clock layer. Frames are pulled through TickPaint, which is
' handed as a callback either to a window emulator or to a graph controller that is created only
' when DeckLink output is enabled. A normal tick renders the whole scene, while a high-speed tick
' renders only the clock. Timing events arrive in Cron_Data_Received and become scene calls
' according to the switches set in setItemToDisplay, and Sigma_Cron_Layer turns those events into
' placeholder dictionaries. The timing methods do nothing until Cron_Link has created a timing
' source, and video play or stop requests take effect only on the next normal tick.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports commonObj
Imports zenriTor
Imports Crono
Public Class RALNEVO_OUTPUT_Controller
    ''' <summary>
    ''' Capture object owned by this controller; StartCapture replaces it, and dispose_CaptureObj
    ''' releases it and sets it back to Nothing.
    ''' </summary>
    Private m_Capture_obj As captureobject = Nothing
    ''' <summary>
    ''' Every display, paging, record and video call is forwarded to this scene, which the
    ''' constructor creates.
    ''' </summary>
    Public m_Scene_Manager As Sigma_Scene
    ''' <summary>
    ''' Becomes True only after Cron_Link has found both the CRON layer and its ctl_Cron01 item;
    ''' process_Cron does nothing while it is False.
    ''' </summary>
    Dim m_IsCronAvailable As Boolean = False

    ''' <summary>
    ''' Created in FrameGenerator_Start only when DeckLink output is enabled and stays Nothing
    ''' otherwise, which is why Stop and dispose test it first.
    ''' </summary>
    Private m_GSSF_FrameGenerator As GSSF_Graph_Controller



    ''' <summary>
    ''' Set by FrameEmulator_Start and cleared by FrameEmulator_Stop; the position, tick and bitmap
    ''' calls do nothing while it is Nothing.
    ''' </summary>
    Private ralnevo_frame_generator_emulator As FrameGenerator_Emulator

    Dim m_Cron_Manager As Cronometraggio
    Private m_ImgTemplatePath As String = ""


    Private m_KeyColor As Color
    Private m_FillColor As Color
    Private m_IsDecklinkEnabled As Boolean = False


    Private m_isAviDeckLinkEnabled As Boolean
    'per frame emulator
    Private m_Scene_Resolution As Size
    ''' <summary>
    ''' Output frame rate; setImgPthFromSize may overwrite it with 25 for known resolutions before
    ''' the constructor stores it here.
    ''' </summary>
    Private m_GSSF_Fps As Byte
    Private m_Scene_Fps_Noop As Byte
    Private m_isInternalKeying As Boolean
    Private m_isVideoWindowEnabled As Boolean
    Private m_VideoWindowsLocation As Point
    Private m_RetainFrames As Byte
    Private m_def_AlphaLevel As Byte
    Private m_DefLanguage As Integer
    ''' <summary>
    ''' Equals the scene resolution when DeckLink is enabled, otherwise the target size given to the
    ''' constructor; process_Cron scales the clock whenever it differs from the draw size.
    ''' </summary>
    Private m_target_resolution As Size

    Private m_Def_Language As Integer = 0
    Private s_BMP As Bitmap

    Private mp3Player As PlayMp3
    ''' <summary>
    ''' Pending-request flags: PlayVideo and StopVideo only set them, and TickPaint acts on them and
    ''' clears them on its next normal tick.
    ''' </summary>
    Private isAvitoPlay As Boolean
    Private Avi_FileName As String
    Private avi_hdl As IntPtr
    Private isAviToStop As Boolean
    Private AVI_SrcSize As Size

    Dim layer_Cron As Grf_Layer
    ''' <summary>
    ''' Last clock text and raw data, exposed through Cron_Timer_Out and Cron_Msg_Out and refreshed
    ''' by process_Cron and by the reset events.
    ''' </summary>
    Private m_Cron_Timer_out As String = ""
    Private m_Cron_msg_out As String = ""
    ''' <summary>
    ''' Local copies of the switches from setItemToDisplay; Cron_Data_Received and process_Cron read
    ''' them to decide what to show.
    ''' </summary>
    Private m_IsPassaggioEnabled As Boolean
    Private m_IsGiroEnabled As Boolean
    Private m_IsVelocitaEnabled As Boolean
    Private m_IsLapToGo As Boolean
    ''' <summary>
    ''' Kept only here and not forwarded to the scene; it selects the gap text at the finale and the
    ''' GIRODIFF template at a stop event.
    ''' </summary>
    Private m_isDistaccoEnabled As Boolean = False
    Private m_isShowVel799Enabled As Boolean = False
    ''' <summary>
    ''' Public switch read only by the running lap-time event; while it is False those events show
    ''' nothing.
    ''' </summary>
    Public isShowLap As Boolean = False

#Region "Cron_Layer"
    ''' <summary>
    ''' Clock bitmap item and its text child, both taken from the CRON layer in Cron_Link; the
    ''' bitmap's visibility decides whether most clock events are displayed at all.
    ''' </summary>
    Public Cron_Ctl_B As Grf_BMP_Item = Nothing
    Public Cron_Ctl_T As Grf_Text = Nothing

    ''' <summary>
    ''' True until the scene reports its video complete; process_Cron calls the scene's own
    ''' isVideoPlaying check directly instead.
    ''' </summary>
    Public ReadOnly Property isvideoPlaying() As Boolean
        Get
            Return Not (m_Scene_Manager.isVideoComplete())
        End Get

    End Property

    Public ReadOnly Property Cron_Timer_Out() As String
        Get
            Return m_Cron_Timer_out

        End Get

    End Property
    Public ReadOnly Property Cron_Msg_Out() As String
        Get
            Return m_Cron_msg_out

        End Get

    End Property

    Public ReadOnly Property isDecklinkEnabled As Boolean
        Get
            Return m_IsDecklinkEnabled
        End Get
    End Property

    Public ReadOnly Property Cron() As Cronometraggio
        Get
            Return m_Cron_Manager
        End Get
    End Property
    Public ReadOnly Property IsCronAvailable() As Boolean
        Get
            Return m_IsCronAvailable
        End Get
    End Property
    ''' <summary>
    ''' Appends a resolution-specific image subfolder under png\ to the template path and, for each
    ''' recognised size, also sets fps to 25 through the ByRef argument. For example "C:\tpl" with
    ''' the HD size becomes "C:\tpl\png\19201080\". The third test pairs the SD height with the
    ''' SD169 width. Any other size yields just pth &amp; "png\" and leaves fps unchanged.
    ''' </summary>
    Private Function setImgPthFromSize(ByVal pth As String, ByVal res As Size, ByRef fps As Byte) As String
        Dim img_subPath As String = "png\"
        ' Adds the separator only when missing, so "C:\tpl" and "C:\tpl\" give the same result.
        If (Not pth.EndsWith("\")) Then
            pth &= "\"
        End If
        If (res.Height = GRF_ConstValues.RES_HD.Height And res.Width = GRF_ConstValues.RES_HD.Width) Then
            img_subPath &= "19201080\"
            fps = 25
        Else

            If (res.Height = GRF_ConstValues.RES_SD.Height And res.Width = GRF_ConstValues.RES_SD.Width) Then
                img_subPath &= "720576\"
                fps = 25
            Else
                If (res.Height = GRF_ConstValues.RES_SD.Height And res.Width = GRF_ConstValues.RES_SD169.Width) Then
                    img_subPath &= "960576\"
                    fps = 25

                End If

            End If

        End If
        Return pth & img_subPath
    End Function

    ''' <summary>
    ''' Shows the clock bitmap item; Cron_Start calls this right after starting the timer.
    ''' </summary>
    Public Sub ShowCron()
        Grf_Base.showCtl(Cron_Ctl_B)

    End Sub


    Public Sub HideCron()
        Grf_Base.hidectl(Cron_Ctl_B)

    End Sub

    ''' <summary>
    ''' Replaces any existing timing source: the old one is disposed, a new one is built with
    ''' Cron_Data_Received as its callback, and the clock items are looked up in the deserialized
    ''' CRON layer. Availability becomes True only when ctl_Cron01 is found; the txt_Cron lookup is
    ''' not tested, so Cron_Ctl_T can still be Nothing. The clock starts hidden until Cron_Start
    ''' shows it.
    ''' </summary>
    Sub Cron_Link(ByVal Cron_ProviderName As String, ByVal cron_ProviderSettings As String)
        Me.Cron_Dispose()
        m_IsCronAvailable = False
        m_Cron_Manager = New Cronometraggio(Cron_ProviderName, AddressOf Cron_Data_Received, cron_ProviderSettings)
        If Not (m_Cron_Manager Is Nothing) Then

            layer_Cron = Grf_Scene.DeserializeLayer("CRON")
            If Not (layer_Cron Is Nothing) Then
                Cron_Ctl_B = layer_Cron.get_Grf_Item("ctl_Cron01")
                If Not (Cron_Ctl_B Is Nothing) Then
                    Cron_Ctl_T = Cron_Ctl_B.get_Grf_Item("txt_Cron")
                    m_IsCronAvailable = True
                    HideCron()
                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Clears availability before disposing so process_Cron stops using the old manager; with
    ''' nothing linked it only resets the flag.
    ''' </summary>
    Sub Cron_Dispose()
        m_IsCronAvailable = False
        If Not (m_Cron_Manager Is Nothing) Then
            m_Cron_Manager.Dispose()

        End If
        m_Cron_Manager = Nothing

    End Sub
    ''' <summary>
    ''' Starts timing with the race code, distance, pass list and track length, then shows the
    ''' clock; does nothing when no timing source is linked.
    ''' </summary>
    Sub Cron_Start(ByVal p_Gara_Codice As String, ByVal p_Gara_Distanza As Integer, ByVal p_gara_CorsePassaArray() As String, ByVal p_LunghezzaPista As Integer)
        If Not (m_Cron_Manager Is Nothing) Then
            m_Cron_Manager.Cron_Start(p_Gara_Codice, p_Gara_Distanza, p_gara_CorsePassaArray, p_LunghezzaPista)
            ShowCron()
        End If
    End Sub

    Sub Cron_Stop()
        If Not (m_Cron_Manager Is Nothing) Then
            m_Cron_Manager.Cron_Stop()

        End If
    End Sub


    Sub Cron_Pause()
        If Not (m_Cron_Manager Is Nothing) Then
            m_Cron_Manager.Cron_Pause()

        End If

    End Sub


    Sub CronResume()
        If Not (m_Cron_Manager Is Nothing) Then
            m_Cron_Manager.CronResume()

        End If
    End Sub

    ''' <summary>
    ''' After resetting the timing source, puts the pass text back into the clock label when the
    ''' label exists.
    ''' </summary>
    Sub Reset_Cron()
        If Not (m_Cron_Manager Is Nothing) Then
            m_Cron_Manager.Cron_Reset()
            If Not (Cron_Ctl_T Is Nothing) Then Cron_Ctl_T.text = Cron.cron_Passaggio
        End If
    End Sub

    ''' <summary>
    ''' Same as ShowCron; HideBigCron likewise ends in HideCron through HideCronometro.
    ''' </summary>
    Sub ShowBigCron()

        ShowCron()

    End Sub


    Sub HideBigCron()

        HideCronometro()
    End Sub


    ''' <summary>
    ''' Forwards every switch except distacco to the scene, then keeps local copies so the event
    ''' handler and the clock renderer use the same settings.
    ''' </summary>
    Sub setItemToDisplay(ByVal p_IsVelocitaEnabled As Boolean, ByVal p_isPassaggioEnabled As Boolean, ByVal p_IsGiroEnabled As Boolean, ByVal p_IsLapToGo As Boolean, ByVal p_FinalLabel As String, ByVal p_Giro_Label As String, ByVal p_IsDistaccoEnabled As Boolean, ByVal p_isShowVel799 As Boolean)
        m_Scene_Manager.setItemToDisplay(p_IsVelocitaEnabled, p_isPassaggioEnabled, p_IsGiroEnabled, p_IsLapToGo, p_FinalLabel, p_Giro_Label, p_isShowVel799)
        m_IsPassaggioEnabled = p_isPassaggioEnabled
        m_IsGiroEnabled = p_IsGiroEnabled
        m_IsVelocitaEnabled = p_IsVelocitaEnabled
        m_IsLapToGo = p_IsLapToGo
        m_isDistaccoEnabled = p_IsDistaccoEnabled
        m_isShowVel799Enabled = p_isShowVel799
    End Sub

    Sub init_Cron_Layer(ByVal IsinitCron As Boolean, ByVal IsinitRK As Boolean, ByVal prm_opzioni As Prm_OpzioniRecord)
        m_Scene_Manager.init_Cron_Layer(IsinitCron, IsinitRK, prm_opzioni)
    End Sub
    ''' <summary>
    ''' Callback from the timing source. Most event types are displayed only when their matching
    ''' switch is on and the clock bitmap exists and is visible; when Cron_Ctl_B is Nothing the
    ''' visibility check is skipped and the event is dropped.
    ''' </summary>
    Private Sub Cron_Data_Received(ByVal p_data As Cron_InfoData)
        Select Case p_data.EventType
            Case (Cron_InfoData.eventTypeEnum.giro_Event)
                If (m_IsGiroEnabled And Cron_Ctl_B IsNot Nothing AndAlso Cron_Ctl_B.IsVisible) Then
                    m_Scene_Manager.DoDisplay_Cron_Extradata(p_data, "CRON_GIRO")
                End If

            ' Both reset kinds reset the timer, copy the new clock value to Cron_Timer_Out and
            ' clear Cron_Msg_Out; only rst_cron_event also hides the clock.
            Case (Cron_InfoData.eventTypeEnum.reset_event)
                Me.Reset_Cron()
                m_Cron_Timer_out = p_data.Cronometro
                m_Cron_msg_out = ""

            Case (Cron_InfoData.eventTypeEnum.rst_cron_event)
                Me.Reset_Cron()
                m_Cron_Timer_out = p_data.Cronometro
                m_Cron_msg_out = ""
                Me.HideCron()

            ' The finale is shown at most once: isFinaleShowed is set before the visibility test,
            ' so a stop event arriving while the clock is hidden still uses it up.
            Case (Cron_InfoData.eventTypeEnum.stp_event)

                If (Not Cron.isFinaleShowed) Then
                    Cron.isFinaleShowed = True
                    If (Cron_Ctl_B IsNot Nothing AndAlso Cron_Ctl_B.IsVisible) Then
                        ' Distances above 799 follow the velocity and gap switches; 800 takes this
                        ' branch, while 799 takes the else branch, which shows the speed only when
                        ' m_isShowVel799Enabled is on.
                        If (Cron.Distanza > 799) Then

                            ' With velocity on and gap off, the speed replaces the clock value in
                            ' p_data before display; with gap on, the GIRODIFF template is used
                            ' instead; with velocity off, only the gap switch shows anything.
                            If (m_IsVelocitaEnabled) Then
                                If (Not m_isDistaccoEnabled) Then
                                    p_data.Cronometro = p_data.Velocita
                                    m_Scene_Manager.DoDisplay_Cron_Extradata(p_data, "CRON_GIRO")
                                Else
                                    m_Scene_Manager.DoDisplay_Cron_Extradata(p_data, "CRON_GIRODIFF")
                                End If
                            Else
                                If (m_isDistaccoEnabled) Then
                                    m_Scene_Manager.DoDisplay_Cron_Extradata(p_data, "CRON_GIRO")
                                End If

                            End If
                        Else
                            If (m_isShowVel799Enabled) Then
                                p_data.Cronometro = p_data.Velocita
                                m_Scene_Manager.DoDisplay_Cron_Extradata(p_data, "CRON_GIRO")
                            End If

                        End If
                    End If
                End If

            Case (Cron_InfoData.eventTypeEnum.lapTime_running_event)
                If (m_IsGiroEnabled And Cron_Ctl_B IsNot Nothing AndAlso Cron_Ctl_B.IsVisible) Then
                    If (isShowLap) Then
                        ' A blank or "0" lap difference shows the plain lap template; any other
                        ' value, such as "+0.4", uses the template that includes the difference.
                        If (p_data.differenzaGiro.Trim = "" Or p_data.differenzaGiro.Trim = "0") Then
                            m_Scene_Manager.DoDisplay_Cron_Extradata(p_data, "CRON_GIRO")
                        Else
                            m_Scene_Manager.DoDisplay_Cron_Extradata(p_data, "CRON_GIRODIFF")
                        End If

                    End If

                End If
            Case (Cron_InfoData.eventTypeEnum.passaggio_Event)
                If (m_IsPassaggioEnabled And Cron_Ctl_B IsNot Nothing AndAlso Cron_Ctl_B.IsVisible) Then
                    m_Scene_Manager.DoDisplay_Cron_Extradata(p_data, "CRON_GIRO")
                End If

            ' Clears the extra clock lines whatever the switches or clock visibility.
            Case (Cron_InfoData.eventTypeEnum.HideCron_event)
                m_Scene_Manager.Hide_Cron_ExtraData()


            ' These event types produce no action here.
            Case (Cron_InfoData.eventTypeEnum.question_mark)


            Case (Cron_InfoData.eventTypeEnum.save_File)

            Case (Cron_InfoData.eventTypeEnum.start_event)

        End Select

    End Sub


#End Region

#Region "LAYER_STRADA"
    ''' <summary>
    ''' Forwards to the scene and returns its string result unchanged.
    ''' </summary>
    Function Layer_strada_start_reading(ByVal connstring As String, ByVal id As Integer, ByVal gara_id As String) As String
        Return m_Scene_Manager.Layer_strada_start_reading(connstring, id, gara_id)
    End Function

    Sub Layer_strada_stop_reading()
        m_Scene_Manager.Layer_strada_stop_reading()
    End Sub
#End Region

    Sub Set_Layer_Records(ByVal isVisible As Boolean, ByVal r As OfficialRecords, ByVal prm_opzioni_Record As Prm_OpzioniRecord)
        m_Scene_Manager.Set_Layer_Records(isVisible, r, prm_opzioni_Record)
    End Sub
    Sub Set_Record(ByVal is_RK1_Visible As Boolean, ByVal is_RK2_Visible As Boolean, ByVal is_RK3_Visible As Boolean, ByVal p_data As Dictionary(Of String, SubstDataElement))
        m_Scene_Manager.Set_Record(is_RK1_Visible, is_RK2_Visible, is_RK3_Visible, p_data)
    End Sub

    Sub DoDisplayTasti(ByVal p_Tasto As Tasto)
        m_Scene_Manager.DoDisplayTasti(p_Tasto)
    End Sub

    ''' <summary>
    ''' Stores the settings and creates the scene with the resolved template path. setImgPthFromSize
    ''' runs first because it may change GSSF_Fps, which is stored afterwards. With DeckLink
    ''' enabled, the target resolution is forced to the scene resolution and the AVI DeckLink switch
    ''' is honoured; otherwise the given target is used and that switch is forced off.
    ''' </summary>
    Public Sub New(ByVal Scene_Resolution As Size, ByVal GSSF_Fps As Byte, ByVal p_img_TemplatePath As String, ByVal Scene_Fps_Noop As Byte, ByVal p_isDecklinkEnabled As Boolean, ByVal isInternalKeying As Boolean, ByVal isVideoWindowEnabled As Boolean, ByVal p_VideoWindowsLocation As Point, ByVal p_RetainFrames As Byte, ByVal p_def_AlphaLevel As Byte, ByVal p_DefLanguage As Integer, ByVal target_resolution As Size, ByVal p_isAviDeckLinkEnbled As Boolean)
        m_KeyColor = Grf_Base.Def_keycolor
        m_FillColor = Grf_Base.Def_Backcolor

        p_img_TemplatePath = setImgPthFromSize(p_img_TemplatePath, Scene_Resolution, GSSF_Fps)

        m_Scene_Manager = New Sigma_Scene(Scene_Fps_Noop, Scene_Resolution, p_img_TemplatePath)
        m_Scene_Manager.Set_KeyColor(m_KeyColor)
        m_Scene_Resolution = Scene_Resolution
        m_GSSF_Fps = GSSF_Fps
        m_Scene_Fps_Noop = Scene_Fps_Noop
        m_IsDecklinkEnabled = p_isDecklinkEnabled
        If (m_IsDecklinkEnabled) Then
            m_target_resolution = Scene_Resolution
            m_isAviDeckLinkEnabled = p_isAviDeckLinkEnbled
        Else
            m_target_resolution = target_resolution
            m_isAviDeckLinkEnabled = False

        End If

        m_isInternalKeying = isInternalKeying
        m_isVideoWindowEnabled = isVideoWindowEnabled
        m_VideoWindowsLocation = p_VideoWindowsLocation
        m_RetainFrames = p_RetainFrames
        m_def_AlphaLevel = p_def_AlphaLevel
        m_DefLanguage = p_DefLanguage

    End Sub
    ''' <summary>
    ''' Renders only the clock layer. It runs only when a timing source is linked and no scene video
    ''' is playing; it advances the timer when the source is tick-driven, picks the label text, and
    ''' draws the layer either directly or scaled to the target size.
    ''' </summary>
    Sub process_Cron(ByVal g As Graphics, ByVal p_Drawsize As Size, ByVal p_target_Size As Size)
        If Me.IsCronAvailable Then
            If Not (m_Scene_Manager.isVideoPlaying) Then


                If (Cron.isCronSourceTimerTick) Then
                    Cron.Tick()

                End If
                If Not (Cron_Ctl_T Is Nothing) Then
                    If Cron_Ctl_B.IsVisible Then

                        ' Text choice: at the finale with gap on and a distance above 799, the
                        ' gap; at the finale after a reset, the running timer; at the finale
                        ' otherwise, the final time; before the finale, the running timer. Each
                        ' assignment happens only when the text differs.
                        If Cron.istempofinale Then
                            If m_isDistaccoEnabled And Cron.Distanza > 799 Then
                                If Cron_Ctl_T.text <> Cron.CronDistacco Then
                                    Cron_Ctl_T.text = Cron.CronDistacco
                                End If
                            Else


                                If Cron.isCronReset Then
                                    If Cron_Ctl_T.text <> Cron.CronTimer Then
                                        Cron_Ctl_T.text = Cron.CronTimer

                                    End If

                                Else
                                    If Cron_Ctl_T.text <> Cron.cronfinale Then
                                        Cron_Ctl_T.text = Cron.cronfinale

                                    End If


                                End If
                            End If

                        Else

                            If Cron_Ctl_T.text <> Cron.CronTimer Then
                                Cron_Ctl_T.text = Cron.CronTimer

                            End If

                        End If


                        ' Scaling happens only when the draw and target sizes differ and the draw
                        ' width is nonzero, which keeps the x division defined. Example: draw
                        ' 720x576 and target 1920x1080 give scales 2.667 and 1.875, so a layer at
                        ' (100,50) sized 200x40 lands at (267,94) sized 533x75 after CInt
                        ' rounding.
                        If ((p_Drawsize.Width <> p_target_Size.Width Or p_Drawsize.Height <> p_target_Size.Height) And p_Drawsize.Width <> 0) Then

                            Dim xScale = CDbl(p_target_Size.Width) / CDbl(p_Drawsize.Width)
                            Dim yScale = CDbl(p_target_Size.Height) / CDbl(p_Drawsize.Height)

                            ' The clock layer is rendered at its own position into an ARGB bitmap
                            ' that reaches the layer's far corner, then the layer's rectangle is
                            ' copied into the scaled rectangle on g. This local s_BMP hides the
                            ' field of the same name, and both the bitmap and g1 are disposed on
                            ' every tick.
                            Dim s_BMP As New Bitmap(layer_Cron.RelativePosition.X + layer_Cron.Size.Width, layer_Cron.RelativePosition.Y + layer_Cron.Size.Height, Imaging.PixelFormat.Format32bppArgb)
                            Dim g1 As Graphics = Graphics.FromImage(s_BMP)
                            layer_Cron.TickEvent(g1, p_Drawsize)
                            g1.Dispose()

                            Dim X_pos = CInt(layer_Cron.RelativePosition.X * xScale)
                            Dim Y_pos = CInt(layer_Cron.RelativePosition.Y * yScale)
                            Dim W_pos = CInt(layer_Cron.Size.Width * xScale)
                            Dim H_pos = CInt(layer_Cron.Size.Height * yScale)

                            g.DrawImage(s_BMP, New Rectangle(X_pos, Y_pos, W_pos, H_pos), New Rectangle(layer_Cron.RelativePosition.X, layer_Cron.RelativePosition.Y, layer_Cron.Size.Width, layer_Cron.Size.Height), GraphicsUnit.Pixel)
                            s_BMP.Dispose()


                        Else
                            ' With matching sizes the layer paints straight into g.
                            layer_Cron.TickEvent(g, p_Drawsize)

                        End If


                    Else

                    End If

                    ' Runs whether or not the clock is visible, as long as the text item exists,
                    ' so Cron_Timer_Out and Cron_Msg_Out keep following the timer while it is
                    ' hidden; they change only when the timer text changes.
                    If (m_Cron_Timer_out <> Cron.CronTimer) Then
                        m_Cron_Timer_out = Cron.CronTimer
                        m_Cron_msg_out = Cron.RawData
                    End If
                Else

                End If

            End If
        End If


    End Sub
    ''' <summary>
    ''' Frame callback shared by the emulator and the graph controller. A normal tick applies any
    ''' pending video play request, then any pending stop request, and then renders the whole scene;
    ''' a high-speed tick renders only the clock through process_Cron, scaled toward target_size.
    ''' </summary>
    Sub TickPaint(ByVal g As Graphics, ByVal p_dRawsize As Size, ByVal isHighSpeed As Boolean, ByVal target_size As Size)

        If (Not (isHighSpeed)) Then
            If (isAvitoPlay) Then
                int_PlayVideo(Avi_FileName, avi_hdl, AVI_SrcSize)
                isAvitoPlay = False
            End If
            If (isAviToStop) Then
                int_StopVideo()
                isAviToStop = False
            End If
            m_Scene_Manager.TickEvent(g, p_dRawsize)

        Else

            Me.process_Cron(g, p_dRawsize, target_size)
        End If

    End Sub
    ''' <summary>
    ''' Drives one normal frame at the scene resolution toward m_target_resolution; always returns
    ''' True.
    ''' </summary>
    Public Function Emulator_Tick(ByVal g As Graphics) As Boolean
        Me.TickPaint(g, m_Scene_Resolution, False, m_target_resolution)

        Return True

    End Function

    Sub frameEmulator_setPosition(ByVal frm_x As Integer, ByVal frm_y As Integer)
        If Not (ralnevo_frame_generator_emulator Is Nothing) Then
            ralnevo_frame_generator_emulator.frameEmulator_setPosition(frm_x, frm_y)
        End If

    End Sub


    ''' <summary>
    ''' Builds a new emulator with TickPaint as its paint callback and the key color as an ARGB
    ''' integer, and starts it with startTick(50); always returns True.
    ''' </summary>
    Public Function FrameEmulator_Start(ByVal frm_handle As IntPtr, ByVal frm_y As Integer, ByVal frm_x As Integer, ByVal frm_key As Color) As Boolean
        Dim key = frm_key.ToArgb
        ralnevo_frame_generator_emulator = New FrameGenerator_Emulator(m_Scene_Resolution, AddressOf TickPaint, m_target_resolution, frm_handle, frm_y, frm_x, key)

        ralnevo_frame_generator_emulator.startTick(50)

        Return True

    End Function
    ''' <summary>
    ''' Stops and drops the emulator; returns True even when none was running.
    ''' </summary>
    Public Function FrameEmulator_Stop() As Boolean

        If Not (ralnevo_frame_generator_emulator Is Nothing) Then
            ralnevo_frame_generator_emulator.stopTick()
            ralnevo_frame_generator_emulator = Nothing

        End If
        Return True

    End Function


    ''' <summary>
    ''' Has the emulator draw its image into g, with or without the clock; does nothing without an
    ''' emulator.
    ''' </summary>
    Public Function FrameEmulator_tick(ByVal g As Graphics, ByVal isDrawCron As Boolean) As Boolean
        If Not (ralnevo_frame_generator_emulator Is Nothing) Then
            ralnevo_frame_generator_emulator.DrawImage(g, isDrawCron)

        End If

        Return True

    End Function

    Public Sub FrameEmulator_SelectBitmap(ByVal bitmap As Bitmap, ByVal opacity As Integer)
        If Not (ralnevo_frame_generator_emulator Is Nothing) Then
            ralnevo_frame_generator_emulator.SelectBitmap(bitmap, opacity)
        End If

    End Sub


    ''' <summary>
    ''' The public overload uses the DeckLink setting from the constructor. Without DeckLink the
    ''' private overload creates nothing and returns False; with it, a new graph controller is built
    ''' with TickPaint as the frame callback and the result of Graph_Start is returned.
    ''' </summary>
    Public Function FrameGenerator_Start() As Boolean
        Return FrameGenerator_Start(Me.isDecklinkEnabled)
    End Function

    Private Function FrameGenerator_Start(ByVal isDecklinkEnabled As Boolean) As Boolean

        Dim result = False

        If isDecklinkEnabled Then
            m_GSSF_FrameGenerator = New GSSF_Graph_Controller(m_GSSF_Fps, m_Scene_Resolution, m_isInternalKeying, m_IsDecklinkEnabled, m_isVideoWindowEnabled, m_VideoWindowsLocation, AddressOf TickPaint, m_RetainFrames, m_def_AlphaLevel)
            If Not (m_GSSF_FrameGenerator Is Nothing) Then
                result = m_GSSF_FrameGenerator.Graph_Start()
            End If
        End If
        Return result
    End Function
    ''' <summary>
    ''' False when no graph controller exists, otherwise the result of Graph_Stop.
    ''' </summary>
    Public Function FrameGenerator_Stop() As Boolean
        Dim result = False
        If Not (m_GSSF_FrameGenerator Is Nothing) Then
            result = (m_GSSF_FrameGenerator.Graph_Stop())
        End If
        Return result
    End Function
    ''' <summary>
    ''' Stops the graph before disposing of it.
    ''' </summary>
    Sub FrameGenerator_dispose()
        Me.FrameGenerator_Stop()
        If Not (m_GSSF_FrameGenerator Is Nothing) Then
            m_GSSF_FrameGenerator.Dispose()
        End If

    End Sub


    Sub Hide_layersByGrp(ByVal Grp As String)
        m_Scene_Manager.HideData_by_Grp(Grp)

    End Sub

    ''' <summary>
    ''' Hides the data groups CENTRALE, SOTTOPANCIA and TICKER, then the clock and the REK records
    ''' group.
    ''' </summary>
    Sub hide_LayersALL()
        Hide_layersData()
        Hide_layersCron()


    End Sub
    Sub Hide_layersCron()
        Me.HideCronometro()
        Me.HideRecords()

    End Sub
    Sub Hide_layersData()
        Me.Hide_layersByGrp("CENTRALE")
        Me.Hide_layersByGrp("SOTTOPANCIA")
        Me.Hide_layersByGrp("TICKER")

    End Sub


    ''' <summary>
    ''' Shares TICKER with Hide_layersData but hides GENERIC instead of CENTRALE and SOTTOPANCIA.
    ''' </summary>
    Sub Hide_layersText()

        Me.Hide_layersByGrp("GENERIC")
        Me.Hide_layersByGrp("TICKER")
    End Sub
    Sub HideCronometro()
        Me.HideCron()
    End Sub
    Sub HideRecords()
        Me.Hide_layersByGrp("REK")
    End Sub

    Sub HideCorsaStrada()

        Me.Hide_layersByGrp("LEFTBOX")

    End Sub
    Sub HideLayerLeft()

        Me.Hide_layersByGrp("LEFT")

    End Sub

    Sub HideBox()

        Me.Hide_layersByGrp("BOX")
    End Sub

    Sub HideData(ByVal p_Target_Layer_ID As String, ByVal p_Template_Id As String)
        m_Scene_Manager.HideData(p_Template_Id)
    End Sub

    Sub DisplayData(ByVal p_Target_Layer_ID As String, ByVal p_Template_Id As String, ByVal p_Data As Dictionary(Of String, SubstDataElement), ByVal isForceVisible As Boolean)
        m_Scene_Manager.DisplayData(p_Template_Id, p_Data, isForceVisible)
    End Sub

    Sub ShowData(ByVal p_Target_Layer_ID As String, ByVal p_Template_Id As String)
        m_Scene_Manager.ShowData(p_Template_Id)

    End Sub

    Sub Page_Prev(ByVal id As String, ByVal source As String)
        m_Scene_Manager.PagePrev(id, source)
    End Sub
    Sub Page_Next(ByVal id As String, ByVal source As String)
        m_Scene_Manager.PageNext(id, source)
    End Sub

    Sub Select_Item(ByVal id As String, ByVal source As String, ByVal SelectedIdx As Integer)

        m_Scene_Manager.Select_Item(id, source, SelectedIdx)
    End Sub

    Sub Select_NextItem(ByVal id As String, ByVal source As String)
        m_Scene_Manager.Select_NextItem(id, source)

    End Sub

    Sub Select_PrevItem(ByVal id As String, ByVal source As String)
        m_Scene_Manager.Select_PrevItem(id, source)

    End Sub

    ''' <summary>
    ''' Only records the request; playback starts at the next normal TickPaint, so the True result
    ''' says nothing about whether the scene could play the file.
    ''' </summary>
    Public Function PlayVideo(ByVal filename As String, ByVal hdl As IntPtr, ByVal srcSize As Size) As Boolean
        avi_hdl = hdl
        Avi_FileName = filename
        isAvitoPlay = True
        AVI_SrcSize = srcSize
        Return True
    End Function

    ''' <summary>
    ''' Like PlayVideo, takes effect only at the next normal TickPaint.
    ''' </summary>
    Public Sub StopVideo()
        isAviToStop = True

    End Sub

    ''' <summary>
    ''' Called only from TickPaint, which discards the scene's result.
    ''' </summary>
    Private Function int_PlayVideo(ByVal filename As String, ByVal hdl As IntPtr, ByVal AVI_Size As Size) As Boolean
        Return m_Scene_Manager.playVideo(filename, hdl, AVI_Size)

    End Function

    Private Sub int_StopVideo()
        m_Scene_Manager.StopVideo()

    End Sub

    ''' <summary>
    ''' Releases any previous capture first. A blank device name opens the device picker, and if
    ''' that result is also blank the method returns False. A capture object that reports an empty
    ''' device name is disposed and False is returned; otherwise the result is whether capture
    ''' started.
    ''' </summary>
    Public Function StartCapture(ByVal Dev As String, ByVal w As Integer, ByVal h As Integer, ByVal hdl As IntPtr) As Boolean
        Dim result = False
        dispose_CaptureObj()
        If (Dev.Trim = String.Empty) Then
            Dev = select_CaptureDevice()

        End If
        If (Dev.Trim = String.Empty) Then
            Return False
        End If

        m_Capture_obj = New captureobject(Dev, w, h, hdl)

        If Not (m_Capture_obj Is Nothing) Then
            If (m_Capture_obj.videoCaptureDeviceName = String.Empty) Then
                dispose_CaptureObj()
            Else
                result = m_Capture_obj.isStarted
            End If
        End If

        Return result
    End Function
    Sub dispose_CaptureObj()
        If Not (m_Capture_obj Is Nothing) Then
            m_Capture_obj.Dispose()
            m_Capture_obj = Nothing

        End If

    End Sub

    Public Sub StopCapture()
        Me.dispose_CaptureObj()

    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a controller; StartCapture also uses it when no device
    ''' is given.
    ''' </summary>
    Public Shared Function select_CaptureDevice() As String
        Return captureobject.selectCaptureDevice()

    End Function


    ''' <summary>
    ''' Does nothing when no capture is running.
    ''' </summary>
    Public Sub displayPropertyPage()
        If Not (m_Capture_obj Is Nothing) Then
            m_Capture_obj.displayPropertyPage()
        End If

    End Sub

#Region "SOUND"
    ''' <summary>
    ''' Stops any current sound and creates a fresh player for every file.
    ''' </summary>
    Sub PlaySound(ByVal Filename As String)
        stopSound()
        mp3Player = New PlayMp3()
        mp3Player.PlaySound(Filename)
    End Sub

    Sub stopSound()
        If Not (mp3Player Is Nothing) Then
            mp3Player.StopSound()
        End If
    End Sub
#End Region

End Class


<Serializable()>
Public Class Sigma_Cron_Layer
    Inherits Sigma_Layer_Controller
    ''' <summary>
    ''' The velocity, pass and lap lines are on by default until setItemToDisplay sets them.
    ''' </summary>
    Private isVelocitaEnabled As Boolean = True
    Private isPassaggioEnabled As Boolean = True
    Private isGiroEnabled As Boolean = True
    ''' <summary>
    ''' Set by a stop event and cleared by rst_cron_event.
    ''' </summary>
    Private isFinale As Boolean = False
    Private isLapTogo As Boolean = False
    Private Final_Label As String
    Private giri_Label As String
    Private isShowVel799 As Boolean = False

    Public Sub New()
        MyBase.New()


    End Sub
    ''' <summary>
    ''' Also stores the z-order in m_Relative_ZORDER, which the lower and main layer constructors
    ''' leave to the base class.
    ''' </summary>
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Zorder As Integer, ByVal p_id As String)

        MyBase.New(p_pos, p_size, p_Zorder, p_id)
        m_Relative_ZORDER = p_Zorder

    End Sub


    Protected Overrides Sub int_loadObj(ByVal p_id As String)

    End Sub

    Sub setItemToDisplay(ByVal p_IsVelocitaEnabled As Boolean, ByVal p_isPassaggioEnabled As Boolean, ByVal p_IsGiroEnabled As Boolean, ByVal p_IsLapToGo As Boolean, ByVal p_FinalLabel As String, ByVal p_Giro_Label As String, ByVal p_isShowVel799 As Boolean)
        isVelocitaEnabled = p_IsVelocitaEnabled
        isGiroEnabled = p_IsGiroEnabled
        isPassaggioEnabled = p_isPassaggioEnabled
        giri_Label = p_Giro_Label
        isLapTogo = p_IsLapToGo
        Final_Label = p_FinalLabel
        Me.isShowVel799 = p_isShowVel799


    End Sub


    Sub init_Cron_Layer(ByVal prm_opzioni As Prm_OpzioniRecord)


    End Sub
    ''' <summary>
    ''' Removes every item from the layer, so later events start from an empty item list.
    ''' </summary>
    Sub Hide_Cron_ExtraData()

        m_Grf_Items.Clear()

    End Sub
    '''<summary>
    ''' aggiorna i dati che andranno poi effettivamente renderizzati
    '''</summary>
    Function Cron_ExtraData_Received(ByVal l As Sigma_Cron_Layer, ByVal p_data As Cron_InfoData, ByVal targetLayerId As String) As Dictionary(Of String, SubstDataElement)
        ' Each branch adds each key at most once, so Dictionary.Add never meets a duplicate;
        ' reset, hide, switched-off and unlisted events return an empty dictionary.
        Dim result As New Dictionary(Of String, SubstDataElement)
        'arriva segnale reset azzera tutto
        Select Case p_data.EventType
            Case (Cron_InfoData.eventTypeEnum.rst_cron_event)

                isFinale = False

            Case (Cron_InfoData.eventTypeEnum.stp_event)

                ' The final line puts the speed in GIRODIFF when velocity is on, the final label
                ' in GIRO and the finishing time in PARZIALE.
                isFinale = True
                If isVelocitaEnabled Then
                    result.Add("@@GIRODIFF.", New SubstDataElement(p_data.Velocita))
                End If


                result.Add("@@GIRO.", New SubstDataElement(Me.Final_Label))
                result.Add("@@PARZIALE.", New SubstDataElement(p_data.Cronometro))
            Case (Cron_InfoData.eventTypeEnum.giro_Event)

                If isGiroEnabled Then
                    ' Lap label plus either the lap number or, in laps-to-go mode, the Velocita
                    ' field; for example giri_Label "GIRO " with numero_giro 3 gives "GIRO 3".
                    If isLapTogo Then
                        result.Add("@@GIRO.", New SubstDataElement(Me.giri_Label & p_data.Velocita))
                    Else
                        result.Add("@@GIRO.", New SubstDataElement(Me.giri_Label & p_data.numero_giro))
                    End If


                    result.Add("@@PARZIALE.", New SubstDataElement(p_data.Parziale))
                End If

            Case (Cron_InfoData.eventTypeEnum.lapTime_running_event)
                If (isGiroEnabled) Then
                    If isLapTogo Then
                        result.Add("@@GIRO.", New SubstDataElement(Me.giri_Label & p_data.Velocita))
                    Else
                        result.Add("@@GIRO.", New SubstDataElement(Me.giri_Label & p_data.numero_giro))
                    End If


                    result.Add("@@PARZIALE.", New SubstDataElement(p_data.Parziale))
                    ' Unlike a giro event, the running lap time also fills GIRODIFF with the lap
                    ' difference.
                    result.Add("@@GIRODIFF.", New SubstDataElement(p_data.differenzaGiro))
                End If
            Case (Cron_InfoData.eventTypeEnum.passaggio_Event)

                If isPassaggioEnabled Then
                    ' Pass events put the pass distance in GIRO and the split time in PARZIALE.
                    result.Add("@@GIRO.", New SubstDataElement(p_data.Passaggio_Distanza))
                    result.Add("@@PARZIALE.", New SubstDataElement(p_data.Parziale))
                End If
            Case (Cron_InfoData.eventTypeEnum.HideCron_event)
                Hide_Cron_ExtraData()


        End Select


        Return result

    End Function

End Class

''' <summary>
''' Lower layer that only passes position, size, z-order and id through to the base controller.
''' </summary>
Public Class Sigma_Lower_Layer
    Inherits Sigma_Layer_Controller
    Public Sub New()
        MyBase.New()


    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Zorder As Integer, ByVal p_id As String)

        MyBase.New(p_pos, p_size, p_Zorder, p_id)


    End Sub

End Class

''' <summary>
''' Main layer; like the lower layer, it adds nothing to the base controller.
''' </summary>
Public Class Sigma_Main_Layer
    Inherits Sigma_Layer_Controller
    Public Sub New()
        MyBase.New()


    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Zorder As Integer, ByVal p_id As String)

        MyBase.New(p_pos, p_size, p_Zorder, p_id)


    End Sub
End Class

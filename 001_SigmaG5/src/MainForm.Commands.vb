' Runs the operator's control panel for races and on-screen graphics: it fills the race list grid,
' builds one tab page per opened race, and passes checkbox, button and menu events to
' sigma_Controller, DisplayDataMan and the option dialogs. A race is either a row in the ListaGare
' grid or an open tab, not both: load_ListaGare skips races that already have a tab, and
' OnTabClose puts a closed race back into the list. BuildTabPageGara wraps each race in a TGBase
' control placed as the page's first control, and the tab code reads that control back through
' Controls(0). Many checkbox handlers first report to _ControlCheckedController with a group name
' such as "Centrale" or "PrimoPiano", then show or hide content.
Imports TelneRex
Imports System.Reflection
Imports System.Drawing
Imports commonObj

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private d As Integer

#Region "ListaGare"
    'Lista di tutte le gare 
    Private Sub load_ListaGare()
        ' Rebuilds the grid from scratch on each call. A race that already has a tab only gets
        ' that tab's label updated and gets no row, so the list holds only races that are not
        ' open.
        Dim newListaGare As List(Of IndiceGara) = IntGet_ListaGare()
        ListaGare.Rows.Clear()
        For Each g As IndiceGara In newListaGare
            Dim foundTab As Boolean = False
            For Each tp As Windows.Forms.TabPage In TabGare.TabPages
                If CType(tp.Controls(0), TGBase).garaID = g.codice Then
                    foundTab = True
                    ' Type "9" tabs hold a TGFolder rather than a TabGaraBase, so the label has to
                    ' be reached through the folder type.
                    If g.tipogara = "9" Then 'TGFolder
                        CType(tp.Controls(0), TGFolder).lbl_Gara.Text = g.descrizione
                    Else
                        CType(tp.Controls(0), TabGaraBase).lbl_Gara.Text = g.descrizione
                    End If
                    Exit For
                End If
            Next
            If Not foundTab Then
                ' Column 0 shows "*" for low-priority races and a blank otherwise, and column 1
                ' holds the next event time as HH:mm; an event at 14:05 shows "14:05".
                ListaGare.Rows.Add(IIf(_Manifestazione.getGaraStatus(g.codice).IsLowPriority, "*", " "), g.DataNextEvento.ToString("HH:mm"), g.descrizionebreve)
                ' The row's Tag keeps the IndiceGara, so later code can get the race back from a
                ' selected row.
                ListaGare.Rows(ListaGare.Rows.Count - 1).Tag = g
            End If
        Next
        ' Sorting happens once, after all rows are added, so the comparer sees the full list.
        ListaGare.Sort(New Listagare_Sort(1))
        ' With no pages, SelectedTab is Nothing, so the refresh only runs when at least one tab
        ' exists.
        If TabGare.TabPages.Count > 0 Then CType(TabGare.SelectedTab.Controls(0), TGBase).refreshdata()
        ' Graying is applied to each row after sorting, so it follows the rows' final order.
        For Each r As DataGridViewRow In ListaGare.Rows
            Listagare_SetGrayed(r)
        Next
    End Sub
    'costruisce la lista dei giorni per il filtro della lista gare
    Private Sub LoadComboListaGare(ByVal pDtDataInizio As Date, ByVal pdtDataFine As Date)
        ' The flag is raised while the items are rebuilt so other code can tell these are not user
        ' selections; it is cleared before SelectedIndex is set, so the final choice of "all
        ' races" counts as a real selection.
        IsLoadingComboGiornoGara = True
        ComboGiornoGara.Items.Clear()
        ComboGiornoGara.Items.Add("Tutte le gare ")
        ' Do...Loop Until runs at least once, so the start date is always added even if the end
        ' date is earlier. Start and end dates two days apart give three date entries after the
        ' "all races" item.
        Do
            ComboGiornoGara.Items.Add(pDtDataInizio.ToString("dd/MM/yyyy"))
            pDtDataInizio = pDtDataInizio.AddDays(1)
        Loop Until pDtDataInizio > pdtDataFine
        IsLoadingComboGiornoGara = False
        ComboGiornoGara.SelectedIndex = 0
    End Sub
#End Region
    'Costruisce le varie tabpage che possono essere aperte
    Private Function BuildTabPageGara(ByVal g As IndiceGara) As Windows.Forms.TabPage

        ' Picks the TGBase subclass from the race type code. Each control gets
        ' _ControlCheckedController.SetControlChecked, so its checkboxes report to the same
        ' controller as the main form.
        Dim newTab As New Windows.Forms.TabPage
        newTab = New Windows.Forms.TabPage(g.descrizionebreve)

        Dim tab As TGBase

        Select Case g.tipogara
            Case "1" 'corsa
                Dim Gara As GaraCorsa = _Manifestazione.getgara(g.codice)
                ' Cross-country and road runs get TGCorsaSuStrada with the last flag True; other
                ' runs get TGCorsa with False.
                If Gara.isCampestreStrada Then
                    tab = New TGCorsaSuStrada(_Manifestazione, g.codice, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked, True)
                Else
                    If Gara.IsCorsaLunga Then
                        tab = New TGCorsa(_Manifestazione, g.codice, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked, False)
                    Else
                        tab = New TGCorsa(_Manifestazione, g.codice, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked, False)
                    End If

                End If

            Case "2" ' alti
                tab = New TGAlto(_Manifestazione, g.codice, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked, False)
            ' Types "3", "4" and "5" all use the throws control.
            Case "3", "4", "5" ' lanci 
                tab = New TGLancio(_Manifestazione, g.codice, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked, False)
            Case "6" 'staffette 
                tab = New TGStaffetta(_Manifestazione, g.codice, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked, False)
            Case "9"
                ' The folder control also gets the full and short descriptions, which
                ' load_ListaGare later updates through lbl_Gara.
                tab = New TGFolder(_Manifestazione, g.codice, g.descrizione, g.descrizionebreve, g.tipogara, AddressOf _ControlCheckedController.SetControlChecked)
            Case Else
                ' An unknown type code returns a page titled with the short description but with
                ' no control in it.
                Return newTab
        End Select
        ' Fill docking makes the race control take up the whole page.
        tab.Dock = DockStyle.Fill
        newTab.Controls.Clear()
        newTab.Controls.Add(tab)
        Return newTab
    End Function
    'effettua il refresh 
    Private Sub OnTabChange(ByVal tp As Windows.Forms.TabPage)
        ' Refreshes the tab being shown. If it is a running race other than the one the timer is
        ' active for, the timer is stopped with False. Any exception is only traced, so a failed
        ' refresh does not escape into the tab-change event.
        Try
            If tp IsNot Nothing Then

                Dim t As TGBase = CType(tp.Controls(0), TGBase)

                t.refreshdata()
                If _Manifestazione.getgara(t.garaID).isGaraCorsa Then
                    If t.garaID <> CronActiveGaraId Then Cron_Stop(False)
                End If
            End If

        Catch ex As Exception
            Trace.WriteLine(ex)

        End Try
    End Sub
    'effettua il close della tab 
    Private Function OnTabClose(ByVal tp As CtlTabEx, ByVal idx As Integer) As Boolean

        ' Runs before a tab closes. For running races (type "1") it stops the timer and disables
        ' and unchecks both timer display checkboxes, because no running race tab is left to drive
        ' them.
        Dim TG As TGBase = CType(tp.TabPages(idx).Controls(0), TGBase)
        If TG.Tipogara = "1" Then 'gare di corsa -> fermo IL CRON
            Cron_Stop()
            ShowhideCron.Enabled = False
            ShowhideCron.Checked = False
            CK_MostraBIGCron.Enabled = False
            CK_MostraBIGCron.Checked = False
        End If

        ' The race goes back into the list grid, keeping the rule that a race is either listed or
        ' open as a tab.
        Dim g As IndiceGara = TG.GetIndiceGara
        'riaggiungo la gara alla lista
        ListaGare_Add(True, g)

        ' The result is always True, so a close is never refused.
        Return True
    End Function
    'MANAGE LAYER - Presentazione_Gara
#Region "clicktasti"
#Region "RalneVo"
    Private Sub CK_Show_Immediate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CK_Show_Immediate.CheckedChanged
        ' Reports to the "PrimoPiano" group. When checked, the text typed in Text_Immediate is
        ' shown at once with the chosen template; when unchecked, the text layers are hidden.
        Dim CK As CheckBox = sender
        _ControlCheckedController.SetControlChecked(CK, "PrimoPiano")
        If CK.Checked Then
            Dim t As Integer = cmb_TemplateName_Immediate.SelectedIndex
            ' SelectedIndex is -1 with no selection and 0 for the first item, and both fall back
            ' to template index 2 before the cast to stdTemplate.
            If t <= 0 Then t = 2
            ' Id -1 and type Text build a one-off key from the typed text rather than one of the
            ' programmed keys.
            sigma_Controller.DoDisplayTasti(New commonObj.Tasto(-1, Text_Immediate.Text, commonObj.Tasto.TipiTasto.Text, CType(t, commonObj.Tasto.stdTemplate), ""))
        Else
            sigma_Controller.Hide_layersText()
        End If
    End Sub
#End Region
    Private Sub btn_refreshManifestazione_Click(sender As System.Object, e As System.EventArgs) Handles btn_refreshManifestazione.Click
        _Manifestazione.refreshManifestazione()
    End Sub

    Private Sub RicaricaListaGare_Click(sender As System.Object, e As System.EventArgs) Handles RicaricaListaGare.Click
        load_ListaGare()
    End Sub
#Region "Cronometraggio"
    Private Sub ShowhideCron_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowhideCron.CheckedChanged
        ' The small and big timer displays are kept exclusive: checking one unchecks the other,
        ' which fires that handler and hides it.
        If ShowhideCron.Checked Then
            CK_MostraBIGCron.Checked = False
            sigma_Controller.ShowCron()
        Else
            sigma_Controller.HideCron()
        End If
    End Sub

#End Region
#Region "Controllo Video"
    'inizializza il grafico per la gestione dei clip
    Sub PlayVideo(ByVal Filename As String)
        ' Video is rendered into VideoWin's Layer1 window, using its handle and current size.
        sigma_Controller.PlayVideo(Filename, VideoWin.Layer1.Handle, VideoWin.Layer1.Size)
    End Sub
    Sub StopVideo()
        sigma_Controller.StopVideo()
    End Sub
    'accende un tasto immediato
    Private Sub CK_Free_CheckedChanged(sender As System.Object, e As System.EventArgs) _
                        Handles CK_Free08.CheckedChanged, CK_Free07.CheckedChanged, CK_Free06.CheckedChanged, CK_Free05.CheckedChanged, CK_Free04.CheckedChanged, CK_Free03.CheckedChanged, CK_Free02.CheckedChanged, CK_Free01.CheckedChanged, CK_Free00.CheckedChanged, CK_Free09.CheckedChanged, CK_Free19.CheckedChanged, CK_Free18.CheckedChanged, CK_Free17.CheckedChanged, CK_Free16.CheckedChanged, CK_Free15.CheckedChanged, CK_Free14.CheckedChanged, CK_Free13.CheckedChanged, CK_Free12.CheckedChanged, CK_Free11.CheckedChanged, CK_Free10.CheckedChanged, CK_Free29.CheckedChanged, CK_Free28.CheckedChanged, CK_Free27.CheckedChanged, CK_Free26.CheckedChanged, CK_Free25.CheckedChanged, CK_Free24.CheckedChanged, CK_Free23.CheckedChanged, CK_Free22.CheckedChanged, CK_Free21.CheckedChanged, CK_Free20.CheckedChanged, CK_Free39.CheckedChanged, CK_Free38.CheckedChanged, CK_Free37.CheckedChanged, CK_Free36.CheckedChanged, CK_Free35.CheckedChanged, CK_Free34.CheckedChanged, CK_Free33.CheckedChanged, CK_Free32.CheckedChanged, CK_Free31.CheckedChanged, CK_Free30.CheckedChanged
        ' One handler serves the 40 checkboxes CK_Free00 to CK_Free39. Each checkbox's Tag holds
        ' its index into Prm_Tasti.tasti, so the Tag must be a valid integer index.
        Dim checkBox As CheckBox = sender
        _ControlCheckedController.SetControlChecked(checkBox, "Centrale")
        Dim T As Tasto = Prm_Tasti.tasti(CInt(checkBox.Tag))
        If checkBox.Checked Then
            ' When checked, video and audio keys start playback and every other key type is
            ' displayed as text.
            Select Case T.Tasto_Tipo
                Case Tasto.TipiTasto.Testo
                    sigma_Controller.DoDisplayTasti(T)
                Case Tasto.TipiTasto.Video
                    PlayVideo(T.Tasto_Filename)
                Case Tasto.TipiTasto.Audio
                    sigma_Controller.PlaySound(T.Tasto_Filename)
                Case Tasto.TipiTasto.TestoBackGround
                    sigma_Controller.DoDisplayTasti(T)
                Case Else
                    sigma_Controller.DoDisplayTasti(T)
            End Select
        Else
            ' When unchecked, a key is switched off the same way it was switched on: video and
            ' sound are stopped, and any other type hides the layers of its template group.
            Select Case T.Tasto_Tipo
                Case Tasto.TipiTasto.Video
                    StopVideo()
                Case Tasto.TipiTasto.Audio
                    sigma_Controller.stopSound()
                Case Else
                    sigma_Controller.Hide_layersByGrp(T.tasto_TemplateGRP)
            End Select
        End If
    End Sub

#End Region
#Region "podii"
    ' manifestazione podio
    Private Sub ck_Manifestazione_Podio_CheckedChanged(sender As Object, e As System.EventArgs) Handles ck_Manifestazione_Podio.CheckedChanged
        ' When checked, shows the team podium classification for the selected rule set, limited to
        ' NumeroPremiati places; nothing happens if no rule set is selected.
        _ControlCheckedController.SetControlChecked(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then 'accendi
            Dim socRed As SocRegole = cmbTipoClassifica.SelectedItem
            If socRed IsNot Nothing Then
                DisplayDataMan.Manifestazione_ClassificaSocPodio(socRed, CInt(NumeroPremiati), "ClassificaSocPodio")

            End If
        Else
            ' Clearing LastSocSquadra makes the anthem handler fall back to its default team code.
            LastSocSquadra = ""

        End If
    End Sub
#End Region
#Region "Inno"

    Private Sub ck_Inno_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ck_Inno.CheckedChanged
        ' Plays the anthem for LastSocSquadra. An empty value is replaced with "ITA" and stored,
        ' so later calls reuse it until it is cleared.
        If ck_Inno.Checked Then
            If LastSocSquadra = "" Then LastSocSquadra = "ITA"
            Play_Inno(LastSocSquadra)
        Else
            Stop_inno()
        End If
    End Sub
#End Region

#Region "clear"
    Private Sub CK_Free_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Hides only the text layers and the video, unlike intClearVideo, which hides every layer.
        sigma_Controller.Hide_layersText()
        sigma_Controller.StopVideo()
    End Sub
#End Region
#Region "Controllo_Schermate testo "
    Private Sub btn_Text_Prec_Click(sender As Object, e As System.EventArgs) Handles btn_Text_Prec.Click
        ' Text pages and grid pages share Page_Prev and Page_Next and are told apart by the "TEXT"
        ' or "GRID" argument.
        DisplayDataMan.Page_Prev("TEXT", "PREV")
    End Sub
    Private Sub btn_text_next_Click(sender As Object, e As System.EventArgs) Handles btn_text_next.Click
        DisplayDataMan.Page_Next("TEXT", "NEXT")
    End Sub

#End Region

#End Region
    Private Sub CK_MostraBIGCron_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CK_MostraBIGCron.CheckedChanged
        ' Mirrors ShowhideCron: checking the big timer unchecks the small one.
        If CK_MostraBIGCron.Checked Then
            ShowhideCron.Checked = False
            sigma_Controller.ShowBigCron()

        Else
            sigma_Controller.HideBigCron()
        End If
    End Sub

    Private Sub Reset_Cron_Click(sender As System.Object, e As System.EventArgs) Handles Reset_Cron.Click
        sigma_Controller.Reset_Cron()
    End Sub

    Private Sub LinkCron_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles LinkCron.CheckedChanged
        ' Checking connects the timer to the provider named in Prm_Cronometro with its settings;
        ' unchecking disposes that link.
        If LinkCron.Checked Then
            sigma_Controller.Cron_Link(Prm_Cronometro.Cron_ProviderName, Prm_Cronometro.Cron_ProviderSettings)
        Else
            sigma_Controller.Cron_Dispose()
        End If
    End Sub

    Private Sub CK_Enable_Capture_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CK_Enable_Capture.CheckedChanged
        ' Capture starts from the device saved in My.Settings. The properties button is enabled
        ' only while capture runs, since it opens the capture device's property page.
        If CK_Enable_Capture.Checked Then
            VideoWin.startCapture(My.Settings.CurrentVideoCapturesource)
            B_capture_properties.Enabled = True
        Else
            B_capture_properties.Enabled = False
            VideoWin.StopCapture()
        End If
    End Sub

#Region "MANAGE LAYER - Presentazione_Manifestazione"
#Region "Manifestazione"
    Private Sub b_MANIFESTAZIONE_Presentazione_CheckedChanged(sender As Object, e As System.EventArgs) Handles b_MANIFESTAZIONE_Presentazione.CheckedChanged
        ' Content appears only when the box is checked; unchecking only reports the state change
        ' to the controller.
        _ControlCheckedController.SetControlChecked(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then
            DisplayDataMan.Manifestazione_Presentazione("ManifestazionePresentazione")
        End If
    End Sub

    Private Sub b_MANIFESTAZIONE_Risultato_CheckedChanged(sender As Object, e As System.EventArgs) Handles b_MANIFESTAZIONE_Risultato.CheckedChanged
        _ControlCheckedController.SetControlChecked(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then
            ' The team classification needs a rule set selected in cmbTipoClassifica; with none
            ' selected, nothing is shown.
            Dim socRed As SocRegole = cmbTipoClassifica.SelectedItem
            If socRed IsNot Nothing Then DisplayDataMan.Manifestazione_ClassificaSoc(socRed, "ClassificaSoc")
        End If
    End Sub

    Private Sub b_MANIFESTAZIONE_Medagliere_CheckedChanged(sender As Object, e As System.EventArgs) Handles b_MANIFESTAZIONE_Medagliere.CheckedChanged
        _ControlCheckedController.SetControlChecked(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then DisplayDataMan.Manifestazione_Medagliere("Medagliere")
    End Sub
    Private Sub intClearVideo()
        ' Clears the stored team code along with all layers, so a later anthem plays the default
        ' code.
        LastSocSquadra = ""
        sigma_Controller.hide_LayersALL()
    End Sub
    Private Sub ClearVideo_Click(sender As System.Object, e As System.EventArgs) Handles ClearVideo.Click
        intClearVideo()
    End Sub
#End Region


    Private Sub PageNext_Click(sender As Object, e As System.EventArgs) Handles PageNext.Click
        DisplayDataMan.Page_Next("GRID", "NEXT")
    End Sub

    Private Sub PagePrev_Click(sender As Object, e As System.EventArgs) Handles PagePrev.Click
        DisplayDataMan.Page_Prev("GRID", "PREV")
    End Sub

#End Region
#Region "CRONOMETRO"
    ''' <summary>
    ''' These timer handlers only report state to the controller, each under its own group name, and
    ''' send no command to sigma_Controller.
    ''' </summary>
    Private Sub Cron_Enable_CheckedChanged(sender As Object, e As System.EventArgs)
        _ControlCheckedController.SetControlChecked(sender, "CronStart")
    End Sub
    Private Sub Cron_Pausa_CheckedChanged(sender As Object, e As System.EventArgs)
        _ControlCheckedController.SetControlChecked(sender, "Cron_Pausa")
    End Sub
    Private Sub Cron_Giro_CheckedChanged(sender As Object, e As System.EventArgs)
        _ControlCheckedController.SetControlChecked(sender, "Cron_EnableGiro")
    End Sub
#End Region
#Region "MANAGE LAYER - PresentazioneProgramma"

    Private Sub CK_ProgrammaGare_CheckedChanged(sender As Object, e As System.EventArgs) Handles CK_ProgrammaGare.CheckedChanged
        _ControlCheckedController.SetControlChecked(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then DisplayDataMan.Presentazione_Programma("Programma")
    End Sub
#End Region
#Region "OptionsMenu"
    Private Sub TastiProgrammabiliToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles TastiProgrammabiliToolStripMenuItem.Click
        ' Any exception from opening the key options window is swallowed, so the menu click never
        ' fails.
        Try
            OpzioniTastiTestoLibero.Show(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CorsaSuStradaToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CorsaSuStradaToolStripMenuItem.Click
        Opzioni_Corsa_su_Strada.Show(Me)
    End Sub

    Private Sub EXitToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles EXitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub PercorsoTemplatesToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PercorsoTemplatesToolStripMenuItem.Click
        OpzionitemplateDir.ShowDialog()
    End Sub

    Private Sub VisualizzazioneRecordToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles VisualizzazioneRecordToolStripMenuItem.Click
        Dim x As New OpzioniRecord()
        x.ShowDialog(Me)
    End Sub

    Private Sub KeyFillOptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyFillOptionToolStripMenuItem.Click
        Dim x As New KF_opzioniVideoWindow
        x.ShowDialog(Me)
    End Sub

    Private Sub PosizioneEGrandezzaToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PosizioneEGrandezzaToolStripMenuItem.Click
        Dim x As New opzioniVideoWindow
        x.ShowDialog(Me)
    End Sub

    Private Sub DeviceToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DeviceToolStripMenuItem.Click
        Dim SelectedDevice As String = ""
        ' The device is saved only when a non-empty name comes back, so cancelling keeps the
        ' previous capture source.
        SelectedDevice = RALNEVO_OUTPUT_Controller.select_CaptureDevice()
        If SelectedDevice <> "" Then
            My.Settings.CurrentVideoCapturesource = SelectedDevice
            My.Settings.Save()
        End If
    End Sub

    Private Sub TrasparenzaEColoreChiaveToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles TrasparenzaEColoreChiaveToolStripMenuItem.Click
        Dim x As New opzioniTrasparenzaeCromaKey
        ' Once the dialog closes, the saved transparency values for both layers and the key colour
        ' are applied again, whether or not anything changed.
        x.ShowDialog()
        VideoWin.setTrasparency(My.Settings.Layer0_TrasparencyValue, VideoWindow.LayersEnum.Layer0)
        VideoWin.setTrasparency(My.Settings.Layer1_TrasparencyValue, VideoWindow.LayersEnum.Layer1)
        VideoWin.TrasparencyColor = My.Settings.TrasparencyKey
    End Sub

    Private Sub FinestraDiControlloToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles FinestraDiControlloToolStripMenuItem.Click
        VideoControls.ShowDialog()
    End Sub


    Private Sub SigmaDatabaseToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SigmaDatabaseToolStripMenuItem.Click
        Dim x As New opzioniDataBasePath
        x.ShowDialog(Me)
    End Sub

    Private Sub CronometraggioToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CronometraggioToolStripMenuItem.Click
        Dim x As New opzioniCronometraggio
        x.ShowDialog(Me)
    End Sub

    Private Sub PhotoFinishToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PhotoFinishToolStripMenuItem.Click
        Dim x As New OpzioniPhotoFinish
        x.ShowDialog(Me)
    End Sub

    Private Sub NumeroPremiatiToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles NumeroPremiatiToolStripMenuItem.Click
        Dim x As New OpzioniGenerali
        x.ShowDialog(Me)
    End Sub



    Private Sub LinguaToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles LinguaToolStripMenuItem.Click
        Dim x As New opzioniLingua
        x.ShowDialog(Me)

    End Sub

    Private Sub B_capture_properties_Click(sender As Object, e As System.EventArgs) Handles B_capture_properties.Click
        sigma_Controller.displayPropertyPage()

    End Sub

    Private Sub AboutToolStripMenuItem1_Click(sender As Object, e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        ' The build number shown is the Major.Minor version of the running assembly.
        MsgBox("RalneVo ver. 5" & " written by JD (AM-Jaltefen) 2015 build:" _
               & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major & "." & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor)
    End Sub

#End Region

    Private Sub ck_ShowGiro_CheckedChanged(sender As Object, e As System.EventArgs) Handles ck_ShowGiro.CheckedChanged
        ' Sets whether the timer display shows lap information.
        sigma_Controller.isShowLap = ck_ShowGiro.Checked

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components are disposed inside Try, so the base Dispose in Finally still runs if
        ' disposing them throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class

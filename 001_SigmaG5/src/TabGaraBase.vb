' Hosts one race of an event as a tab: it loads the race's rounds into a list, fills the athlete
' grid, a podium grid and three record labels, and turns check boxes into commands for the main
' form's display manager and video player. Load fetches the race, fills the record labels and
' rounds, and selects the first round. Every grid refresh goes through RefreshGrids, which runs
' two overridable hooks and then reapplies the remembered sort column. The presentation and result
' check boxes write per-round done flags into the race status kept by the event, and the
' owner-drawn round list colours each round from those flags. Derived tabs supply the athlete
' grid, row painting, performance details and template names by overriding the empty virtual
' members.
Imports System.ComponentModel
Public Class TabGaraBase : Inherits TGBase
    ''' <summary>
    ''' When True, the Load handler hides the podium panel for this tab.
    ''' </summary>
    Protected _IsInMultipla As Boolean

    ''' <summary>
    ''' Parameterless constructor for the Windows Forms designer; it leaves the event, race id and
    ''' delegate unset.
    ''' </summary>
    Protected Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Passes the event, race id, race type and check-box delegate to the base class, then records
    ''' whether the tab is shown as part of a multiple race.
    ''' </summary>
    Sub New(pManifestazione As Manifestazione, pGaraID As String, ByVal pTipoGara As String, pControlcheckedDelegate As Interfaces.ControlChecked, isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        _IsInMultipla = isinmultipla
        ' Aggiungere le eventuali istruzioni successive a InitializeComponent().

    End Sub
    ''' <summary>
    ''' Number of awarded places, read from the text box on every call. Blank or whitespace text
    ''' gives 0, while text that is not an integer makes Integer.Parse throw.
    ''' </summary>
    Public ReadOnly Property NumeroPremiati As Integer
        Get
            If Numero_Premiati.Text.Trim <> "" Then
                Return Integer.Parse(Numero_Premiati.Text.Trim)
            Else
                Return 0
            End If
        End Get

    End Property

    ''' <summary>
    ''' Looks the race up in the event by id on each access, so it always reflects the event's
    ''' current list. It returns Nothing while no event is attached.
    ''' </summary>
    Public ReadOnly Property gara As Gara
        Get
            If _Manifestazione Is Nothing Then Return Nothing
            Return _Manifestazione.getgara(_garaID)
        End Get
    End Property
    ''' <summary>
    ''' Resolves the round currently selected in Lst_Turni to its event object. With no selection
    ''' the cast yields Nothing, and the event method receives that.
    ''' </summary>
    Public Function getEventoSelezionato() As SingoloEvento
        If _Manifestazione Is Nothing Then Return Nothing
        Return _Manifestazione.GetSingoloEventoFromIndiceEvento(CType(Lst_Turni.SelectedItem, IndiceEvento))
    End Function
    ''' <summary>
    ''' Empty virtual hooks for derived tabs; nothing in this class calls them.
    ''' </summary>
    Protected Overridable Sub GetGridData(GrdEvt As DataGridView, pSingoloEvento As SingoloEvento, db As AccessDbInterface)
    End Sub
    Protected Overridable Sub DisposeMe(disposing As Boolean)
    End Sub


    ''' <summary>
    ''' Load order: the awarded count is copied from the main form before any grid is built, so
    ''' RefreshGridPodio already uses it when loadTurni triggers the first refresh.
    ''' </summary>
    Private Sub TabGaraBase_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim g As Gara = gara
        If _IsInMultipla Then
            P_Podio.Visible = False
        End If
        Numero_Premiati.Text = MainForm.NumeroPremiati
        If g IsNot Nothing Then
            g.Refresh()
            Try
                ' The record labels are filled only when the records setting is off. Any exception
                ' while reading records blanks all six labels, and the blank labels later stop the
                ' record check boxes from staying checked.
                If Not My.Settings.IsDBSigmaNoRecords Then
                    MainForm.OfficialRecordsObj.getRecord(g)
                    lbl_1.Text = _Manifestazione._RK_TipoRecord1
                    lbl_2.Text = _Manifestazione._RK_TipoRecord2
                    lbl_3.Text = _Manifestazione._RK_TipoRecord3
                    ' Assumes the race's record list has at least three entries; a shorter list
                    ' throws and falls into the Catch that blanks the labels.
                    lbl_RK1.Text = g._RK.Records(0).Prestazione ' record ufficiali
                    lbl_RK2.Text = g._RK.Records(1).Prestazione
                    lbl_RK3.Text = g._RK.Records(2).Prestazione
                Else
                    lbl_1.Text = ""
                    lbl_2.Text = ""
                    lbl_3.Text = ""
                    lbl_RK1.Text = ""
                    lbl_RK2.Text = ""
                    lbl_RK3.Text = ""
                End If
            Catch ex As Exception
                lbl_1.Text = ""
                lbl_2.Text = ""
                lbl_3.Text = ""
                lbl_RK1.Text = ""
                lbl_RK2.Text = ""
                lbl_RK3.Text = ""
            End Try
            
            lbl_Gara.Text = g.Intestazione
            Lbl_Gara_2.Text = "Cod: " + g.Codice
            ' Rounds are loaded only when the race exists; otherwise the list stays empty and the
            ' tab keeps its designer state.
            loadTurni(g)
        End If

    End Sub
    ''' <summary>
    ''' Each non-null round adds its index to the list and recomputes its data, and null entries are
    ''' only traced. A race with no rounds shows a message and disables the whole tab. Selecting
    ''' index 0 raises SelectedIndexChanged, which refreshes the grids, and the explicit
    ''' RefreshGrids call that follows refreshes them again.
    ''' </summary>
    Private Sub loadTurni(g As Gara)
        Lst_Turni.Items.Clear()
        Dim lst As List(Of SingoloEvento) = g.GetListaEventi
        If lst.Count > 0 Then
            For Each se As SingoloEvento In lst
                If se Is Nothing Then
                    Trace.WriteLine("singoloevento nothing in loadturni")
                Else
                    Lst_Turni.Items.Add(se.indiceEvento)
                    se.UpdateAfterRefresh()
                End If
            Next
            Me.Enabled = True
            Lst_Turni.SelectedIndex = 0
            RefreshGrids(getEventoSelezionato)
        Else
            MsgBox("Nessun Dato Disponibile !")
            Me.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Hook run first on every grid refresh, before RefreshGrid.
    ''' </summary>
    Protected Overridable Sub update_me()

    End Sub

    ''' <summary>
    ''' Reached from the refresh button and the timer, so both reload the selected round from its
    ''' source.
    ''' </summary>
    Public Overrides Sub refreshdata()
        UpdateEvento()
    End Sub
    ''' <summary>
    ''' Unlike UpdateEvento, this calls UpdateAfterRefresh rather than refresh on the selected
    ''' round. It looks up the selection twice and needs a round to be selected.
    ''' </summary>
    Public Sub UpdateEvento_After_Refresh()
        getEventoSelezionato().UpdateAfterRefresh()
        RefreshGrids(getEventoSelezionato)
    End Sub
    Public Sub UpdateEvento()
        Dim se As SingoloEvento = getEventoSelezionato()

        se.refresh()

        RefreshGrids(se)


    End Sub
    ''' <summary>
    ''' Changing round recomputes that round and redraws the list, so the selected item's colour and
    ''' the flag colours are repainted.
    ''' </summary>
    Private Sub Lst_Turni_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Lst_Turni.SelectedIndexChanged
        UpdateEvento_After_Refresh()
        Lst_Turni.Invalidate()
    End Sub
    Public Sub loadSingoloEvento()
        Dim se As SingoloEvento = getEventoSelezionato()
        RefreshGrids(se)
    End Sub
    ''' <summary>
    ''' Fixed order: the derived hook, the athlete grid for the round, the podium, then an ascending
    ''' sort on the last clicked header. The sort assumes the athlete grid already has that column
    ''' index; the default index 1 needs at least two columns.
    ''' </summary>
    Private Sub RefreshGrids(s As SingoloEvento)
        update_me()
        RefreshGrid(s)
        RefreshGridPodio()
        Grd_Atleti.Sort(Grd_Atleti.Columns(Grd_Atleti_LastSortOrderIdx), System.ComponentModel.ListSortDirection.Ascending)

    End Sub
    ''' <summary>
    ''' Asks the event for the first NumeroPremiati finishers of this race. Athletes show their
    ''' name, other participants show their club's short name, and the participant object is kept in
    ''' column 3 for the double-click handler. The position is padded to width 2, so "3" becomes "
    ''' 3".
    ''' </summary>
    Private Sub RefreshGridPodio()
        Dim L2 As List(Of Partecipante_gara) = _Manifestazione.GetPartecipanti_ClassificaF_Podio(_Manifestazione.getgara(_garaID), NumeroPremiati)

        If L2.Count > 0 Then
            Grd_Podio.Rows.Clear()
            For Each p As Partecipante_gara In L2
                If TypeOf p Is Atleta_Gara Then
                    With CType(p, Atleta_Gara)
                        Grd_Podio.Rows.Add(.Classificaf.PadLeft(2), .AtletiNominativo, Gara.displayTipoClOrPrestazione(.TipoCL, .Prestazione.prestazione), p)
                    End With
                Else
                    With p
                        Grd_Podio.Rows.Add(p.Classificaf.PadLeft(2), .SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(.TipoCL, .Prestazione.prestazione), p)
                    End With
                End If
            Next
            Grd_Podio.Visible = True
            b_GARA_Podio.Visible = True
            ck_Inno.Visible = True
        Else
            Grd_Podio.Visible = False
            b_GARA_Podio.Visible = False
            ck_Inno.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Derived tabs fill Grd_Atleti here for the given round.
    ''' </summary>
    Protected Overridable Sub RefreshGrid(s As SingoloEvento)
        ' implementare per aggiornare la griglia che visualizza gli atleti
    End Sub
    ''' <summary>
    ''' Template names passed to the display manager; derived tabs override them for other layouts.
    ''' </summary>
    Protected Overridable Function GetTemplateFile_Podio() As String
        Return "Podio01"
    End Function
    Protected Overridable Function GetTemplateFile_Classifica() As String
        Return "risultati01"
    End Function
    Protected Overridable Function GetTemplateFile_OrdinePartenza() As String
        Return "Ordini01"
    End Function
    ''' <summary>
    ''' Only header clicks (row -1) change the remembered column, so the next RefreshGrids re-sorts
    ''' by it, always ascending.
    ''' </summary>
    Private Sub Grd_Atleti_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grd_Atleti.CellClick
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then
            Grd_Atleti_LastSortOrderIdx = e.ColumnIndex
        End If
    End Sub
    ''' <summary>
    ''' Keeps the athlete grid panel filling the space below the race panel and to the right of the
    ''' left panel.
    ''' </summary>
    Private Sub TabGaraBase_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        P_GrigliaAtleti.Height = Me.Height - P_Gara.Height
        P_GrigliaAtleti.Width = Me.Width - p_Left.Width
    End Sub

    ''' <summary>
    ''' Builds an index entry from the current race fields and the event's compare date. It needs
    ''' gara to be non-null.
    ''' </summary>
    Public Overrides Function GetIndiceGara() As IndiceGara
        Dim g As Gara
        g = gara
        Return New IndiceGara(g.Codice, g.Intestazione, g.IntBreve, g.TipoGara, g.Fasi, _Manifestazione.comparedate)
    End Function


    ''' <summary>
    ''' Column 0 of the current row holds the bib number. Double-clicking column 0 or 1 opens
    ''' athlete details, and any other column opens performances. Records are hidden first so the
    ''' detail panel is not covered.
    ''' </summary>
    Private Sub Grd_Atleti_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grd_Atleti.CellDoubleClick
        Dim odlgrwidx As String = CStr(Grd_Atleti.CurrentRow.Cells(0).Value)
        Dim hei As IndiceEvento = CType(Lst_Turni.SelectedItem, IndiceEvento)
        'carica dettaglio atleta in pannello   
        MainForm.sigma_Controller.HideRecords()
        If e.ColumnIndex < 2 Then
            Partecipante_Dettaglio(odlgrwidx, hei)
        Else
            Partecipante_Prestazioni(odlgrwidx, hei)
        End If

    End Sub
    Protected Overridable Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        ' implementare in classi derivate
    End Sub
    Protected Overridable Sub Partecipante_Dettaglio(Pettorale As String, EventoID As IndiceEvento)
        ' Uses the "Dettaglio_Atleta" template for the bib within the given round.
        MainForm.DisplayDataMan.Partecipante_Dettaglio(_Manifestazione, "Dettaglio_Atleta", Pettorale, EventoID)
        'carica dettaglio atleta in pannello   
    End Sub
    Protected Overridable Sub Partecipante_Prestazioni_Podio(P As Partecipante_gara, GaraId As String)
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Podio(_Manifestazione, "Risultati_Atleta_Corsa", P, GaraId)
        'carica dettaglio atleta in pannello   
    End Sub
    Protected Overridable Sub Partecipante_Dettaglio_Podio(P As Partecipante_gara, garaId As String)
        MainForm.DisplayDataMan.Partecipante_Dettaglio_Podio(_Manifestazione, "Dettaglio_Atleta", P, garaId)
        'carica dettaglio atleta in pannello   
    End Sub

    ''' <summary>
    ''' The podium is always drawn for the last round in the list, taken as the final, not for the
    ''' selected round. Unchecking only notifies the delegate.
    ''' </summary>
    Private Sub b_GARA_Podio_CheckedChanged_1(sender As System.Object, e As System.EventArgs) Handles b_GARA_Podio.CheckedChanged
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")

        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Fase_Classifica_Podio(CType(Lst_Turni.Items.Item(Lst_Turni.Items.Count - 1), IndiceEvento), GetTemplateFile_Podio, NumeroPremiati)
        End If
    End Sub

    ''' <summary>
    ''' IsBusy stops a button click from starting a refresh while a timer refresh is running, and
    ''' Finally clears the flag even if the refresh throws.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As System.EventArgs) Handles btnRefresh.Click
        If Not IsBusy Then
            IsBusy = True
            Try
                refreshdata()
            Finally
                IsBusy = False
            End Try
        End If

    End Sub
    Private Sub Agg_Automatico_CheckedChanged(sender As Object, e As System.EventArgs) Handles Agg_Automatico.CheckedChanged
        If CType(sender, CheckBox).Checked Then
            ' The text box holds seconds: Val of "5" gives 5, so the interval is 5000 ms.
            tmr.Interval = Val(Tmr_Interval.Text) * 1000
            tmr.Enabled = True
        Else
            tmr.Enabled = False
        End If
    End Sub
    Private IsBusy As Boolean
    ''' <summary>
    ''' Starts at column 1 until a header is clicked.
    ''' </summary>
    Protected Grd_Atleti_LastSortOrderIdx As Integer = 1
    ''' <summary>
    ''' Skips the tick if a refresh is still running, and shows the wait cursor for its duration.
    ''' </summary>
    Private Sub tmr_Tick(sender As Object, e As System.EventArgs) Handles tmr.Tick
        If Not IsBusy Then
            IsBusy = True
            Me.Cursor = Cursors.WaitCursor
            Try
                refreshdata()
            Finally
                Me.Cursor = Cursors.Default
                IsBusy = False
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Checking plays the anthem and unchecking stops it; the box is visible only while the podium
    ''' has rows.
    ''' </summary>
    Private Sub ck_Inno_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ck_Inno.CheckedChanged
        If ck_Inno.Checked Then
            ' Suona Inno
            PlayInno()

        Else
            ' Stoppa Inno
            StopInno()
        End If

    End Sub

    ''' <summary>
    ''' Reads the participant object stored in column 3 by RefreshGridPodio, so the split by column
    ''' works whatever the row shows.
    ''' </summary>
    Private Sub Grd_Podio_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grd_Podio.CellDoubleClick
        MainForm.sigma_Controller.HideRecords()
        'carica dettaglio atleta in pannello   
        Dim p As Partecipante_gara = CType(Grd_Podio.CurrentRow.Cells(3).Value, Partecipante_gara)

        If e.ColumnIndex < 2 Then
            Partecipante_Dettaglio_Podio(p, garaID)
        Else
            Partecipante_Prestazioni_Podio(p, garaID)
        End If



    End Sub

    ''' <summary>
    ''' Colour priority: once the award ceremony is done every round is light grey; otherwise a
    ''' round with results shown (flag 2) is light green, one with only its start list shown (flag
    ''' 1) is red, and the rest are white when selected and black otherwise.
    ''' </summary>
    Private Sub Lst_Turni_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles Lst_Turni.DrawItem
        e.DrawBackground()
        If Lst_Turni.Items.Count <> 0 Then
            Dim mybrush As Brush = Brushes.Black
            Dim myIndiceTurno As IndiceEvento = CType(Lst_Turni.Items(e.Index), IndiceEvento)


            If _gara_status.isPremiazione_Done Then
                mybrush = Brushes.LightGray
            ElseIf _gara_status.Flags_Done(2, myIndiceTurno.nFaseID, myIndiceTurno.nEventoID) Then
                mybrush = Brushes.LightGreen
            ElseIf _gara_status.Flags_Done(1, myIndiceTurno.nFaseID, myIndiceTurno.nEventoID) Then
                mybrush = Brushes.Red
            Else
                If e.Index = Lst_Turni.SelectedIndex Then
                    mybrush = Brushes.White
                Else
                    mybrush = Brushes.Black
                End If
            End If
            ' Text is drawn by hand with the chosen brush because the list is owner-drawn.
            e.Graphics.DrawString(myIndiceTurno.Descrizione, e.Font, mybrush, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        End If
        e.DrawFocusRectangle()

    End Sub

    ''' <summary>
    ''' Plays the record video from the avi folder beside the HTML template folder; unchecking stops
    ''' it.
    ''' </summary>
    Private Sub b_Turno_RecordBattuto_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles b_Turno_RecordBattuto.CheckedChanged
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            MainForm.PlayVideo(My.Settings.HtmlTemplatePath + "/../avi/record.avi")
        Else
            MainForm.StopVideo()
        End If

    End Sub
    ''' <summary>
    ''' Hook for derived tabs to style a row before it is painted.
    ''' </summary>
    Protected Overridable Sub prepaintGrd_Atleti(e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs)

    End Sub

    Private Sub Grd_Atleti_RowPrePaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles Grd_Atleti.RowPrePaint
        prepaintGrd_Atleti(e)
    End Sub

    ''' <summary>
    ''' Sets the master record box, and each of the three record boxes only when its label has text.
    ''' Each change raises that box's CheckedChanged handler.
    ''' </summary>
    Public Overrides Sub clear_CK_RK(isSet As Boolean)
        Ck_RK.Checked = isSet
        ck_RK1.Checked = IIf(lbl_RK1.Text.Trim <> "", isSet, False)
        CK_RK2.Checked = IIf(lbl_RK2.Text.Trim <> "", isSet, False)
        CK_RK3.Checked = IIf(lbl_RK3.Text.Trim <> "", isSet, False)
    End Sub

    ''' <summary>
    ''' Checking the master box checks only the records that exist. The child handlers skip
    ''' displaying because the master is checked, and a single combined call follows. Example:
    ''' labels "10.50", blank, "9.80" give True, False, True.
    ''' </summary>
    Private Sub Ck_RK_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Ck_RK.CheckedChanged
        CK_RK_AllTabs_Off()
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "RKALL")

        If Ck_RK.Checked Then
            ck_RK1.Checked = IIf(lbl_RK1.Text.Trim <> "", True, False)
            CK_RK2.Checked = IIf(lbl_RK2.Text.Trim <> "", True, False)
            CK_RK3.Checked = IIf(lbl_RK3.Text.Trim <> "", True, False)

            int_SetDisplayLogic_Record()

        Else
            ck_RK1.Checked = False
            CK_RK2.Checked = False
            CK_RK3.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the selected round's records with the current state of the three record boxes.
    ''' </summary>
    Private Sub int_SetDisplayLogic_Record()
        MainForm.DisplayDataMan.DisplayRecords(CType(Lst_Turni.SelectedItem, IndiceEvento), "REK", ck_RK1.Checked, CK_RK2.Checked, CK_RK3.Checked)
    End Sub

    ''' <summary>
    ''' A record box cannot stay checked while its label is blank: unchecking raises this handler
    ''' again, which ends without changes. While the master box is off, every change redraws the
    ''' records with the new states.
    ''' </summary>
    Private Sub CK_RK1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ck_RK1.CheckedChanged
        CK_RK_AllTabs_Off()
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "RK1")

        If lbl_RK1.Text.Trim <> "" Then
            If Not Ck_RK.Checked Then
                int_SetDisplayLogic_Record()
            End If
        Else
            ck_RK1.Checked = False
        End If
    End Sub

    Private Sub CK_RK2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CK_RK2.CheckedChanged
        CK_RK_AllTabs_Off()
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "RK2")

        If lbl_RK2.Text.Trim <> "" Then
            If Not Ck_RK.Checked Then
                int_SetDisplayLogic_Record()
            End If
        Else
            CK_RK2.Checked = False
        End If
    End Sub

    Private Sub CK_RK3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CK_RK3.CheckedChanged
        CK_RK_AllTabs_Off()
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "RK3")

        If lbl_RK3.Text.Trim <> "" Then
            If Not Ck_RK.Checked Then
                int_SetDisplayLogic_Record()
            End If
        Else
            CK_RK3.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Unchecking the master box clears the three children through its handler; otherwise each
    ''' checked child is cleared on its own.
    ''' </summary>
    Private Sub ClearVideo_Click(sender As System.Object, e As System.EventArgs) Handles ClearVideo.Click
        CK_RK_AllTabs_Off()
        If Ck_RK.Checked Then
            Ck_RK.Checked = False
        Else
            If ck_RK1.Checked Then
                ck_RK1.Checked = False
            End If
            If CK_RK2.Checked Then
                CK_RK2.Checked = False
            End If
            If CK_RK3.Checked Then
                CK_RK3.Checked = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' The first record interaction in a tab that is not the active record tab switches off the
    ''' four record groups on all tabs, then makes this race the owner. Later clicks in the same tab
    ''' skip the reset.
    ''' </summary>
    Private Sub CK_RK_AllTabs_Off()
        If MainForm.recordActiveGaraId <> Me.garaID Then
            'ALL RK TAB
            MainForm._ControlCheckedController.SetAllCkGrp_Off(Ck_RK, "RKALL")
            MainForm._ControlCheckedController.SetAllCkGrp_Off(ck_RK1, "RK1")
            MainForm._ControlCheckedController.SetAllCkGrp_Off(CK_RK2, "RK2")
            MainForm._ControlCheckedController.SetAllCkGrp_Off(CK_RK3, "RK3")
            MainForm.recordActiveGaraId = Me.garaID
        End If
    End Sub


    ''' <summary>
    ''' Shows the start list in the box area with the "BOX_" prefixed template and marks the round
    ''' as presented (flag 1). The status is read, changed and written back to the event, and the
    ''' list is invalidated to repaint its colour. Unchecking hides the box.
    ''' </summary>
    Private Sub b_Turno_Box_Presentazione_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles b_Turno_Box_Presentazione.CheckedChanged
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "BOX")
        Dim i As IndiceEvento = CType(Lst_Turni.SelectedItem, IndiceEvento)
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Turno_Presentazione(i, "BOX_" + GetTemplateFile_OrdinePartenza())

            _gara_status = _Manifestazione.getGaraStatus(_garaID)
            _gara_status.Flags_Done(1, i.nFaseID, i.nEventoID) = True
            _Manifestazione.SetGaraStatus(_garaID, _gara_status)

            Lst_Turni.Invalidate()
        Else
            MainForm.sigma_Controller.HideBox()
        End If
    End Sub

    ''' <summary>
    ''' Shows the race presentation in the box area; unchecking hides it.
    ''' </summary>
    Private Sub b_Gara_Pres_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles b_Gara_Pres.CheckedChanged
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "BOX")
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Gara_Presentazione(CType(Lst_Turni.SelectedItem, IndiceEvento), "BOX_GARAPRESENTAZIONE")
        Else
            MainForm.sigma_Controller.HideBox()
        End If
    End Sub

    ''' <summary>
    ''' Shows the classification for the selected round's phase. Unchecking only notifies the
    ''' delegate.
    ''' </summary>
    Private Sub b_Gara_Risultato_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles b_Gara_Risultato.CheckedChanged
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Fase_Classifica(CType(Lst_Turni.SelectedItem, IndiceEvento), GetTemplateFile_Classifica)
        End If
    End Sub

    ''' <summary>
    ''' Same flag-1 marking as the box presentation, but in the central area. Unchecking does
    ''' nothing beyond notifying the delegate.
    ''' </summary>
    Private Sub b_Turno_Presentazione_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles b_Turno_Presentazione.CheckedChanged

        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")
        Dim i As IndiceEvento = CType(Lst_Turni.SelectedItem, IndiceEvento)
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Turno_Presentazione(i, GetTemplateFile_OrdinePartenza)
            _gara_status = _Manifestazione.getGaraStatus(_garaID)
            _gara_status.Flags_Done(1, i.nFaseID, i.nEventoID) = True
            _Manifestazione.SetGaraStatus(_garaID, _gara_status)
            Lst_Turni.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Marks the round's results as shown (flag 2), which turns it light green unless the ceremony
    ''' is done.
    ''' </summary>
    Private Sub b_Turno_Risultato_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles b_Turno_Risultato.CheckedChanged
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")
        Dim i As IndiceEvento = CType(Lst_Turni.SelectedItem, IndiceEvento)
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Turno_Classifica(i, GetTemplateFile_Classifica)
            _gara_status = _Manifestazione.getGaraStatus(_garaID)
            _gara_status.Flags_Done(2, i.nFaseID, i.nEventoID) = True
            _Manifestazione.SetGaraStatus(_garaID, _gara_status)
            Lst_Turni.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Plays a video named after the race's federation code from the avi folder; unchecking stops
    ''' it.
    ''' </summary>
    Private Sub b_Gara_A_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles b_Gara_A.CheckedChanged
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")

        If CType(sender, CheckBox).Checked Then
            MainForm.PlayVideo(My.Settings.HtmlTemplatePath + "/../avi/" + gara.CodiceFed + ".avi")
        Else
            MainForm.StopVideo()
        End If

    End Sub

    ''' <summary>
    ''' Shows the race presentation in the central area; unchecking only notifies the delegate.
    ''' </summary>
    Private Sub b_Gara_P_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles b_Gara_P.CheckedChanged
        ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Gara_Presentazione(CType(Lst_Turni.SelectedItem, IndiceEvento), "GARAPRESENTAZIONE")
        End If

    End Sub

End Class

' Drives one tab for a single gara (race) of the current Manifestazione. On load it refreshes the
' gara, fills the record labels, and lists each SingoloEvento's IndiceEvento in Lst_Turni.
' Selecting a turn runs RefreshGrids, which calls the overridable update_me and RefreshGrid hooks,
' rebuilds the podium grid and re-sorts the athletes grid. Each display checkbox first reports
' itself to ControlCheckedDelegate under a group name, then sends HTML or video through MainForm
' when it is checked. The turn checkboxes also write flags into the shared gara status, and
' Lst_Turni_DrawItem reads those flags to colour each turn. The record checkboxes share the video
' overlay with other tabs through MainForm.recordActiveGaraId.
Option Explicit On

Imports System.Threading

Public Class TabGaraBase

    Inherits TGBase

    ''' <summary>
    ''' Set once by the public constructor and read only at Load, where True hides the P_Podio
    ''' panel.
    ''' </summary>
    Protected _IsInMultipla As Boolean

#Region "Properties"


    ''' <summary>
    ''' An empty box, or text that is not a number, gives 0. MaxLength 1 limits the box to a
    ''' single digit, 0 to 9.
    ''' </summary>
    Public ReadOnly Property NumeroPremiati As Integer
        Get
            Dim n As Integer
            If Integer.TryParse(Numero_Premiati.Text.Trim, n) Then Return n
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Looked up again from _Manifestazione by _garaID on every access, so it always reflects the
    ''' current manifestazione; it gives Nothing while no manifestazione is set.
    ''' </summary>
    Public ReadOnly Property gara As Gara
        Get
            If _Manifestazione Is Nothing Then
                Return Nothing
            Else
                Return _Manifestazione.getgara(_garaID)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Lst_Turni holds IndiceEvento items, so the selected item is mapped back to its SingoloEvento
    ''' through the manifestazione; with no selection, SelectedItem is Nothing and is passed on as
    ''' it is.
    ''' </summary>
    Public Function getEventoSelezionato() As SingoloEvento
        If _Manifestazione Is Nothing Then
            Return Nothing
        Else
            Return _Manifestazione.GetSingoloEventoFromIndiceEvento(Lst_Turni.SelectedItem)
        End If
    End Function

    Protected Overridable Sub GetGridData(GrdEvt As DataGridView, pSingoloEvento As SingoloEvento, db As AccessDbInterface)

    End Sub

    Protected Overridable Sub DisposeMe(disposing As Boolean)

    End Sub


#End Region

#Region "Costructors"


    ''' <summary>
    ''' Only builds the controls; no manifestazione or gara ID reaches the base here, so gara stays
    ''' Nothing unless the parameterless base constructor sets one.
    ''' </summary>
    Protected Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The shared context goes to TGBase first; the multipla flag is stored after
    ''' InitializeComponent and only takes effect at Load.
    ''' </summary>
    Public Sub New(pManifestazione As Manifestazione,
                   pGaraID As String,
                   HtmlDisplayManagerDelegate As Interfaces.DisplayHtml,
                   pTipoGara As String,
                   pControlcheckedDelegate As Interfaces.ControlChecked,
                   isinmultipla As Boolean)

        MyBase.New(pManifestazione, pGaraID, HtmlDisplayManagerDelegate, pTipoGara, pControlcheckedDelegate)
        ' This call is required by the designer.
        InitializeComponent()
        Me._IsInMultipla = isinmultipla

    End Sub


#End Region

#Region "Form"

    ''' <summary>
    ''' The order matters: the record labels are filled before any record checkbox is used, and
    ''' Numero_Premiati is filled before loadTurni triggers the podium query.
    ''' </summary>
    Private Sub TabGaraBase_Load(sender As Object,
                                 e As EventArgs) _
        Handles MyBase.Load

        Dim Myg As Gara = gara
        If Me._IsInMultipla Then
            Me.P_Podio.Visible = False
        End If

        ' RefreshGridPodio reads NumeroPremiati back from this box, so the MainForm value has to
        ' be in place before loadTurni runs.
        Me.Numero_Premiati.Text = MainForm.NumeroPremiati

        If Not Myg Is Nothing Then

            ' Refreshes the gara before the records and the event list are read from it.
            Myg.Refresh()

            Try
                ' getRecord fills Myg._RK, and indexes 0 to 2 are read directly; a shorter list
                ' throws, and the Catch then blanks all six labels. The record checkbox handlers
                ' refuse to stay checked when their label is blank.
                If Not My.Settings.IsDBSigmaNoRecords Then
                    MainForm.OfficialRecordsObj.getRecord(Myg)
                    Me.lbl_1.Text = _Manifestazione._RK_TipoRecord1
                    Me.lbl_2.Text = _Manifestazione._RK_TipoRecord2
                    Me.lbl_3.Text = _Manifestazione._RK_TipoRecord3

                    Me.lbl_RK1.Text = Myg._RK.Records(0).Prestazione
                    Me.lbl_RK2.Text = Myg._RK.Records(1).Prestazione
                    Me.lbl_RK3.Text = Myg._RK.Records(2).Prestazione
                Else
                    Me.lbl_1.Text = ""
                    Me.lbl_2.Text = ""
                    Me.lbl_3.Text = ""
                    Me.lbl_RK1.Text = ""
                    Me.lbl_RK2.Text = ""
                    Me.lbl_RK3.Text = ""
                End If
            Catch ex As Exception
                Me.lbl_1.Text = ""
                Me.lbl_2.Text = ""
                Me.lbl_3.Text = ""
                Me.lbl_RK1.Text = ""
                Me.lbl_RK2.Text = ""
                Me.lbl_RK3.Text = ""
            End Try

            ' Set outside the Try, so the heading shows even when the record lookup fails.
            Me.lbl_Gara.Text = Myg.Intestazione
            Me.Lbl_Gara_2.Text = "Cod: " & Myg.Codice

            loadTurni(Myg)
        End If
    End Sub

    ''' <summary>
    ''' Each non-Nothing event adds its IndiceEvento to the list and gets UpdateAfterRefresh;
    ''' Nothing entries are only traced and skipped.
    ''' </summary>
    Private Sub loadTurni(g As Gara)
        Me.Lst_Turni.Items.Clear()
        Dim l As List(Of SingoloEvento) = g.GetListaEventi()
        ' With no events the whole tab is disabled after the message, and it stays disabled until
        ' a later load finds events.
        If l.Count > 0 Then
            For Each o As SingoloEvento In l
                If Not o Is Nothing Then
                    Me.Lst_Turni.Items.Add(o.indiceEvento)
                    o.UpdateAfterRefresh()
                Else
                    System.Diagnostics.Trace.WriteLine("singoloevento nothing in loadturni")
                End If
            Next

            Me.Enabled = True
            ' Moving the selection from -1 to 0 raises SelectedIndexChanged, which already
            ' refreshes the grids; the explicit RefreshGrids below runs them a second time.
            Me.Lst_Turni.SelectedIndex = 0
            RefreshGrids(getEventoSelezionato())

        Else
            MsgBox("Nessun Dato Disponibile !")
            Me.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Overridable hook that runs first in every RefreshGrids, before the main grid is rebuilt.
    ''' </summary>
    Protected Overridable Sub update_me()

    End Sub


    ''' <summary>
    ''' Used by both the Refresh button and the timer; it reloads the selected event from its
    ''' source.
    ''' </summary>
    Public Overrides Sub refreshdata()
        UpdateEvento()
    End Sub

    ''' <summary>
    ''' Uses UpdateAfterRefresh on the selected event without reloading it, whereas UpdateEvento
    ''' calls refresh to reload it; both need a selected turn.
    ''' </summary>
    Public Sub UpdateEvento_After_Refresh()
        Dim e As SingoloEvento = Me.getEventoSelezionato()
        e.UpdateAfterRefresh()
        RefreshGrids(getEventoSelezionato())
    End Sub

    Public Sub UpdateEvento()
        Dim e As SingoloEvento = Me.getEventoSelezionato()
        e.refresh()
        RefreshGrids(e)
    End Sub

    ''' <summary>
    ''' Invalidate forces the owner-drawn turns to repaint, because the selected item is drawn in a
    ''' different colour.
    ''' </summary>
    Private Sub Lst_Turni_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Lst_Turni.SelectedIndexChanged
        UpdateEvento_After_Refresh()
        Me.Lst_Turni.Invalidate()
    End Sub

    Public Sub loadSingoloEvento()
        Dim e As SingoloEvento = getEventoSelezionato()
        RefreshGrids(e)
    End Sub

    ''' <summary>
    ''' After the hooks and the podium, Grd_Atleti is sorted ascending on the last header column
    ''' clicked, which is column 1 until a header click changes it.
    ''' </summary>
    Private Sub RefreshGrids(s As SingoloEvento)
        update_me()
        RefreshGrid(s)
        RefreshGridPodio()
        Grd_Atleti.Sort(Grd_Atleti.Columns(Grd_Atleti_LastSortOrderIdx), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    ''' <summary>
    ''' NumeroPremiati caps the podium query. Ranks are padded to two characters, so "1" becomes "
    ''' 1". An Atleta_Gara shows the athlete's name, and any other participant shows the society's
    ''' short name. The fourth cell keeps the object itself for Grd_Podio_CellDoubleClick.
    ''' </summary>
    Private Sub RefreshGridPodio()
        Dim l As List(Of Partecipante_gara) = _Manifestazione.GetPartecipanti_ClassificaF_Podio(_Manifestazione.getgara(_garaID), NumeroPremiati)

        ' With an empty list the old rows are left as they are, but the grid, the podium button
        ' and the anthem box are hidden.
        If l.Count > 0 Then
            Grd_Podio.Rows.Clear()
            Dim o As Partecipante_gara
            For Each o In l
                If TypeOf (o) Is Atleta_Gara Then
                    Dim ap As Atleta_Gara = o
                    Me.Grd_Podio.Rows.Add(ap.Classificaf.PadLeft(2), ap.AtletiNominativo, Gara.displayTipoClOrPrestazione(ap.TipoCL, ap.Prestazione.prestazione), ap)
                Else
                    Me.Grd_Podio.Rows.Add(o.Classificaf.PadLeft(2), o.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione), o)
                End If
            Next
            Me.Grd_Podio.Visible = True
            Me.b_GARA_Podio.Visible = True
            Me.ck_Inno.Visible = True
        Else
            Me.Grd_Podio.Visible = False
            Me.b_GARA_Podio.Visible = False
            Me.ck_Inno.Visible = False
        End If
    End Sub

    Protected Overridable Sub RefreshGrid(s As SingoloEvento)

    End Sub

    ''' <summary>
    ''' The delegate is told about every change in the "Centrale" group, checked or not, but output
    ''' is sent only when the box becomes checked.
    ''' </summary>
    Private Sub b_Gara_Risultato_CheckedChanged(sender As Object,
                                                e As EventArgs) _
        Handles b_Gara_Risultato.CheckedChanged

        Me.ControlCheckedDelegate.Invoke(sender, "Centrale")

        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayHtmlDataMan.Fase_Classifica(DirectCast(Lst_Turni.SelectedItem, IndiceEvento), GetTemplateFile_Classifica())
        End If
    End Sub

    ''' <summary>
    ''' Sends the start list, then sets status flag 1 for this fase and evento and writes the status
    ''' back; after the repaint, that turn shows red in Lst_Turni.
    ''' </summary>
    Private Sub b_Turno_Presentazione_CheckedChanged(sender As Object,
                                                     e As EventArgs) _
        Handles b_Turno_Presentazione.CheckedChanged


        Me.ControlCheckedDelegate.Invoke(sender, "Centrale")

        Dim indiceEvento As IndiceEvento = DirectCast(Lst_Turni.SelectedItem, IndiceEvento)
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayHtmlDataMan.Turno_Presentazione(indiceEvento, GetTemplateFile_OrdinePartenza())
            _gara_status = _Manifestazione.getGaraStatus(_garaID)
            _gara_status.Flags_Done(1, indiceEvento.nFaseID, indiceEvento.nEventoID) = True
            _Manifestazione.SetGaraStatus(_garaID, _gara_status)
            Me.Lst_Turni.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the presentation box, but with flag 2, which DrawItem shows as light green
    ''' and which takes precedence over flag 1.
    ''' </summary>
    Private Sub b_Turno_Risultato_CheckedChanged(sender As Object,
                                                 e As EventArgs) _
        Handles b_Turno_Risultato.CheckedChanged

        Me.ControlCheckedDelegate.Invoke(sender, "Centrale")

        Dim indiceEvento As IndiceEvento = DirectCast(Lst_Turni.SelectedItem, IndiceEvento)
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayHtmlDataMan.Turno_Classifica(indiceEvento, GetTemplateFile_Classifica())
            _gara_status = _Manifestazione.getGaraStatus(_garaID)
            _gara_status.Flags_Done(2, indiceEvento.nFaseID, indiceEvento.nEventoID) = True
            _Manifestazione.SetGaraStatus(_garaID, _gara_status)
            Me.Lst_Turni.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' The file sits in an avi folder next to the template folder, named after the gara's
    ''' CodiceFed: with CodiceFed "X" the path ends in "/../avi/X.avi". Unchecking the box stops the
    ''' video.
    ''' </summary>
    Private Sub b_Gara_A_CheckedChanged(sender As Object, e As EventArgs) Handles b_Gara_A.CheckedChanged
        Me.ControlCheckedDelegate.Invoke(sender, "Centrale")

        If CType(sender, CheckBox).Checked Then
            MainForm.Video_Ctl.Video_Start(My.Settings.HtmlTemplatePath & "/../avi/" & Me.gara.CodiceFed & ".avi")
        Else
            MainForm.Video_Ctl.Video_Stop()
        End If
    End Sub

    Private Sub b_Gara_P_CheckedChanged(sender As Object,
                                        e As EventArgs) _
        Handles b_Gara_P.CheckedChanged

        Me.ControlCheckedDelegate.Invoke(sender, "Centrale")

        ' lo faccio qua perché così è unico per tutte le gare che lo usano

        If CType(sender, CheckBox).Checked Then
            Dim indiceEvento As IndiceEvento = DirectCast(Lst_Turni.SelectedItem, IndiceEvento)
            MainForm.DisplayHtmlDataMan.Gara_Presentazione(indiceEvento, "Gara_Presentazione.htm")
        End If
    End Sub

    ''' <summary>
    ''' Default template names; derived tabs can override them to use other templates for their type
    ''' of gara.
    ''' </summary>
    Protected Overridable Function GetTemplateFile_Podio() As String
        Return "Podio01.htm"
    End Function

    Protected Overridable Function GetTemplateFile_Classifica() As String
        Return "risultati01.htm"
    End Function

    Protected Overridable Function GetTemplateFile_OrdinePartenza() As String
        Return "Ordini01.htm"
    End Function


    ''' <summary>
    ''' A click on the header row (RowIndex -1) remembers the column, and ColumnIndex &gt;= 0 leaves
    ''' out the top-left corner; the next RefreshGrids sorts by that column.
    ''' </summary>
    Private Sub Grd_Atleti_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Atleti.CellClick
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then
            Grd_Atleti_LastSortOrderIdx = e.ColumnIndex
        End If
    End Sub

    Protected Grd_Atleti_LastSortOrderIdx As Integer = 1


    ''' <summary>
    ''' Keeps the athletes panel filling whatever space P_Gara and p_Left leave free.
    ''' </summary>
    Private Sub TabGaraBase_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Rimodula i componenti

        P_GrigliaAtleti.Height = Me.Height - P_Gara.Height

        P_GrigliaAtleti.Width = Me.Width - p_Left.Width
    End Sub

    ''' <summary>
    ''' Built from the current gara, so this needs gara to be non-Nothing.
    ''' </summary>
    Public Overrides Function GetIndiceGara() As IndiceGara
        Dim g As Gara = gara
        Return New IndiceGara(g.Codice, g.Intestazione, g.IntBreve, g.TipoGara, g.Fasi, _Manifestazione.comparedate)
    End Function

    ''' <summary>
    ''' Cell 0 of the current row is taken as the bib number. A double-click in columns 0 or 1 opens
    ''' the detail, and any other column opens the performances, which is an empty hook here. Header
    ''' double-clicks are ignored.
    ''' </summary>
    Private Sub Grd_Atleti_CellDoubleClick(sender As Object,
                                           e As DataGridViewCellEventArgs) _
        Handles Grd_Atleti.CellDoubleClick

        If e.RowIndex < 0 OrElse Grd_Atleti.CurrentRow Is Nothing Then
            Return
        End If
        Dim k As String = CType(Grd_Atleti.CurrentRow.Cells.Item(0).Value, String)
        Dim EventoId As IndiceEvento = Lst_Turni.SelectedItem

        ' The record overlay is hidden before any participant page is shown.
        MainForm.VideoWin.Layer3.HideRecords()

        If e.ColumnIndex < 2 Then
            Partecipante_Dettaglio(k, EventoId)

        Else
            Partecipante_Prestazioni(k, EventoId)
        End If

    End Sub

    Protected Overridable Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
    End Sub

    Protected Overridable Sub Partecipante_Dettaglio(Pettorale As String, EventoID As IndiceEvento)
        MainForm.DisplayHtmlDataMan.Partecipante_Dettaglio(_Manifestazione, "Dettaglio_Atleta.htm", Pettorale, EventoID)
    End Sub

    ''' <summary>
    ''' The podium variants get the participant object from the podium grid instead of a bib number.
    ''' </summary>
    Protected Overridable Sub Partecipante_Prestazioni_Podio(P As Partecipante_gara, GaraId As Integer)
        MainForm.DisplayHtmlDataMan.Partecipante_DettaglioRisultati_Podio(_Manifestazione, "Risultati_Atleta_Corsa.htm", P, GaraId)
    End Sub

    Protected Overridable Sub Partecipante_Dettaglio_Podio(P As Partecipante_gara, garaId As Integer)
        MainForm.DisplayHtmlDataMan.Partecipante_Dettaglio_Podio(_Manifestazione, "Dettaglio_Atleta.htm", P, garaId)
    End Sub

#End Region

#Region "Podio"
    ''' <summary>
    ''' The podium always uses the last turn in Lst_Turni, whatever turn is selected, together with
    ''' the current NumeroPremiati.
    ''' </summary>
    Private Sub b_GARA_Podio_CheckedChanged_1(sender As Object, e As EventArgs) Handles b_GARA_Podio.CheckedChanged
        Me.ControlCheckedDelegate.Invoke(sender, "Centrale")

        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayHtmlDataMan.Fase_Classifica_Podio(Lst_Turni.Items.Item(Lst_Turni.Items.Count - 1), GetTemplateFile_Podio(), NumeroPremiati)
        End If
    End Sub


#End Region

#Region "Timer"
    ''' <summary>
    ''' Shared by the button and the timer so that a refresh never starts while another is running;
    ''' the Finally clears it even when refreshdata throws, so later ticks are not locked out.
    ''' </summary>
    Private IsBusy As Boolean
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        If Not IsBusy Then
            IsBusy = True
            Try
                refreshdata()
            Finally
                IsBusy = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The interval box is read in seconds: Val("5") gives 5000 ms and Val("2.5") gives 2500 ms. It
    ''' is read only when the box becomes checked, so an edit while the timer runs takes effect on
    ''' the next re-check.
    ''' </summary>
    Private Sub Agg_Automatico_CheckedChanged(sender As Object, e As EventArgs) Handles Agg_Automatico.CheckedChanged
        If CType(sender, CheckBox).Checked Then
            tmr.Interval = Val(Tmr_Interval.Text) * 1000
            tmr.Enabled = True
        Else
            tmr.Enabled = False
        End If
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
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

#End Region

#Region "Audio"
    ''' <summary>
    ''' Anthem playback simply follows the checkbox state.
    ''' </summary>
    Private Sub ck_Inno_CheckedChanged(sender As Object, e As EventArgs) Handles ck_Inno.CheckedChanged
        If Me.ck_Inno.Checked Then
            PlayInno()
        Else
            StopInno()
        End If
    End Sub

#End Region

#Region "ListBox"
    ''' <summary>
    ''' Column 3 holds the Partecipante_gara stored by RefreshGridPodio; columns 0 and 1 open the
    ''' detail, and any other column opens the results.
    ''' </summary>
    Private Sub Grd_Podio_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Podio.CellDoubleClick
        Dim k As Partecipante_gara
        MainForm.VideoWin.Layer3.HideRecords()


        k = Grd_Podio.CurrentRow.Cells.Item(3).Value
        If e.ColumnIndex < 2 Then
            Partecipante_Dettaglio_Podio(k, garaID)
        Else
            Partecipante_Prestazioni_Podio(k, garaID)
        End If
    End Sub

    ''' <summary>
    ''' Colour precedence: a finished award ceremony greys every turn; otherwise a shown result
    ''' (flag 2) is green, then a shown presentation (flag 1) is red, then the selected turn is
    ''' white, and the rest are black. A turn with both flags is therefore green.
    ''' </summary>
    Private Sub Lst_Turni_DrawItem(sender As Object, e As DrawItemEventArgs) Handles Lst_Turni.DrawItem
        ' Draw the background of the ListBox control for each item.
        e.DrawBackground()
        ' Define the default color of the brush as black.
        If Lst_Turni.Items.Count <> 0 Then

            Dim myBrush As Brush = Brushes.Black
            Dim ind As IndiceEvento = CType(Lst_Turni.Items.Item(e.Index), IndiceEvento)
            If _gara_status.isPremiazione_Done Then
                myBrush = Brushes.LightGray
            ElseIf _gara_status.Flags_Done(2, ind.nFaseID, ind.nEventoID) Then
                myBrush = Brushes.LightGreen
            ElseIf _gara_status.Flags_Done(1, ind.nFaseID, ind.nEventoID) Then
                myBrush = Brushes.Red
            ElseIf (e.Index = Lst_Turni.SelectedIndex) Then
                myBrush = Brushes.White
            Else
                myBrush = Brushes.Black
            End If

            e.Graphics.DrawString(ind.Descrizione, e.Font, myBrush, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        End If
        e.DrawFocusRectangle()
    End Sub

#End Region

#Region "Record"

    ''' <summary>
    ''' Plays the fixed record.avi from the same avi folder used for the gara video, and unchecking
    ''' stops it.
    ''' </summary>
    Private Sub b_Turno_RecordBattuto_CheckedChanged(sender As Object, e As EventArgs) Handles b_Turno_RecordBattuto.CheckedChanged

        Me.ControlCheckedDelegate.Invoke(sender, "Centrale")

        If CType(sender, CheckBox).Checked Then

            MainForm.Video_Ctl.Video_Start(My.Settings.HtmlTemplatePath & "/../avi/" & "record.avi")

        Else
            MainForm.Video_Ctl.Video_Stop()
        End If
    End Sub


#End Region

#Region "GrigliaAtleti"

    Protected Overridable Sub prepaintGrd_Atleti(e As DataGridViewRowPrePaintEventArgs)
        ' Prepaint and draw
    End Sub


    ''' <summary>
    ''' Passes every row prepaint to the overridable hook.
    ''' </summary>
    Private Sub Grd_Atleti_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles Grd_Atleti.RowPrePaint

        prepaintGrd_Atleti(e)

    End Sub


#End Region

#Region "Record Management"

    ''' <summary>
    ''' A record with a blank label is always forced unchecked; because Checked only raises
    ''' CheckedChanged on a real change, only boxes that actually flip run their handlers.
    ''' </summary>
    Public Overrides Sub clear_CK_RK(isSet As Boolean)

        Me.Ck_RK.Checked = isSet

        Me.ck_RK1.Checked = IIf(Me.lbl_RK1.Text.Trim <> "", isSet, False)
        Me.CK_RK2.Checked = IIf(Me.lbl_RK2.Text.Trim <> "", isSet, False)
        Me.CK_RK3.Checked = IIf(Me.lbl_RK3.Text.Trim <> "", isSet, False)

    End Sub

    ''' <summary>
    ''' The master box reports under "RKALL" and then cascades to the three boxes; each box that
    ''' changes runs its own handler, which shows or hides its record.
    ''' </summary>
    Private Sub Ck_RK_CheckedChanged(sender As Object, e As EventArgs) Handles Ck_RK.CheckedChanged

        CK_RK_AllTabs_Off()

        Me.ControlCheckedDelegate.Invoke(sender, "RKALL")

        If Me.Ck_RK.Checked Then
            ' All records
            ck_RK1.Checked = IIf(Me.lbl_RK1.Text.Trim <> "", True, False)
            CK_RK2.Checked = IIf(Me.lbl_RK2.Text.Trim <> "", True, False)
            CK_RK3.Checked = IIf(Me.lbl_RK3.Text.Trim <> "", True, False)
        Else
            ' Clear All records
            ck_RK1.Checked = False
            CK_RK2.Checked = False
            CK_RK3.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides record 1 on the overlay. When the label is blank the box is unchecked again,
    ''' and the handler re-entered this way finds it already False, so it stops there.
    ''' </summary>
    Private Sub CK_RK1_CheckedChanged(sender As Object, e As EventArgs) Handles ck_RK1.CheckedChanged

        CK_RK_AllTabs_Off()
        Me.ControlCheckedDelegate.Invoke(sender, "RK1")
        If Not Me.lbl_RK1.Text.Trim() = "" Then
            MainForm.VideoWin.Layer3.showHideSingleRecord(1, CType(sender, CheckBox).Checked, Me.gara)
        Else
            ck_RK1.Checked = False

        End If
    End Sub

    Private Sub CK_RK2_CheckedChanged(sender As Object, e As EventArgs) Handles CK_RK2.CheckedChanged
        CK_RK_AllTabs_Off()
        Me.ControlCheckedDelegate.Invoke(sender, "RK2")
        If Not Me.lbl_RK2.Text.Trim() = "" Then
            MainForm.VideoWin.Layer3.showHideSingleRecord(2, CType(sender, CheckBox).Checked, Me.gara)
        Else
            CK_RK2.Checked = False
        End If
    End Sub

    Private Sub CK_RK3_CheckedChanged(sender As Object, e As EventArgs) Handles CK_RK3.CheckedChanged
        CK_RK_AllTabs_Off()
        Me.ControlCheckedDelegate.Invoke(sender, "RK3")
        If Not Me.lbl_RK3.Text.Trim() = "" Then
            MainForm.VideoWin.Layer3.showHideSingleRecord(3, CType(sender, CheckBox).Checked, Me.gara)

        Else
            CK_RK3.Checked = False

        End If
    End Sub

    Private Sub lbl_RK1_Click(sender As Object, e As EventArgs) Handles lbl_RK1.Click
    End Sub

    Private Sub lbl_RK2_Click(sender As Object, e As EventArgs) Handles lbl_RK2.Click
    End Sub

    Private Sub lbl_RK3_Click(sender As Object, e As EventArgs) Handles lbl_RK3.Click
    End Sub

    ''' <summary>
    ''' Unchecking the master cascades to all three boxes; otherwise each checked box is cleared on
    ''' its own, and each one hides its record through its handler.
    ''' </summary>
    Private Sub ClearVideo_Click(sender As Object, e As EventArgs) Handles ClearVideo.Click
        CK_RK_AllTabs_Off()
        If Me.Ck_RK.Checked Then
            Me.Ck_RK.Checked = False
        Else
            If Me.ck_RK1.Checked Then
                Me.ck_RK1.Checked = False
            End If
            If Me.CK_RK2.Checked Then
                Me.CK_RK2.Checked = False
            End If
            If Me.CK_RK3.Checked Then
                Me.CK_RK3.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only when another gara holds the record overlay. It calls SetAllCkGrp_Off for each of
    ''' the four record groups, then claims the overlay for this gara, so later record clicks in
    ''' this tab skip it.
    ''' </summary>
    Private Sub CK_RK_AllTabs_Off()
        If MainForm.recordActiveGaraId <> garaID Then
            MainForm._ControlCheckedController.SetAllCkGrp_Off(Me.Ck_RK, "RKALL")
            MainForm._ControlCheckedController.SetAllCkGrp_Off(Me.ck_RK1, "RK1")
            MainForm._ControlCheckedController.SetAllCkGrp_Off(Me.CK_RK2, "RK2")
            MainForm._ControlCheckedController.SetAllCkGrp_Off(Me.CK_RK3, "RK3")
            MainForm.recordActiveGaraId = garaID
        End If
    End Sub
#End Region


End Class

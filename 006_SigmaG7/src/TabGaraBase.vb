' Hosts one gara of a Manifestazione as a form control: it lists the gara's events in Lst_Turni,
' shows grids for the selected event, shows a podium grid and up to three record values, and
' drives the external display through MainForm.DisplayDataMan. Load refreshes the gara, fills the
' labels and calls loadTurni, which selects the first event. Every grid update then goes through
' RefreshGrids: update_me, RefreshGrid, RefreshGridPodio, and a re-sort of Grd_Atleti. The display
' check boxes first report themselves to ControlCheckedDelegate with a group name. Several also
' write Gara_Status flags that set the colour of each list item in Lst_Turni_DrawItem. The empty
' Overridable members are the points where derived controls add their own behaviour.
Imports commonObj
Imports commonObj.Interfaces


Public Class TabGaraBase
    Inherits TGBase


#Region "PROPERTIES"

    ''' <summary>
    ''' Set once by the public constructor; when True, Load hides the P_Podio panel.
    ''' </summary>
    Protected _IsInMultipla As Boolean

    ''' <summary>
    ''' Read each time by RefreshGridPodio and the podium check box, so editing the text box changes
    ''' the next podium without any other step.
    ''' </summary>
    Public ReadOnly Property NumeroPremiati As Integer
        Get

            ' Empty text counts as zero places; MaxLength 1 limits it to one character, and a
            ' non-digit gives 0.
            If Numero_Premiati.Text.Trim <> "" Then
                Dim n As Integer
                Integer.TryParse(Numero_Premiati.Text.Trim, n)
                Return n
            Else
                Return 0
            End If

        End Get
    End Property

    ''' <summary>
    ''' Re-entry guard shared by the refresh button and the timer: while it is True, a click or tick
    ''' does nothing.
    ''' </summary>
    Private IsBusy As Boolean

    ''' <summary>
    ''' Column index of Grd_Atleti that RefreshGrids sorts on after every rebuild; it starts at
    ''' column 1 and changes when a header is clicked.
    ''' </summary>
    Protected Grd_Atleti_LastSortOrderIdx As Integer = 1

    ''' <summary>
    ''' Looked up again through _Manifestazione on every access rather than cached, so callers see
    ''' the current Gara object; it gives Nothing until a Manifestazione is set.
    ''' </summary>
    Public ReadOnly Property gara() As commonObj.Gara
        Get
            If _Manifestazione Is Nothing Then
                Return Nothing
            Else
                Return _Manifestazione.getgara(_garaID)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Turns the IndiceEvento chosen in Lst_Turni into the matching SingoloEvento, which every grid
    ''' refresh works on.
    ''' </summary>
    Public Function getEventoSelezionato() As SingoloEvento
        If _Manifestazione Is Nothing Then
            Return Nothing
        Else
            Return _Manifestazione.GetSingoloEventoFromIndiceEvento(DirectCast(Lst_Turni.SelectedItem, commonObj.IndiceEvento))
        End If
    End Function

    ''' <summary>
    ''' Overridable with an empty body, so how GrdEvt is filled from pSingoloEvento and db is left
    ''' to a derived class.
    ''' </summary>
    Protected Overridable Sub GetGridData(GrdEvt As DataGridView, pSingoloEvento As SingoloEvento, db As DBInterface)

    End Sub

#End Region


#Region "INIT"

    ''' <summary>
    ''' Empty Overridable hook taking the usual disposing flag.
    ''' </summary>
    Protected Overridable Sub DisposeMe(disposing As Boolean)

    End Sub


#End Region

    ''' <summary>
    ''' Only builds the controls and leaves the base fields unset, so gara is Nothing and Load skips
    ''' everything except copying NumeroPremiati.
    ''' </summary>
    Protected Sub New()
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' The base constructor gets the data before InitializeComponent runs; the multipla flag is
    ''' only read later, in Load.
    ''' </summary>
    Public Sub New(pManifestazione As Manifestazione, pGaraID As String, pTipoGaraE As Gara.TipoGaraEnum, pControlcheckedDelegate As ControlChecked, isinmultipla As Boolean)
        'chiamata a supporto del Progettista
        MyBase.New(pManifestazione, pGaraID, pTipoGaraE, pControlcheckedDelegate)
        InitializeComponent()

        'inizializzazioni nell'init
        _IsInMultipla = isinmultipla

    End Sub


    ''' <summary>
    ''' Order matters: the podium panel and the number of places are set first, then the gara is
    ''' refreshed before its records, header and event list are read from it.
    ''' </summary>
    Private Sub TabGaraBase_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim g As Gara = gara
        Dim b_enabled As Boolean = True
        If _IsInMultipla Then 'IN MULTIPLA NIENTE NUMERO PREMIATI, NIENTE SI GARA
            P_Podio.Visible = False
        End If

        Numero_Premiati.Text = MainForm.NumeroPremiati

        If g IsNot Nothing Then
            g.Refresh()


            ' Any exception while reading records, for example fewer than three entries in
            ' g._RK.Records, blanks all six labels instead of stopping the load.
            Try
                If MainForm.OfficialRecordsObj Is Nothing Then
                    b_enabled = False
                Else
                    b_enabled = MainForm.OfficialRecordsObj.isRecordEnabled
                End If


                ' GetRecord(g) fills g._RK before the three performances are read from Records 0
                ' to 2. A blank lbl_RK label later means "no record" to clear_CK_RK and to the RK
                ' check box handlers, which refuse to check that box.
                If _Manifestazione.RK_IsRecordEnabled And b_enabled Then

                    MainForm.OfficialRecordsObj.GetRecord(g)
                    'OK
                    lbl_1.Text = _Manifestazione._RK_TipoRecord1
                    lbl_2.Text = _Manifestazione._RK_TipoRecord2
                    lbl_3.Text = _Manifestazione._RK_TipoRecord3

                    lbl_RK1.Text = g._RK.Records(0).Prestazione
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
            Lbl_Gara_2.Text = "Cod: " & g.Codice


            ' Fills Lst_Turni, selects the first event and builds its grids.
            loadTurni(g)

        End If


    End Sub

    ''' <summary>
    ''' Rebuilds Lst_Turni from g.GetListaEventi, adding each event's IndiceEvento and calling
    ''' UpdateAfterRefresh on it; Nothing entries are only traced. Setting SelectedIndex to 0 after
    ''' Clear raises SelectedIndexChanged, so that handler rebuilds the grids and RefreshGrids then
    ''' runs again.
    ''' </summary>
    Public Sub loadTurni(g As Gara)
        Dim se As SingoloEvento
        Lst_Turni.Items.Clear()

        Dim li As List(Of SingoloEvento) = g.GetListaEventi
        If li.Count > 0 Then
            For Each se In li


                If se IsNot Nothing Then   'ho verificato l'adeguamento del ref a ref.params. una sola gara nel file non puo determinare il numero delle colonne. Solo riempiendo tutto il file si possono prevedere le dimensioni delle colonne dei files. Quindi la chiamata e spostata in forgefiles

                    Lst_Turni.Items.Add(se.indiceEvento)
                    se.UpdateAfterRefresh()
                Else
                    Trace.WriteLine("singoloevento nothing in loadturni")
                End If

            Next
            Me.Enabled = True
            Lst_Turni.SelectedIndex = 0

            RefreshGrids(getEventoSelezionato)
        Else
            ' An empty event list disables the whole control until loadTurni runs again with data.
            MsgBox("Nessun Dato Disponibile !")
            Me.Enabled = False
        End If


    End Sub

#Region "BUTTONS"


    ''' <summary>
    ''' Runs first inside every RefreshGrids, before RefreshGrid, so a derived class can apply
    ''' status changes before the grids are filled.
    ''' </summary>
    Protected Overridable Sub update_me()
        'Applicare il refresment del gara_status letto

    End Sub


    ''' <summary>
    ''' Entry point for the refresh button and the timer: it reloads the selected event's data, not
    ''' the whole gara.
    ''' </summary>
    Public Overrides Sub refreshdata()
        UpdateEvento()
    End Sub


    ''' <summary>
    ''' Unlike UpdateEvento, it does not call refresh() on the event; it only recomputes from data
    ''' already loaded, which is enough when the selection changes.
    ''' </summary>
    Public Sub UpdateEvento_After_Refresh()
        getEventoSelezionato().UpdateAfterRefresh()
        RefreshGrids(getEventoSelezionato)
    End Sub

    ''' <summary>
    ''' With no selected event, nothing is reloaded or redrawn.
    ''' </summary>
    Public Sub UpdateEvento()
        Dim se As SingoloEvento
        se = getEventoSelezionato()
        If se IsNot Nothing Then
            se.refresh()
            RefreshGrids(se)
        End If
    End Sub

    ''' <summary>
    ''' Invalidate repaints the owner-drawn items, so the newly selected item gets its selection
    ''' colour.
    ''' </summary>
    Private Sub Lst_Turni_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Lst_Turni.SelectedIndexChanged

        UpdateEvento_After_Refresh()
        Lst_Turni.Invalidate()
    End Sub

    ''' <summary>
    ''' Rebuilds the grids for the selected event without reloading or recomputing it.
    ''' </summary>
    Public Sub loadSingoloEvento()
        Dim se As SingoloEvento
        se = getEventoSelezionato()
        RefreshGrids(se)
    End Sub

    ''' <summary>
    ''' The sort comes last because refilling the grid would lose the user's order. It always sorts
    ''' ascending on the column kept in Grd_Atleti_LastSortOrderIdx.
    ''' </summary>
    Private Sub RefreshGrids(s As SingoloEvento)
        update_me()
        RefreshGrid(s)

        RefreshGridPodio()
        'riporta ordinamento utente in coda all'aggiornamento
        Grd_Atleti.Sort(Grd_Atleti.Columns(Grd_Atleti_LastSortOrderIdx), System.ComponentModel.ListSortDirection.Ascending)
    End Sub


    ''' <summary>
    ''' Asks the Manifestazione for the ranked participants, limited to NumeroPremiati places. Rows
    ''' for an Atleta_Gara show the athlete's name, other participants show the abbreviated society
    ''' name. The participant object is stored in column 3, where Grd_Podio_CellDoubleClick reads it
    ''' back. With no participants the old rows are left in place and only hidden, together with the
    ''' podium and anthem check boxes.
    ''' </summary>
    Private Sub RefreshGridPodio()


        Dim pa As List(Of Partecipante_gara)


        pa = _Manifestazione.GetPartecipanti_ClassificaF_Podio(_Manifestazione.getgara(_garaID), NumeroPremiati)
        If pa.Count > 0 Then
            Grd_Podio.Rows.Clear()
            Dim ag As Atleta_Gara
            For Each p In pa

                If TypeOf p Is Atleta_Gara Then
                    ag = p
                    ' PadLeft(2) right-aligns the place: "3" becomes " 3", so it lines up with and
                    ' sorts before "10".
                    Grd_Podio.Rows.Add(ag.Classificaf.PadLeft(2), ag.AtletiNominativo, Gara.DisplayTipoClOrPrestazione(ag.TipoCL, ag.Prestazione.prestazione, MainForm.Prm_Lingua.DefaultLanguage), ag)
                Else
                    Grd_Podio.Rows.Add(p.Classificaf.PadLeft(2), p.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(p.TipoCL, p.Prestazione.prestazione, MainForm.Prm_Lingua.DefaultLanguage), p)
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

    Protected Overridable Sub RefreshGrid(s As SingoloEvento)

    End Sub


#End Region

#Region "TEMPLATE SELECTOR"

    ''' <summary>
    ''' These names are passed to DisplayDataMan as template identifiers; a derived class can
    ''' override any of them.
    ''' </summary>
    Protected Overridable Function GetTemplateFile_Podio() As String
        Return "Podio01"
    End Function
    Protected Overridable Function GetTemplateFile_Classifica(isLarge As Boolean) As String
        ' For example, True gives "risultati01L", used by the Large buttons, and False gives
        ' "risultati01"; the IIf Object result becomes a String on return.
        Return IIf(isLarge, "risultati01L", "risultati01")
    End Function

    Protected Overridable Function GetTemplateFile_React(isLarge As Boolean) As String
        Return IIf(isLarge, "REACT01L", "REACT01")
    End Function

    Protected Overridable Function GetTemplateFile_OrdinePartenza(isLarge As Boolean) As String
        Return IIf(isLarge, "Ordini01L", "Ordini01")
    End Function

#End Region

    ''' <summary>
    ''' Only header clicks count (RowIndex -1), and ColumnIndex &gt;= 0 skips the top-left corner;
    ''' clicking the header of column 3 makes the next refresh sort by column 3.
    ''' </summary>
    Private Sub Grd_Atleti_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grd_Atleti.CellClick
        'come llo facciamo ? mantenendo le variabili uguali in tutta la gara !

        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then
            Grd_Atleti_LastSortOrderIdx = e.ColumnIndex
        End If
    End Sub

    ''' <summary>
    ''' Keeps the athlete grid panel filling the space below P_Gara and right of p_Left: a control
    ''' 600 high with P_Gara 150 high gives a panel 450 high.
    ''' </summary>
    Private Sub TabGaraBase_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        P_GrigliaAtleti.Height = Me.Height - P_Gara.Height
        P_GrigliaAtleti.Width = Me.Width - p_Left.Width
    End Sub

    ''' <summary>
    ''' Builds the gara's index entry from its current fields plus the Manifestazione's comparedate;
    ''' this needs gara to be non-Nothing.
    ''' </summary>
    Public Overrides Function GetIndiceGara() As IndiceGara
        Dim g As Gara
        g = gara
        Return New IndiceGara(g.Codice, g.Intestazione, g.IntBreve, g.TipoGaraE, g.Fasi, _Manifestazione.comparedate)
    End Function

    ''' <summary>
    ''' Column 0 of the current row is taken as the bib value. A double-click on column 0 selects
    ''' that row on the display, on column 1 opens the detail view, and on any later column opens
    ''' the performances view. Record display is hidden first in all three cases.
    ''' </summary>
    Private Sub Grd_Atleti_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Atleti.CellDoubleClick
        Dim p As String
        Dim se As IndiceEvento

        If e.RowIndex < 0 Then Exit Sub

        p = Grd_Atleti.CurrentRow.Cells(0).Value

        se = DirectCast(Lst_Turni.SelectedItem, commonObj.IndiceEvento)

        MainForm.sigma_Controller.HideRecords()

        If e.ColumnIndex = 0 Then

            MainForm.DisplayDataMan.Select_Item("GRID", "SELECTITEM", Grd_Atleti.CurrentRow.Index)

        ElseIf e.ColumnIndex < 2 Then

            Partecipante_Dettaglio(p, se)

        Else

            Partecipante_Prestazioni(p, se)

        End If




    End Sub

    ''' <summary>
    ''' Empty here, so double-clicking a performance column does nothing unless a derived class
    ''' overrides it.
    ''' </summary>
    Protected Overridable Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)

    End Sub


    ''' <summary>
    ''' Sends the bib and event to the display with the "Dettaglio_Atleta" template.
    ''' </summary>
    Protected Overridable Sub Partecipante_Dettaglio(Pettorale As String, EventoID As IndiceEvento)

        MainForm.DisplayDataMan.Partecipante_Dettaglio(_Manifestazione, "Dettaglio_Atleta", Pettorale, EventoID)


    End Sub

    ''' <summary>
    ''' Podium variant: it passes the participant object and gara id instead of a bib and event.
    ''' </summary>
    Protected Overridable Sub Partecipante_Prestazioni_Podio(P As Partecipante_gara, GaraId As String)

        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Podio(_Manifestazione, "Risultati_Atleta_Corsa", P, GaraId)

    End Sub

    ''' <summary>
    ''' Uses the same "Dettaglio_Atleta" template as Partecipante_Dettaglio, but for a podium row.
    ''' </summary>
    Protected Overridable Sub Partecipante_Dettaglio_Podio(P As Partecipante_gara, garaId As String)

        MainForm.DisplayDataMan.Partecipante_Dettaglio_Podio(_Manifestazione, "Dettaglio_Atleta", P, garaId)

    End Sub

    ''' <summary>
    ''' The podium is always taken from the last event in Lst_Turni, whatever is selected, and cut
    ''' to NumeroPremiati places; unchecking sends nothing to the display.
    ''' </summary>
    Private Sub b_GARA_Podio_CheckedChanged_1(sender As Object, e As EventArgs) Handles b_GARA_Podio.CheckedChanged


        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Fase_Classifica_Podio(DirectCast(Lst_Turni.Items(Lst_Turni.Items.Count - 1), IndiceEvento), GetTemplateFile_Podio, NumeroPremiati)
        End If
    End Sub

    ''' <summary>
    ''' The flag is cleared only after refreshdata returns, so clicks during a refresh are ignored.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        If Not IsBusy Then
            IsBusy = True
            refreshdata()
            IsBusy = False
        End If

    End Sub


    Private Sub Agg_Automatico_CheckedChanged(sender As Object, e As EventArgs) Handles Agg_Automatico.CheckedChanged
        If DirectCast(sender, CheckBox).Checked Then
            ' Val reads the seconds text as a number, so "5" gives 5000 ms and "2.5" gives 2500
            ' ms.
            tmr.Interval = Val(Tmr_Interval.Text) * 1000
            tmr.Enabled = True
        Else
            tmr.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the same IsBusy guard as the refresh button and shows the wait cursor while the refresh
    ''' runs.
    ''' </summary>
    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        If Not IsBusy Then
            IsBusy = True
            Cursor = Cursors.WaitCursor
            refreshdata()
            Cursor = Cursors.Default
            IsBusy = False
        End If

    End Sub


    Private Sub ck_Inno_CheckedChanged(sender As Object, e As EventArgs) Handles ck_Inno.CheckedChanged
        If ck_Inno.Checked Then
            PlayInno()
        Else
            StopInno()
        End If

    End Sub
    ''' <summary>
    ''' Column 3 holds the Partecipante_gara that RefreshGridPodio stored. Columns 0 and 1 open the
    ''' details view, and any later column opens the results view.
    ''' </summary>
    Private Sub Grd_Podio_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Podio.CellDoubleClick
        Dim p As Partecipante_gara

        If e.RowIndex < 0 Then Exit Sub

        MainForm.sigma_Controller.HideRecords()

        p = Grd_Podio.CurrentRow.Cells(3).Value

        If e.ColumnIndex < 2 Then

            Partecipante_Dettaglio_Podio(p, garaID)

        Else

            Partecipante_Prestazioni_Podio(p, garaID)

        End If

    End Sub
    ''' <summary>
    ''' Colour precedence: once the premiation is done, every item is light gray. A started event
    ''' shows fotofinish as orange, then above threshold as cyan, then completed as dark gray. An
    ''' event not yet started shows haspresentation as light green, then hasboxpresented as red,
    ''' then the selected item as white. For example, a not-started selected event whose result was
    ''' shown is light green, not white.
    ''' </summary>
    Private Sub Lst_Turni_DrawItem(sender As Object, e As DrawItemEventArgs) Handles Lst_Turni.DrawItem
        e.DrawBackground()

        If Lst_Turni.Items.Count Then
            Dim b As Brush = Brushes.Black
            Dim se As IndiceEvento = DirectCast(Lst_Turni.Items(e.Index), IndiceEvento)

            'questadeterminazione deve avvenire dopo l aggiornamento della scheda all arrivo dei dati dal refresh !
            If _gara_status.isPremiazione_Done Then
                b = Brushes.LightGray
            Else
                If _gara_status.GetFlag(Gara_Status.TipoFlagEnum.HasStarted, se.FaseID, se.EventoID) Then
                    If _gara_status.GetFlag(Gara_Status.TipoFlagEnum.FlagFotofinish, se.FaseID, se.EventoID) Then
                        b = Brushes.DarkOrange
                    Else
                        If _gara_status.GetFlag(Gara_Status.TipoFlagEnum.Soprasoglia, se.FaseID, se.EventoID) Then
                            b = Brushes.Cyan
                        Else
                            If _gara_status.GetFlag(Gara_Status.TipoFlagEnum.Hascompleatesuccess, se.FaseID, se.EventoID) Then
                                b = Brushes.DarkGray
                            End If
                        End If
                    End If

                Else
                    If _gara_status.GetFlag(Gara_Status.TipoFlagEnum.haspresentation, se.FaseID, se.nEventoID) Then
                        b = Brushes.LightGreen
                    Else
                        If _gara_status.GetFlag(Gara_Status.TipoFlagEnum.hasboxpresented, se.FaseID, se.nEventoID) Then
                            b = Brushes.Red
                        Else
                            If e.Index = Lst_Turni.SelectedIndex Then
                                b = Brushes.White
                            Else
                                b = Brushes.Black
                            End If
                        End If
                    End If

                End If
            End If
            e.Graphics.DrawString(se.Descrizione, e.Font, b, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, CSng(e.Bounds.Height)))
        End If
        e.DrawFocusRectangle()
    End Sub

    Private Sub b_Turno_RecordBattuto_CheckedChanged(sender As Object, e As EventArgs) Handles b_Turno_RecordBattuto.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked Then
            ' The record video is looked up in an avi folder beside the HTML template path.
            MainForm.PlayVideo(MainForm.Prm_Template.HtmlTemplatePath & "/../avi/record.avi")
        Else
            MainForm.StopVideo()
        End If
    End Sub

    Protected Overridable Sub prepaintGrd_Atleti(e As DataGridViewRowPrePaintEventArgs)

    End Sub
    Private Sub Grd_Atleti_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles Grd_Atleti.RowPrePaint
        prepaintGrd_Atleti(e)

    End Sub


#Region "Records"

    ''' <summary>
    ''' Sets the group box to isSet, but each single record box only when its label has a value:
    ''' isSet True with lbl_RK2 blank leaves CK_RK2 unchecked.
    ''' </summary>
    Public Overrides Sub clear_CK_RK(isSet As Boolean)

        Ck_RK.Checked = isSet
        ck_RK1.Checked = IIf(lbl_RK1.Text.Trim <> "", isSet, False)
        CK_RK2.Checked = IIf(lbl_RK2.Text.Trim <> "", isSet, False)
        CK_RK3.Checked = IIf(lbl_RK3.Text.Trim <> "", isSet, False)
    End Sub

    ''' <summary>
    ''' Checking this box checks the single boxes that have records. Their handlers see Ck_RK
    ''' already checked and send nothing, so only one DisplayRecords request goes out. Unchecking
    ''' runs each single handler with Ck_RK off, so each box that actually changes sends the
    ''' remaining states again.
    ''' </summary>
    Private Sub Ck_RK_CheckedChanged(sender As Object, e As EventArgs) Handles Ck_RK.CheckedChanged
        CK_RK_AllTabs_Off()
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "RKALL")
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
    ''' Sends the selected event and the current state of all three record boxes together with the
    ''' "REK" template.
    ''' </summary>
    Private Sub int_SetDisplayLogic_Record()
        MainForm.DisplayDataMan.DisplayRecords(DirectCast(Lst_Turni.SelectedItem, IndiceEvento), "REK", ck_RK1.Checked, CK_RK2.Checked, CK_RK3.Checked)
    End Sub

    ''' <summary>
    ''' A box whose record label is blank unchecks itself; the nested handler call then finds it
    ''' already unchecked, so it stops there.
    ''' </summary>
    Private Sub CK_RK1_CheckedChanged(sender As Object, e As EventArgs) Handles ck_RK1.CheckedChanged
        CK_RK_AllTabs_Off()

        ControlCheckedDelegate(DirectCast(sender, CheckBox), "RK1")
        If lbl_RK1.Text.Trim <> "" Then

            If Ck_RK.Checked = False Then int_SetDisplayLogic_Record()
        Else
            ck_RK1.Checked = False
        End If
    End Sub

    Private Sub CK_RK2_CheckedChanged(sender As Object, e As EventArgs) Handles CK_RK2.CheckedChanged
        CK_RK_AllTabs_Off()

        ControlCheckedDelegate(DirectCast(sender, CheckBox), "RK2")
        If lbl_RK2.Text.Trim <> "" Then

            If Ck_RK.Checked = False Then int_SetDisplayLogic_Record()

        Else
            CK_RK2.Checked = False
        End If
    End Sub

    Private Sub CK_RK3_CheckedChanged(sender As Object, e As EventArgs) Handles CK_RK3.CheckedChanged
        CK_RK_AllTabs_Off()
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "RK3")
        If lbl_RK3.Text.Trim <> "" Then

            If Ck_RK.Checked = False Then int_SetDisplayLogic_Record()
        Else
            CK_RK3.Checked = False
        End If


    End Sub

    ''' <summary>
    ''' Unchecking Ck_RK already clears the three single boxes through its handler, so the early
    ''' exit avoids clearing them a second time.
    ''' </summary>
    Private Sub ClearVideo_Click(sender As Object, e As EventArgs) Handles ClearVideo.Click
        'controlla spegnimento record di altre gare


        CK_RK_AllTabs_Off()

        If Ck_RK.Checked Then
            Ck_RK.Checked = False

            Exit Sub

        End If

        If ck_RK1.Checked Then
            ck_RK1.Checked = False

        End If

        If CK_RK2.Checked Then
            CK_RK2.Checked = False

        End If

        If CK_RK3.Checked Then
            CK_RK3.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' MainForm.recordActiveGaraId marks which gara owns the record boxes. When another gara owns
    ''' them, all four groups are switched off everywhere through the controller, and ownership
    ''' moves here. Later calls from the same gara do nothing.
    ''' </summary>
    Private Sub CK_RK_AllTabs_Off()
        If MainForm.recordActiveGaraId <> garaID Then
            MainForm._ControlCheckedController.SetAllCkGrp_Off(Ck_RK, "RKALL")

            MainForm._ControlCheckedController.SetAllCkGrp_Off(ck_RK1, "RK1")

            MainForm._ControlCheckedController.SetAllCkGrp_Off(CK_RK2, "RK2")

            MainForm._ControlCheckedController.SetAllCkGrp_Off(CK_RK3, "RK3")

            MainForm.recordActiveGaraId = garaID
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Shows the start order with a "BOX_" prefixed template, for example "BOX_Ordini01". It
    ''' reloads the gara status, sets hasboxpresented for this event, stores the status back and
    ''' repaints the list, so the item turns red unless a higher-priority colour applies.
    ''' </summary>
    Private Sub b_Turno_Box_Presentazione_CheckedChanged(sender As Object, e As EventArgs) Handles b_Turno_Box_Presentazione.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "BOX")
        Dim se As IndiceEvento = DirectCast(Lst_Turni.SelectedItem, IndiceEvento)


        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Turno_Presentazione(se, "BOX_" & GetTemplateFile_OrdinePartenza(False))


            _gara_status = _Manifestazione.getGaraStatus(_garaID)
            _gara_status.SetFlag(Gara_Status.TipoFlagEnum.hasboxpresented, se.FaseID, se.nEventoID)
            _Manifestazione.SetGaraStatus(_garaID, _gara_status)
            Lst_Turni.Invalidate()

        Else
            MainForm.sigma_Controller.HideBox()

        End If

    End Sub

    ''' <summary>
    ''' Shares the "BOX" group with the box presentation; unchecking hides the box.
    ''' </summary>
    Private Sub b_Gara_Pres_CheckedChanged(sender As Object, e As EventArgs) Handles b_Gara_Pres.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "BOX")
        If DirectCast(sender, CheckBox).Checked Then

            MainForm.DisplayDataMan.Gara_Presentazione(DirectCast(Lst_Turni.SelectedItem, IndiceEvento), "BOX_GARAPRESENTAZIONE")

        Else
            MainForm.sigma_Controller.HideBox()

        End If
    End Sub

    ''' <summary>
    ''' Shows the phase ranking for the selected event using the standard-size template.
    ''' </summary>
    Private Sub b_Gara_Risultato_CheckedChanged(sender As Object, e As EventArgs) Handles b_Gara_Risultato.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Fase_Classifica(DirectCast(Lst_Turni.SelectedItem, IndiceEvento), GetTemplateFile_Classifica(False))
        End If
    End Sub

    ''' <summary>
    ''' Sets the same hasboxpresented flag as the box presentation, so either way of presenting the
    ''' start order turns the item red.
    ''' </summary>
    Private Sub b_Turno_Presentazione_CheckedChanged(sender As Object, e As EventArgs) Handles b_Turno_Presentazione.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        Dim se As IndiceEvento = DirectCast(Lst_Turni.SelectedItem, IndiceEvento)


        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Turno_Presentazione(se, GetTemplateFile_OrdinePartenza(False))

            _gara_status = _Manifestazione.getGaraStatus(_garaID)
            _gara_status.SetFlag(Gara_Status.TipoFlagEnum.hasboxpresented, se.FaseID, se.nEventoID)
            _Manifestazione.SetGaraStatus(_garaID, _gara_status)
            Lst_Turni.Invalidate()


        End If
    End Sub

    ''' <summary>
    ''' Sets haspresentation, which outranks hasboxpresented in Lst_Turni_DrawItem, so a not-started
    ''' event turns light green once its result has been shown.
    ''' </summary>
    Private Sub b_Turno_Risultato_CheckedChanged(sender As Object, e As EventArgs) Handles b_Turno_Risultato.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        Dim se As IndiceEvento = DirectCast(Lst_Turni.SelectedItem, IndiceEvento)


        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Turno_Classifica(se, GetTemplateFile_Classifica(False))

            _gara_status = _Manifestazione.getGaraStatus(_garaID)
            _gara_status.SetFlag(Gara_Status.TipoFlagEnum.haspresentation, se.FaseID, se.nEventoID)
            _Manifestazione.SetGaraStatus(_garaID, _gara_status)
            Lst_Turni.Invalidate()
        End If
    End Sub

    Private Sub b_Gara_A_CheckedChanged(sender As Object, e As EventArgs) Handles b_Gara_A.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked Then
            ' The video file is named after the gara's CodiceFed, inside the same avi folder as
            ' the record video.
            MainForm.PlayVideo(MainForm.Prm_Template.HtmlTemplatePath & "/../avi/" & gara.CodiceFed & ".avi")
        Else
            MainForm.StopVideo()
        End If
    End Sub

    Private Sub b_Gara_P_CheckedChanged(sender As Object, e As EventArgs) Handles b_Gara_P.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked Then

            MainForm.DisplayDataMan.Gara_Presentazione(DirectCast(Lst_Turni.SelectedItem, IndiceEvento), "GARAPRESENTAZIONE")

        End If
    End Sub

    ''' <summary>
    ''' Drives both the box presentation and the gara presentation boxes, each of which then runs
    ''' its own handler and display call.
    ''' </summary>
    Private Sub Ck_PGT_CheckedChanged(sender As Object, e As EventArgs) Handles ck_PGT.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "PGT")

        b_Turno_Box_Presentazione.Checked = ck_PGT.Checked
        b_Gara_P.Checked = ck_PGT.Checked

    End Sub

    ''' <summary>
    ''' Large variant of the start order: it uses "Ordini01L" and sets the same hasboxpresented
    ''' flag.
    ''' </summary>
    Private Sub b_Turno_Presentazione_Large_CheckedChanged(sender As Object, e As EventArgs) Handles b_Turno_Presentazione_Large.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        Dim se As IndiceEvento = DirectCast(Lst_Turni.SelectedItem, IndiceEvento)

        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Turno_Presentazione(se, GetTemplateFile_OrdinePartenza(True))
            _gara_status = _Manifestazione.getGaraStatus(_garaID)
            _gara_status.SetFlag(Gara_Status.TipoFlagEnum.hasboxpresented, se.FaseID, se.nEventoID)
            _Manifestazione.SetGaraStatus(_garaID, _gara_status)
            Lst_Turni.Invalidate()
        End If
    End Sub


    ''' <summary>
    ''' Large variant of the event result: it uses "risultati01L" and sets haspresentation.
    ''' </summary>
    Private Sub b_Turno_Risultato_Large_CheckedChanged(sender As Object, e As EventArgs) Handles b_Turno_Risultato_Large.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        Dim se As IndiceEvento = DirectCast(Lst_Turni.SelectedItem, IndiceEvento)
        If DirectCast(sender, CheckBox).Checked Then

            MainForm.DisplayDataMan.Turno_Classifica(se, GetTemplateFile_Classifica(True))
            _gara_status = _Manifestazione.getGaraStatus(_garaID)
            _gara_status.SetFlag(Gara_Status.TipoFlagEnum.haspresentation, se.FaseID, se.nEventoID)
            _Manifestazione.SetGaraStatus(_garaID, _gara_status)
            Lst_Turni.Invalidate()

        End If
    End Sub

    Private Sub b_Gara_P_Large_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Large variant of the phase ranking, using the "L" template.
    ''' </summary>
    Private Sub b_Gara_Risultato_Large_CheckedChanged(sender As Object, e As EventArgs) Handles b_Gara_Risultato_Large.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Fase_Classifica(DirectCast(Lst_Turni.SelectedItem, IndiceEvento), GetTemplateFile_Classifica(True))
        End If
    End Sub

    ''' <summary>
    ''' Reaction times always use the large template, "REACT01L"; unchecking sends nothing.
    ''' </summary>
    Private Sub CK_RT_CheckedChanged(sender As Object, e As EventArgs) Handles CK_RT.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        Dim se As IndiceEvento = DirectCast(Lst_Turni.SelectedItem, IndiceEvento)


        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Reaction_Time(se, GetTemplateFile_React(True))
        End If
    End Sub


End Class

''' <summary>
''' A user control that shows the component events of a combined competition as tabs, one per event,
''' next to a podium grid for the combined standings. The constructor stores the headings, attaches
''' the tab callbacks and calls LoadTabGare, which asks the Manifestazione for the component events.
''' It builds each tab through BuildTabPageGara and then fills the podium through RefreshGridPodio.
''' The checkbox handlers first report to the shared ControlChecked delegate with "Centrale", and
''' only when checked send a view through MainForm.DisplayDataMan. The podium size is held in
''' TextBox1, which RefreshGridPodio overwrites from MainForm before reading it back.
''' </summary>
Public Class TGFolder
    Inherits TGBase
    Private _ListaGare As List(Of IndiceGara)
    Private _Intestazione As String
    Private _IntestazioneBreve As String

    ''' <summary>
    ''' Parses the trimmed TextBox1 text, so blank or whitespace gives 0 and any non-numeric text
    ''' makes Integer.Parse throw.
    ''' </summary>
    Public ReadOnly Property NumeroPremiati As Integer
        Get
            If Me.TextBox1.Text.Trim <> "" Then
                Return Integer.Parse(Me.TextBox1.Text.Trim)
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Runs only the designer setup: no headings, callbacks or tabs are loaded, so the public
    ''' constructor is the one that yields a working folder.
    ''' </summary>
    Protected Sub New()
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns False for every page and index, and is handed to the tab control as its pre-remove
    ''' callback.
    ''' </summary>
    Private Function PreRemoveTab(ByVal tabPage As CtlTabEx, ByVal idx As Integer) As Boolean
        Return False
    End Function

    Public Sub New(ByVal pManifestazione As Manifestazione, _
                ByVal pGaraID As String, _
                ByVal pintestazione As String, _
                ByVal pintestazioneBreve As String, _
                ByVal pTipoGara As String, _
                ByVal pControlcheckedDelegate As Interfaces.ControlChecked)
        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate)
        ' This call is required by the designer.
        InitializeComponent()

        ' Both callbacks are attached before LoadTabGare runs, so they are already in place when
        ' it adds and selects pages.
        Tab_NAthlon.PreRemoveTabPage = AddressOf PreRemoveTab

        Tab_NAthlon.SelectedChanged = AddressOf OnTabChange
        Me._Intestazione = pintestazione
        Me._IntestazioneBreve = pintestazioneBreve
        LoadTabGare()

    End Sub

    Public Sub LoadTabGare()
        Dim ltp As New List(Of IndiceGara)
        Me._ListaGare = Me._Manifestazione.getListaGareComposte(Me._garaID)
        Dim tb As TabPage
        ' SuspendLayout and ResumeLayout are paired on both paths, including the skip path for
        ' pages with no controls. Each added page is selected in turn, so the last event added
        ' ends up selected.
        For Each Gara As IndiceGara In Me._ListaGare
            Me.Tab_NAthlon.SuspendLayout()
            tb = Me.BuildTabPageGara(Gara)
            ' An empty page means BuildTabPageGara met an unhandled tipogara, and such events get
            ' no tab.
            If tb.Controls.Count = 0 Then
                Me.Tab_NAthlon.ResumeLayout()
                Continue For
            End If
            Me.Tab_NAthlon.TabPages.Add(tb)
            Me.Tab_NAthlon.SelectedTab = tb
            Me.Tab_NAthlon.ResumeLayout()
        Next
        Me.RefreshGridPodio()
    End Sub

    ''' <summary>
    ''' Only the selected event's control is refreshed, taken as the first control on its page as
    ''' BuildTabPageGara places it; the podium is then reloaded.
    ''' </summary>
    Public Overrides Sub refreshdata()
        If Me.Tab_NAthlon.SelectedTab IsNot Nothing Then
            DirectCast(Me.Tab_NAthlon.SelectedTab.Controls(0), TabGaraBase).refreshdata()
        End If
        Me.RefreshGridPodio()
    End Sub

    Private Sub Tab_NAthlon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tab_NAthlon.SelectedIndexChanged
        ' Casts the page's first control to TabGaraBase, so every page must hold a control of that
        ' type.
        DirectCast(Me.Tab_NAthlon.SelectedTab.Controls(0), TabGaraBase).UpdateEvento_After_Refresh()
    End Sub

    Private Sub b_Gara_P_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_Gara_P.CheckedChanged
        ' The delegate is told about the change on both check and uncheck; the display request is
        ' sent only on check.
        Me.ControlCheckedDelegate.Invoke(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Combinate_Presentazione(Me._Intestazione, Me._IntestazioneBreve, "Gara_Presentazione")
        End If
    End Sub

    Private Sub b_Gara_Risultato_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_Gara_Risultato.CheckedChanged
        Me.ControlCheckedDelegate.Invoke(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Manifestazione_ClassificaCombinata(Me._garaID, Me._Intestazione, "ClassificaCom")
        End If
    End Sub

    Private Sub b_Turno_RecordBattuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_Turno_RecordBattuto.CheckedChanged
        Me.ControlCheckedDelegate.Invoke(DirectCast(sender, CheckBox), "Centrale")
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The podium size is read before the delegate is invoked, so the request uses the value
        ' typed at the time of the click.
        Dim numPremi As Integer = Me.NumeroPremiati
        Me.ControlCheckedDelegate.Invoke(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Manifestazione_ClassificaCombinata_Podio(Me._garaID, Me._Intestazione, "Podio01", numPremi)
        End If

    End Sub


    ''' <summary>
    ''' Maps tipogara to a control: "1" gives TGCorsaSuStrada when isCampestreStrada, else TGCorsa
    ''' on both IsCorsaLunga branches; "2" gives TGAlto; "3", "4" and "5" give TGLancio; "6" gives
    ''' TGStaffetta. Every control gets the final True argument. Any other code returns the empty
    ''' page titled with descrizionebreve.
    ''' </summary>
    Private Function BuildTabPageGara(ByVal g As IndiceGara) As TabPage
        Dim tp As New TabPage
        Dim tb As TGBase
        tp = New TabPage(g.descrizionebreve)
        Select Case g.tipogara
            Case "1"
                Dim gCorsa As GaraCorsa = DirectCast(Me._Manifestazione.getgara(g.codice), GaraCorsa)
                If gCorsa.isCampestreStrada Then
                    tb = New TGCorsaSuStrada(Me._Manifestazione, g.codice, g.tipogara, Me.ControlCheckedDelegate, True)
                Else
                    If gCorsa.IsCorsaLunga Then
                        tb = New TGCorsa(Me._Manifestazione, g.codice, g.tipogara, Me.ControlCheckedDelegate, True)
                    Else
                        tb = New TGCorsa(Me._Manifestazione, g.codice, g.tipogara, Me.ControlCheckedDelegate, True)
                    End If
                End If
            Case "2"
                tb = New TGAlto(Me._Manifestazione, g.codice, g.tipogara, Me.ControlCheckedDelegate, True)
            Case "3", "4", "5"
                tb = New TGLancio(Me._Manifestazione, g.codice, g.tipogara, Me.ControlCheckedDelegate, True)
            Case "6"
                tb = New TGStaffetta(Me._Manifestazione, g.codice, g.tipogara, Me.ControlCheckedDelegate, True)
            Case Else
                Return tp
        End Select
        ' Docked to fill so the event control takes the whole tab, and it is kept as the page's
        ' only control, which refreshdata and OnTabChange rely on.
        tb.Dock = DockStyle.Fill
        tp.Controls.Clear()
        tp.Controls.Add(tb)
        Return tp
    End Function

    Private Sub OnTabChange(ByVal tp As TabPage)
        If tp IsNot Nothing Then
            ' Refreshes the control of the page passed by the tab control's SelectedChanged
            ' callback.
            DirectCast(tp.Controls(0), TGBase).refreshdata()
        End If
    End Sub

    Private Sub RefreshGridPodio()
        ' The global podium size replaces any typed value, and the query below reads it back
        ' through NumeroPremiati.
        Me.TextBox1.Text = MainForm.NumeroPremiati
        Dim listatot As List(Of Classifica_Combinate) = Me._Manifestazione.GetCombinate_Classifica_Podio(Me._garaID, Me.NumeroPremiati)
        ' Rows are cleared only when results exist; with an empty list the grid, podium button and
        ' anthem checkbox are hidden, but old rows stay.
        If listatot.Count > 0 Then
            Me.Grd_Podio_P.Rows.Clear()
            For Each P As Classifica_Combinate In listatot
                ' The columns are the rank padded to width 2 (for example "1" becomes " 1"), the
                ' name, the points with leading spaces trimmed, and a Partecipante_gara built from
                ' the same entry. That object sits in column 3, where the double-click handler
                ' reads it.
                Me.Grd_Podio_P.Rows.Add(P.Combinata_Classifica.PadLeft(2), _
                                        P.AtletiNominativo, _
                                        P.Combinata_Punti.TrimStart(), _
                                        New Partecipante_gara _
                                        (P.AtletiNominativo, _
                                         P.Combinata_Classifica, _
                                         "", _
                                         P.Squadra.Squadra, _
                                         "", _
                                         P.Combinata_Classifica, _
                                         "", _
                                         "", _
                                         P.Combinata_Punti, _
                                         "", _
                                         New cPrestazione(P.Combinata_Punti), _
                                         P.Squadra.SocDescrizione, _
                                         P.Squadra.SocDescrizioneAbbreviata, _
                                         P.Squadra.SocCodRegione, _
                                         P.Squadra.SocCodRegione, _
                                         P.Combinata_Classifica, _
                                         ""))
            Next
            Me.Grd_Podio_P.Visible = True
            Me.b_GARA_Podio.Visible = True
            Me.ck_inno.Visible = True
        Else
            Me.Grd_Podio_P.Visible = False
            Me.b_GARA_Podio.Visible = False
            Me.ck_inno.Visible = False
        End If

    End Sub


    Private Sub TGFolder_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.lbl_Gara.Text = _Intestazione
        ' Shows the combined event's code after the "Cod: " prefix.
        Me.Lbl_Gara_2.Text = "Cod: " + Me._garaID
    End Sub

    Public Overrides Function GetIndiceGara() As IndiceGara
        ' Describes the folder itself rather than any component event, using its id, both headings
        ' and its type.
        Return New IndiceGara(Me._garaID, Me._Intestazione, Me._IntestazioneBreve, Me.Tipogara)
    End Function

    Private Sub ck_inno_CheckedChanged(sender As Object, e As EventArgs) Handles ck_inno.CheckedChanged
        ' Checking plays the anthem and unchecking stops it.
        If ck_inno.Checked Then
            PlayInno(True)
        Else
            StopInno()
        End If
    End Sub

    Private Sub Grd_Podio_P_CellContentDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grd_Podio_P.CellContentDoubleClick
        ' Takes the participant from the current row's column 3. Double-clicks on columns 0 and 1
        ' (rank and name) open the details view; any other column opens the results view. Both
        ' paths use CInt, so garaID must be numeric.
        Dim P As Partecipante_gara = CType(Me.Grd_Podio_P.CurrentRow.Cells(3).Value, Partecipante_gara)
        If e.ColumnIndex < 2 Then
            Partecipante_Dettaglio_Podio(P, CInt(garaID))
        Else
            Partecipante_Prestazioni_Podio(P, CInt(garaID))
        End If

    End Sub

    ''' <summary>
    ''' Overridable so a subclass can send a different view for the podium results.
    ''' </summary>
    Protected Overridable Sub Partecipante_Prestazioni_Podio(ByVal P As Partecipante_gara, ByVal GaraId As Integer)
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Podio(_Manifestazione, "Risultati_Atleta_Corsa", P, CStr(GaraId))
    End Sub


    ''' <summary>
    ''' Sends the "Dettaglio_Atleta" view with the id passed back to text.
    ''' </summary>
    Protected Overridable Sub Partecipante_Dettaglio_Podio(ByVal P As Partecipante_gara, ByVal garaId As Integer)
        MainForm.DisplayDataMan.Partecipante_Dettaglio_Podio(_Manifestazione, "Dettaglio_Atleta", P, CStr(garaId))
    End Sub

End Class

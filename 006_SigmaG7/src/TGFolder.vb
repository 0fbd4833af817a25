''' <summary>
''' Hosts a combined competition as a tab strip with one tab per component event, each holding an
''' event control chosen by event type, plus a podium grid for the combined ranking. The main
''' constructor wires the tab callbacks, stores the headings and then builds the tabs and the podium
''' through LoadTabGare. Each display checkbox first reports itself to the shared delegate under
''' "Centrale", and only a checked box sends a screen through MainForm.DisplayDataMan. The podium
''' size comes from TextBox1, which RefreshGridPodio overwrites from MainForm.NumeroPremiati on
''' every refresh.
''' </summary>
Public Class TGFolder
    Inherits TGBase
    Private _ListaGare As List(Of commonObj.IndiceGara)
    Private _Intestazione As String
    Private _IntestazioneBreve As String
    Public ReadOnly Property NumeroPremiati As Integer
        Get
            ' MaxLength 1 allows at most one character, so a digit gives 0 to 9 and blank gives 0.
            ' A non-digit character gives 0.
            If TextBox1.Text.Trim <> "" Then
                Dim n As Integer
                Integer.TryParse(TextBox1.Text.Trim, n)
                Return n
            Else
                Return 0
            End If

        End Get
    End Property
    ''' <summary>
    ''' Builds only the designer UI: headings and the event list stay unset, and no tabs or podium
    ''' are loaded.
    ''' </summary>
    Protected Sub New()

        Me.InitializeComponent()
    End Sub
    ''' <summary>
    ''' Given to Tab_NAthlon.PreRemoveTabPage, it answers False for every tab and index.
    ''' </summary>
    Private Function PreRemoveTab(ByVal tabPage As CtlTabEx, ByVal idx As Integer) As Boolean
        Return False
    End Function

    Sub New(ByVal pManifestazione As commonObj.Manifestazione, ByVal pGaraID As String, ByVal pintestazione As String, ByVal pintestazioneBreve As String, ByVal pTipoGara As String, ByVal pControlcheckedDelegate As commonObj.Interfaces.ControlChecked)
        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate)
        Me.InitializeComponent()
        ' Both callbacks are set before LoadTabGare runs, and LoadTabGare sets SelectedTab for
        ' each page it adds.
        Tab_NAthlon.PreRemoveTabPage = AddressOf PreRemoveTab
        Tab_NAthlon.SelectedChanged = AddressOf OnTabChange
        _Intestazione = pintestazione
        _IntestazioneBreve = pintestazioneBreve
        'Aggiornare indice Gare
        LoadTabGare()
    End Sub
    Public Sub LoadTabGare()
        Dim listacombinate As New List(Of commonObj.IndiceGara)
        ' The event list is fetched again on each call, but existing tab pages are not cleared, so
        ' each new page is appended.
        _ListaGare = _Manifestazione.getListaGareComposte(_garaID)
        Dim tp As TabPage
        Tab_NAthlon.SuspendLayout()
        For Each g As commonObj.IndiceGara In _ListaGare
            tp = Me.BuildTabPageGara(g)
            ' BuildTabPageGara returns an empty page for an unsupported event type, and such pages
            ' are dropped.
            If tp.Controls.Count = 0 Then Continue For
            Tab_NAthlon.TabPages.Add(tp)
            ' Selecting each page as it is added leaves the last added event selected.
            Tab_NAthlon.SelectedTab = tp
        Next
        Tab_NAthlon.ResumeLayout()
        RefreshGridPodio()
    End Sub
    Public Overrides Sub refreshdata()
        If Tab_NAthlon.SelectedTab IsNot Nothing Then
            ' Only the visible event is refreshed, through the control at index 0 of its page. The
            ' podium is refreshed in every case.
            CType(Tab_NAthlon.SelectedTab.Controls(0), TabGaraBase).refreshdata()

        End If
        RefreshGridPodio()
    End Sub

    Private Sub Tab_NAthlon_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tab_NAthlon.SelectedIndexChanged
        ' Assumes a tab is selected and that the page's first control is the event control.
        CType(Tab_NAthlon.SelectedTab.Controls(0), TabGaraBase).UpdateEvento_After_Refresh()
    End Sub

    Private Sub b_Gara_P_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_Gara_P.CheckedChanged
        ' Unchecking only reports to the delegate. The presentation screen is sent only when the
        ' box becomes checked.
        MyBase.ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Combinate_Presentazione(Me._Intestazione, Me._IntestazioneBreve, "GaraPresentazione")
        End If
    End Sub
    Private Sub b_Gara_Risultato_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_Gara_Risultato.CheckedChanged
        MyBase.ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Manifestazione_ClassificaCombinata(Me._garaID, Me._Intestazione, "ClassificaCom")
        End If
    End Sub
    Private Sub b_Turno_RecordBattuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_Turno_RecordBattuto.CheckedChanged
        MyBase.ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")

    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Reads the podium size before the delegate call, so the value passed to the podium
        ' display is the one typed at that moment.
        Dim numPremiati = Me.NumeroPremiati
        MyBase.ControlCheckedDelegate.Invoke(CType(sender, CheckBox), "Centrale")
        If CType(sender, CheckBox).Checked Then
            MainForm.DisplayDataMan.Manifestazione_ClassificaCombinata_Podio(Me._garaID, Me._Intestazione, "Podio01", numPremiati)
        End If
    End Sub
    Private Function BuildTabPageGara(ByVal g As commonObj.IndiceGara) As TabPage
        Dim tp As TabPage = New TabPage
        Dim tc As TGBase
        tp = New TabPage(g.descrizionebreve)
        ' Type 1 is compared as a number and the other types as strings. For type 1, road or
        ' cross-country races get TGCorsaSuStrada and every other race gets TGCorsa. Type 2 gets
        ' TGAlto, types 3 to 5 get TGLancio, and type 6 gets TGStaffetta. Each control is built
        ' with True as its last argument.
        Select Case g.tipogaraE
            Case 1
                Dim gc As commonObj.GaraCorsa = _Manifestazione.getgara(g.codice)
                If gc.IsCampestreStrada Then
                    tc = New TGCorsaSuStrada(Me._Manifestazione, g.codice, g.tipogaraE, Me.ControlCheckedDelegate, True)
                Else
                    If gc.IsCorsaLunga Then
                        tc = New TGCorsa(Me._Manifestazione, g.codice, g.tipogaraE, Me.ControlCheckedDelegate, True)
                    Else
                        tc = New TGCorsa(Me._Manifestazione, g.codice, g.tipogaraE, Me.ControlCheckedDelegate, True)
                    End If
                End If
            Case "2"
                tc = New TGAlto(Me._Manifestazione, g.codice, g.tipogaraE, Me.ControlCheckedDelegate, True)
            Case "3", "4", "5"
                tc = New TGLancio(Me._Manifestazione, g.codice, g.tipogaraE, Me.ControlCheckedDelegate, True)
            Case "6"
                tc = New TGStaffetta(Me._Manifestazione, g.codice, g.tipogaraE, Me.ControlCheckedDelegate, True)
            Case Else
                Return tp
        End Select
        tc.Dock = DockStyle.Fill
        ' Keeps the event control at Controls(0), which refreshdata, OnTabChange and
        ' SelectedIndexChanged all read.
        tp.Controls.Clear()
        tp.Controls.Add(tc)
        Return tp
    End Function
    Private Sub OnTabChange(ByVal tp As TabPage)
        If tp IsNot Nothing Then
            CType(tp.Controls(0), TGBase).refreshdata()
        End If
    End Sub

    Private Sub RefreshGridPodio()
        ' With MainForm.NumeroPremiati at 3, the text becomes "3", NumeroPremiati returns 3 and
        ' the query asks for three podium places.
        Me.TextBox1.Text = MainForm.NumeroPremiati
        Dim ListaPRes As List(Of commonObj.Classifica_Combinate) = Me._Manifestazione.GetCombinate_Classifica_Podio(Me._garaID, Me.NumeroPremiati, DisplayDataManager.Get_Formato_Nominativo)
        ' With an empty result the old rows are kept but hidden, together with the podium button
        ' and the anthem box.
        If ListaPRes.Count > 0 Then
            Grd_Podio_P.Rows.Clear()
            For Each p As commonObj.Classifica_Combinate In ListaPRes
                ' Position is padded to two characters ("1" becomes " 1") and leading spaces are
                ' trimmed from the points. Column 3 holds a Partecipante_gara built from the same
                ' data, which the double-click handler reads back.
                Grd_Podio_P.Rows.Add(New Object() {p.Combinata_Classifica.PadLeft(2), p.AtletiNominativo, p.Combinata_Punti.TrimStart, New commonObj.Partecipante_gara(p.AtletiNominativo, p.Combinata_Classifica, "", p.Squadra.Squadra, "", p.Combinata_Classifica, "", "", p.Combinata_Punti, "", New commonObj.cPrestazione(p.Combinata_Punti), p.Squadra.SocDescrizione, p.Squadra.SocDescrizioneAbbreviata, p.Squadra.SocCodRegione, p.Squadra.SocCodRegione, p.Combinata_Classifica, "", "", "", "")})
            Next
            Grd_Podio_P.Visible = True
            b_GARA_Podio.Visible = True
            ck_inno.Visible = True
        Else
            Grd_Podio_P.Visible = False
            b_GARA_Podio.Visible = False
            ck_inno.Visible = False
        End If
    End Sub

    Private Sub TGFolder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_Gara.Text = _Intestazione
        Lbl_Gara_2.Text = "Cod: " & Me._garaID
    End Sub


    Public Overrides Function GetIndiceGara() As commonObj.IndiceGara
        ' Rebuilds the index entry from this folder's own code, headings and TipogaraE.
        Return New commonObj.IndiceGara(_garaID, _Intestazione, _IntestazioneBreve, TipogaraE)
    End Function

    Private Sub ck_inno_CheckedChanged(sender As Object, e As EventArgs) Handles ck_inno.CheckedChanged
        If ck_inno.Checked Then
            MyBase.PlayInno(True)
        Else
            MyBase.StopInno()
        End If
    End Sub

    Private Sub Grd_Podio_P_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Podio_P.CellContentDoubleClick
        ' Clicks on the header row have a row index of -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' The participant is taken from CurrentRow, not from e.RowIndex.
        Dim p As commonObj.Partecipante_gara = Me.Grd_Podio_P.CurrentRow.Cells(3).Value
        ' Columns 0 and 1 (position and name) open the athlete detail. Any other column opens the
        ' athlete's results.
        If e.ColumnIndex < 2 Then
            Partecipante_Dettaglio_Podio(p, garaID)
        Else
            Partecipante_Prestazioni_Podio(p, garaID)
        End If

    End Sub

    ''' <summary>
    ''' Opens the "Risultati_Atleta_Corsa" view for the participant. Derived classes can override
    ''' it.
    ''' </summary>
    Protected Overridable Sub Partecipante_Prestazioni_Podio(ByVal P As commonObj.Partecipante_gara, ByVal GaraId As Integer)
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Podio(Me._Manifestazione, "Risultati_Atleta_Corsa", P, GaraId)
    End Sub

    ''' <summary>
    ''' Opens the "Dettaglio_Atleta" view for the participant. Derived classes can override it.
    ''' </summary>
    Protected Overridable Sub Partecipante_Dettaglio_Podio(ByVal P As commonObj.Partecipante_gara, ByVal garaId As Integer)
        MainForm.DisplayDataMan.Partecipante_Dettaglio_Podio(Me._Manifestazione, "Dettaglio_Atleta", P, garaId)
    End Sub

End Class

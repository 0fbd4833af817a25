' Shows one combined competition as a tabbed folder, with one page for each component event
' returned by getListaGareComposte, plus a podium grid for the combined ranking. BuildTabPageGara
' picks the TGBase subclass for each page from its event type code. The refresh and selection
' handlers all assume that control is Controls(0) of its page. The podium count goes from
' MainForm.NumeroPremiati into TextBox1 and is parsed back through NumeroPremiati. Each checkbox
' reports itself to ControlCheckedDelegate with "Centrale", and only when checked asks
' MainForm.DisplayHtmlDataMan to render a page.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class TGFolder
    Inherits TGBase

    Private _ListaGare As List(Of IndiceGara)
    Private _Intestazione As String
    Private _IntestazioneBreve As String

    ''' <summary>
    ''' Read by RefreshGridPodio right after it writes TextBox1, and by CheckBox1_CheckedChanged to
    ''' size the podium page.
    ''' </summary>
    Public ReadOnly Property NumeroPremiati() As Integer
        Get
            ' Empty text, or any text that is not an integer, gives 0.
            Dim n As Integer
            If Integer.TryParse(TextBox1.Text.Trim, n) Then Return n
            Return 0
        End Get
    End Property

    Protected Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Always returns False; the constructor installs it as the tab control's PreRemoveTabPage
    ''' callback, so every removal query gets this answer.
    ''' </summary>
    Private Function PreRemoveTab(tabPage As CtlTabEx, idx As Integer) As Boolean
        Return False
    End Function


    ''' <summary>
    ''' The base constructor runs first, then InitializeComponent, which creates Tab_NAthlon and
    ''' TextBox1, both used here and by LoadTabGare.
    ''' </summary>
    Public Sub New(pManifestazione As Manifestazione, pGaraID As String, ByVal HtmlDisplayManagerDelegate As Interfaces.DisplayHtml, pintestazione As String, pintestazioneBreve As String,
                   ByVal pTipoGara As String, pControlcheckedDelegate As Interfaces.ControlChecked)
        MyBase.New(pManifestazione, pGaraID, HtmlDisplayManagerDelegate, pTipoGara, pControlcheckedDelegate)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.Tab_NAthlon.PreRemoveTabPage = AddressOf PreRemoveTab
        Me.Tab_NAthlon.SelectedChanged = AddressOf OnTabChange

        _Intestazione = pintestazione
        _IntestazioneBreve = pintestazioneBreve
        LoadTabGare()

    End Sub

    ''' <summary>
    ''' Pages are appended to whatever Tab_NAthlon already holds, and _ListaGare is replaced by the
    ''' fresh list.
    ''' </summary>
    Public Sub LoadTabGare()
        Dim listaIndiciGara As New List(Of IndiceGara)
        Dim CurrentTab As TabPage
        _ListaGare = _Manifestazione.getListaGareComposte(_garaID)
        For Each g As IndiceGara In _ListaGare

            Tab_NAthlon.SuspendLayout()

            CurrentTab = BuildTabPageGara(g)
            Tab_NAthlon.TabPages.Add(CurrentTab)
            ' Selecting each page as it is added leaves the last event's page selected once the
            ' loop ends.
            Tab_NAthlon.SelectedTab = CurrentTab
            Tab_NAthlon.ResumeLayout()

        Next
        ' Runs once after all pages exist, even when the list is empty.
        RefreshGridPodio()
    End Sub

    ''' <summary>
    ''' Only the selected page's control is refreshed here; other pages are refreshed by OnTabChange
    ''' when they are selected.
    ''' </summary>
    Public Overrides Sub refreshdata()
        If (Tab_NAthlon.SelectedTab IsNot Nothing) Then
            Dim t As TabGaraBase = DirectCast(Tab_NAthlon.SelectedTab.Controls(0), TabGaraBase)
            t.refreshdata()
        End If
        RefreshGridPodio()
    End Sub

    Private Sub Tab_NAthlon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Tab_NAthlon.SelectedIndexChanged
        ' SelectedTab is not checked for Nothing here, unlike refreshdata and OnTabChange.
        Dim t As TabGaraBase = DirectCast(Tab_NAthlon.SelectedTab.Controls(0), TabGaraBase)
        t.UpdateEvento_After_Refresh()
    End Sub


    ''' <summary>
    ''' Unchecking only reports to the delegate; the presentation page is rendered only on the
    ''' checked transition.
    ''' </summary>
    Private Sub b_Gara_P_CheckedChanged(sender As Object, e As EventArgs) Handles b_Gara_P.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked = True Then MainForm.DisplayHtmlDataMan.Combinate_Presentazione(_Intestazione, _IntestazioneBreve, "Gara_Presentazione.htm")

    End Sub

    Private Sub b_Gara_Risultato_CheckedChanged(sender As Object, e As EventArgs) Handles b_Gara_Risultato.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked = True Then MainForm.DisplayHtmlDataMan.Manifestazione_ClassificaCombinata(_garaID, _Intestazione, "ClassificaCom.htm")
    End Sub

    Private Sub b_Turno_RecordBattuto_CheckedChanged(sender As Object, e As EventArgs) Handles b_Turno_RecordBattuto.CheckedChanged
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' The podium size is captured before the delegate runs.
        Dim n As Integer = NumeroPremiati
        ControlCheckedDelegate(DirectCast(sender, CheckBox), "Centrale")
        If DirectCast(sender, CheckBox).Checked = True Then
            MainForm.DisplayHtmlDataMan.Manifestazione_ClassificaCombinata_Podio(_garaID, _Intestazione, "Podio01.htm", n)
        End If
    End Sub

#Region " Dichiarazione Oggetti "


    Private Function BuildTabPageGara(g As IndiceGara) As TabPage

        Dim tp As New TabPage

        'crea intestazione tabpage
        tp = New TabPage(g.descrizionebreve)

        'crea container in base al tipo evento   
        Dim gara_base As TGBase

        ' Codes: "1" flat race, "2" high jump, "3" to "5" throws, "6" relay. Any other code leaves
        ' gara_base as Nothing, so setting Dock below throws a NullReferenceException.
        Select Case g.tipogara

            Case "1" 'Corsa Piana

                If True Then
                    gara_base = New TGCorsa(_Manifestazione, g.codice, _HtmlDisplayManagerDelegate, g.tipogara, ControlCheckedDelegate, True)
                Else
                    gara_base = New TGCorsaLunga(_Manifestazione, g.codice, _HtmlDisplayManagerDelegate, g.tipogara, ControlCheckedDelegate, True)
                End If

            Case "2" 'ALTO

                gara_base = New TGAlto(_Manifestazione, g.codice, _HtmlDisplayManagerDelegate, g.tipogara, ControlCheckedDelegate, True)

            Case "3", "4", "5" 'LANCI

                gara_base = New TGLancio(_Manifestazione, g.codice, _HtmlDisplayManagerDelegate, g.tipogara, ControlCheckedDelegate, True)

            Case "6" 'Corsa Staffetta

                gara_base = New TGStaffetta(_Manifestazione, g.codice, _HtmlDisplayManagerDelegate, g.tipogara, ControlCheckedDelegate, True)

        End Select

        gara_base.Dock = DockStyle.Fill
        ' Keeps the event control as Controls(0), the index that refreshdata,
        ' Tab_NAthlon_SelectedIndexChanged and OnTabChange cast.
        tp.Controls.Clear()
        tp.Controls.Add(gara_base)

        Return tp

    End Function

    ''' <summary>
    ''' A Nothing page is ignored; otherwise the newly shown event reloads its data.
    ''' </summary>
    Private Overloads Sub OnTabChange(ByVal tp As TabPage)
        If tp IsNot Nothing Then
            Dim t As TGBase = DirectCast(tp.Controls(0), TGBase)
            t.refreshdata()
        End If
    End Sub

#End Region

    Private Sub RefreshGridPodio()
        ' TextBox1 is overwritten from MainForm on every refresh, so a value typed there lasts
        ' only until the next refresh.
        TextBox1.Text = MainForm.NumeroPremiati
        Dim PodioCombinataList As List(Of Classifica_Combinate) = _Manifestazione.GetCombinate_Classifica_Podio(_garaID, NumeroPremiati)
        ' With an empty result the old rows are kept but hidden, together with the podium button
        ' and the anthem checkbox.
        If (PodioCombinataList.Count > 0) Then
            Grd_Podio_P.Rows.Clear()
            For Each c As Classifica_Combinate In PodioCombinataList
                ' Column 0 pads the rank, so "1" becomes " 1". The hidden fourth cell holds a
                ' Partecipante_gara built from the row, which the double-click handler reads back.
                Grd_Podio_P.Rows.Add(c.Combinata_Classifica.PadLeft(2), c.AtletiNominativo, c.Combinata_Punti.TrimStart(),
                                     New Partecipante_gara(c.AtletiNominativo, c.Combinata_Classifica, "", c.Squadra.Squadra, "", c.Combinata_Classifica, "", "", c.Combinata_Punti, "", New cPrestazione(c.Combinata_Punti), c.Squadra.SocDescrizione, c.Squadra.SocDescrizioneAbbreviata, c.Squadra.SocCodRegione, c.Squadra.SocCodRegione, c.Combinata_Classifica, ""))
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

    Private Sub TGFolder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbl_Gara.Text = _Intestazione
        Lbl_Gara_2.Text = "Cod: " + _garaID
    End Sub

    ''' <summary>
    ''' Built from this folder's own id, headings and type, not from any component event.
    ''' </summary>
    Public Overrides Function GetIndiceGara() As IndiceGara
        Dim TabIndice As New IndiceGara(_garaID, _Intestazione, _IntestazioneBreve, Tipogara)
        Return TabIndice
    End Function




    Private Sub ck_inno_CheckedChanged(sender As Object, e As EventArgs) Handles ck_inno.CheckedChanged
        ' Checking starts the anthem with PlayInno(True) and unchecking calls StopInno.
        If ck_inno.Checked Then PlayInno(True) Else StopInno()
    End Sub

    Private Sub Grd_Podio_P_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Podio_P.CellContentDoubleClick
        ' The participant comes from CurrentRow, and the column index from the event.
        Dim P As Partecipante_gara = DirectCast(Grd_Podio_P.CurrentRow.Cells(3).Value, Partecipante_gara)
        ' Columns 0 and 1 open athlete details. Column 2 and later open that athlete's results.
        ' CInt throws if garaID is not numeric.
        If e.ColumnIndex < 2 Then
            Partecipante_Dettaglio_Podio(P, CInt(garaID))
        Else
            Partecipante_Prestazioni_Podio(P, CInt(garaID))
        End If

    End Sub

    ''' <summary>
    ''' Overridable so a subclass can pick a different results template; this version renders
    ''' "Risultati_Atleta_Corsa.htm".
    ''' </summary>
    Protected Overridable Sub Partecipante_Prestazioni_Podio(ByVal P As Partecipante_gara, ByVal GaraId As Integer)

        MainForm.DisplayHtmlDataMan.Partecipante_DettaglioRisultati_Podio(_Manifestazione, "Risultati_Atleta_Corsa.htm", P, GaraId)

    End Sub

    ''' <summary>
    ''' Overridable like the results method; renders "Dettaglio_Atleta.htm" for the chosen
    ''' participant.
    ''' </summary>
    Protected Overridable Sub Partecipante_Dettaglio_Podio(ByVal P As Partecipante_gara, garaId As Integer)
        MainForm.DisplayHtmlDataMan.Partecipante_Dettaglio_Podio(_Manifestazione, "Dettaglio_Atleta.htm", P, garaId)
    End Sub

End Class

' Base tab for field events that tracks which athletes are next and previous on the runway and
' reacts to the two runway checkboxes. update_me stores those bibs from
' _Manifestazione.GetPedanaTV, and the grid's pre-paint hook uses them to color matching rows, so
' the highlights follow the last update_me call. The checkboxes instead ask for a single bib and
' pass it to the overridable Partecipante_Prestazioni.
Imports Sigma_G4.Interfaces

Partial Public Class TG_BasePedana
    Inherits TabGaraBase
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal HtmlDisplayManagerDelegate As Interfaces.DisplayHtml, ByVal pTipoGara As String, ByVal pControlcheckedDelegate As Interfaces.ControlChecked, ByVal isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, HtmlDisplayManagerDelegate, pTipoGara, pControlcheckedDelegate, isinmultipla)
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Bibs of the next and previous athlete, compared against grid column 0; both are empty after
    ''' a failed lookup.
    ''' </summary>
    Private Pett_Next As String
    Private Pett_Prev As String
    Protected Overrides Sub update_me()
        Dim eventoCode As IndiceEvento = Lst_Turni.SelectedItem
        ' A False result clears both, so bibs from an earlier lookup are not highlighted.
        If Not _Manifestazione.GetPedanaTV(eventoCode, Pett_Next, Pett_Prev) Then
            Pett_Next = ""
            Pett_Prev = ""
        End If
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub gestionePedana(ByVal sender As Object, IsNext As Boolean)
        Dim eventoCode As IndiceEvento = Lst_Turni.SelectedItem
        Dim pettorale As String = _Manifestazione.GetPedanaTV(IsNext, eventoCode)
        ' An empty bib means no data. Unchecking the sender raises its CheckedChanged again with
        ' Checked False, so the lookup is not repeated.
        If pettorale = "" Then
            MsgBox("dato non disponibile!")
            CType(sender, CheckBox).Checked = False
        Else
            Partecipante_Prestazioni(pettorale, eventoCode)
        End If
    End Sub
    Private Sub b_Pedana_Prev_CheckedChanged(sender As Object, e As EventArgs) Handles b_Pedana_Prev.CheckedChanged
        ControlCheckedDelegate(CType(sender, CheckBox), "Centrale")   'send pulse to active another control removing checked status if present
        If CType(sender, CheckBox).Checked Then
            gestionePedana(sender, False)
        End If
    End Sub

    Private Sub b_Pedana_Succ_CheckedChanged(sender As Object, e As EventArgs) Handles b_Pedana_Succ.CheckedChanged
        ControlCheckedDelegate(CType(sender, CheckBox), "Centrale")   'send pulse to active another control removing checked status if present
        If CType(sender, CheckBox).Checked Then
            gestionePedana(sender, True)
        End If
    End Sub

    ''' <summary>
    ''' Assigns one shared style object to every cell of the row.
    ''' </summary>
    Private Sub Grd_SetRowStyle(ByVal r As DataGridViewRow, ByVal s As DataGridViewCellStyle)
        Dim c As DataGridViewCell
        For Each c In r.Cells
            c.Style = s
        Next
    End Sub
    Private Sub Grd_SetRowStyle(ByVal r As DataGridViewRow, ByVal fc As Color, ByVal bk As Color)
        Dim s As New DataGridViewCellStyle
        s.BackColor = bk
        s.ForeColor = fc
        Grd_SetRowStyle(r, s)
    End Sub

    Protected Sub Grd_Hilight_Pedana(ByVal r As DataGridViewRow)
        Dim pett As String = CStr(r.Cells(0).Value)
        If pett = Pett_Next Then
            ' The next athlete is shown in orange and the previous one in light blue. When both
            ' bibs are equal, for example "12" and "12", only the orange is applied.
            Grd_SetRowStyle(r, fc:=Color.Black, bk:=Color.FromArgb(255, 255, 102, 0))
        End If
        If Pett_Next <> Pett_Prev AndAlso pett = Pett_Prev Then
            Grd_SetRowStyle(r, fc:=Color.Black, bk:=Color.FromArgb(255, 102, 204, 255))
        End If
    End Sub

    Protected Overrides Sub prepaintGrd_Atleti(e As DataGridViewRowPrePaintEventArgs)

        ' Runs for each row before it is painted.
        Grd_Hilight_Pedana(Grd_Atleti.Rows(e.RowIndex))
    End Sub
End Class

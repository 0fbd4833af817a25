' Panel for the athletes' platform (pedana) that finds the next and previous bib numbers for the
' selected heat, colours their rows in the athletes grid and shows a chosen athlete's results.
' update_me refreshes the two cached bibs. prepaintGrd_Atleti then restyles each row from those
' bibs as it is painted. The Prev and Succ checkboxes each request one bib and pass it to
' Partecipante_Prestazioni.
Partial Public Class TG_BasePedana

    Private Pett_Next As String
    Private Pett_Prev As String


    Public Sub New(pManifestazione As commonObj.Manifestazione, pGaraID As String, pTipoGara As String, pControlcheckedDelegate As commonObj.Interfaces.ControlChecked, isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate, isinmultipla)
        InitializeComponent()
    End Sub
    Protected Overrides Sub update_me()
        Dim si As commonObj.IndiceEvento = CType(Lst_Turni.SelectedItem, commonObj.IndiceEvento)
        ' If the lookup fails, both bibs are cleared so that bibs from a previous heat are not
        ' highlighted.
        If Not _Manifestazione.GetPedanaTV(si, Pett_Next, Pett_Prev) Then
            Pett_Prev = ""
            Pett_Next = ""
        End If
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub gestionePedana(ByVal sender As Object, IsNext As Boolean)
        Dim Pett As String
        Dim id As commonObj.IndiceEvento = CType(Lst_Turni.SelectedItem, commonObj.IndiceEvento)
        ' An empty result means there is no bib to show. The box is then unchecked, which runs its
        ' handler again with Checked False, so only the delegate call repeats.
        Pett = _Manifestazione.GetPedanaTV(IsNext, id)

        If Not Pett = "" Then
            Partecipante_Prestazioni(Pett, id)
        Else
            MsgBox("dato non disponibile!")
            CType(sender, CheckBox).Checked = False

        End If
    End Sub
    Private Sub b_Pedana_Prev_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_Pedana_Prev.CheckedChanged
        ControlCheckedDelegate.Invoke(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then gestionePedana(sender, False)


    End Sub

    Private Sub b_Pedana_Succ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_Pedana_Succ.CheckedChanged
        ControlCheckedDelegate.Invoke(sender, "Centrale")
        If CType(sender, CheckBox).Checked Then gestionePedana(sender, True)
    End Sub

    Private Sub Grd_SetRowStyle(r As DataGridViewRow, s As DataGridViewCellStyle)
        For Each c As DataGridViewCell In r.Cells
            c.Style = s
        Next
    End Sub

    Private Sub Grd_SetRowStyle(r As DataGridViewRow, fc As Color, bk As Color)
        Dim sty As New DataGridViewCellStyle
        sty.BackColor = bk
        sty.ForeColor = fc
        Grd_SetRowStyle(r, sty)

    End Sub

    Protected Sub Grd_Hilight_Pedana(r As DataGridViewRow)

        Dim pett As String = r.Cells(0).Value

        ' A row is reset to the default style only if its first cell already has a style. This
        ' clears a highlight left over from earlier bibs.
        If pett <> Pett_Next AndAlso pett <> Pett_Prev AndAlso r.Cells(0).HasStyle Then
            Grd_SetRowStyle(r, CType(Nothing, DataGridViewCellStyle))
        End If

        If pett = Pett_Next Then
            Grd_SetRowStyle(r, Color.Black, Color.FromArgb(255, 255, 102, 0))
        End If

        ' When next and previous are the same bib, the orange "next" colour is kept and the blue
        ' "previous" colour is not applied over it.
        If Pett_Next = Pett_Prev Then Exit Sub

        If pett = Pett_Prev Then
            Grd_SetRowStyle(r, Color.Black, Color.FromArgb(255, 102, 204, 255))
        End If


    End Sub

    Protected Overrides Sub prepaintGrd_Atleti(e As DataGridViewRowPrePaintEventArgs)
        ' This runs for every row before it is painted, so the highlighting always follows the
        ' current Pett_Next and Pett_Prev.
        Grd_Hilight_Pedana(Grd_Atleti.Rows(e.RowIndex))

    End Sub

End Class

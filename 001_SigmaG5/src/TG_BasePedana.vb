''' <summary>
''' Provides the race tab for events run on a platform, tracking the Pett_Next and Pett_Prev
''' participants supplied by _Manifestazione.GetPedanaTV. update_me refreshes both values when the
''' selection changes, and the grid prepaint hook uses them to colour matching athlete rows. The
''' Prev and Succ checkboxes each ask GetPedanaTV for a participant id and show that participant's
''' performances. When no participant is available, they show a message and uncheck themselves.
''' </summary>
Public Class TG_BasePedana

    Inherits TabGaraBase

    Public Sub New(ByVal pManifestazione As Manifestazione, _
            ByVal pGaraID As String, _
            ByVal pTipoGara As String, _
            ByVal pControlcheckedDelegate As Interfaces.ControlChecked, _
            ByVal isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate, isinmultipla)
        'Questa chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' These values are compared against the first cell of each Grd_Atleti row while it is painted.
    ''' They are reset to empty when the lookup in update_me fails.
    ''' </summary>
    Private Pett_Next, Pett_Prev As String

    '/// <summary>
    '      /// Invocato al momento in cui l'utente cambia la selezione della gara
    '      /// in Grd_Gare.
    '      /// </summary>
    Protected Overrides Sub update_me()

        Dim idevento As IndiceEvento = CType(Lst_Turni.SelectedItem, IndiceEvento)

        If (Not _Manifestazione.GetPedanaTV(idevento, Pett_Next, Pett_Prev)) Then
            Pett_Next = ""
            Pett_Prev = ""
        End If

    End Sub
    ' "baseconstructor"
    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub
    Private Sub gestionePedana(ByVal sender As Object, ByVal IsNext As Boolean)
        Dim partId As String

        Dim idevento As IndiceEvento = CType(Lst_Turni.SelectedItem, IndiceEvento)

        ' This overload returns a participant id for the next or previous slot. An empty string
        ' means no participant is available.
        partId = _Manifestazione.GetPedanaTV(IsNext, idevento)

        If (partId <> "") Then
            Partecipante_Prestazioni(partId, idevento)
        Else
            MsgBox("dato non disponibile!")
            ' Unchecking raises CheckedChanged again. That second call reports to the delegate but
            ' skips gestionePedana because Checked is now False.
            CType(sender, CheckBox).Checked = False
        End If
    End Sub

    Private Sub b_Pedana_Prev_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_Pedana_Prev.CheckedChanged
        ControlCheckedDelegate(sender, "Centrale")

        ' Acts only when the box becomes checked. Unchecking just reports to the delegate.
        If (CType(sender, CheckBox).Checked) Then gestionePedana(sender, False)
    End Sub

    Private Sub b_Pedana_Succ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_Pedana_Succ.CheckedChanged
        ControlCheckedDelegate(sender, "Centrale")

        If (CType(sender, CheckBox).Checked) Then gestionePedana(sender, True)

    End Sub


    ''' <summary>
    ''' Assigns the same style object to every cell, so all cells in the row share one instance.
    ''' </summary>
    Private Sub Grd_SetRowStyle(ByVal r As DataGridViewRow, ByVal s As DataGridViewCellStyle)
        For Each c As DataGridViewCell In r.Cells()
            c.Style = s
        Next
    End Sub

    Private Sub Grd_SetRowStyle(ByVal r As DataGridViewRow, ByVal fc As Color, _
            ByVal bk As Color)
        Dim s As New DataGridViewCellStyle()
        s.BackColor = bk
        s.ForeColor = fc
        Grd_SetRowStyle(r, s)
    End Sub

    Protected Sub Grd_Hilight_Pedana(ByVal r As DataGridViewRow)
        ' The row's first cell is taken as the value to match against Pett_Next and Pett_Prev.
        Dim n As String = r.Cells.Item(0).Value
        If (n = Pett_Next) Then
            ' The Pett_Next row is painted orange with black text.
            Grd_SetRowStyle(r, Color.Black, Color.FromArgb(255, 255, 102, 00))
        End If
        ' When next and previous are equal, only the orange next highlight is applied, so it is
        ' not overwritten by blue.
        If (Pett_Next <> Pett_Prev) Then
            If (n = Pett_Prev) Then
                Grd_SetRowStyle(r, Color.Black, Color.FromArgb(255, 102, 204, 255))

            End If
        End If
    End Sub

    Protected Overrides Sub prepaintGrd_Atleti(ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs)
        ' Runs before each row is painted, so highlights follow the current Pett_Next and
        ' Pett_Prev values after every repaint.
        Grd_Hilight_Pedana(Grd_Atleti.Rows(e.RowIndex))
    End Sub

End Class

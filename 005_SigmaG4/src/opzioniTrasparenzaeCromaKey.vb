''' <summary>
''' Opacity (percent) of the four output layers and the key colour; Salva stores them in My.Settings.
''' The caller applies them to the output window after the dialog closes.
''' </summary>
Public Class opzioniTrasparenzaeCromaKey
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Four spinners, indexes 0 to 3, and index N pairs with LayerN_TrasparencyValue in both Load
    ''' and Salva.
    ''' </summary>
    Friend Layer(3) As NumericUpDown
    Friend WithEvents pnl_Key As New Panel
    Friend WithEvents btn_Salva As New Button
    Friend WithEvents btn_Annulla As New Button

    Public Sub New()
        Me.Text = "Trasparenza e colore chiave"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(260, 200)
        ' Rows are 28 pixels apart, so the Layer 3 spinner sits at y = 10 + 3 × 28 = 94 and the
        ' key colour row at 122 falls just below it.
        For i = 0 To 3
            Dim l As New Label With {.Text = "Layer " & i & " %", .Location = New Point(10, 12 + i * 28), .AutoSize = True}
            ' The 0 to 100 range is a precondition for Load, because assigning a stored value
            ' outside it to Value throws ArgumentOutOfRangeException.
            Layer(i) = New NumericUpDown With {.Minimum = 0, .Maximum = 100, .Location = New Point(120, 10 + i * 28), .Width = 60}
            Me.Controls.Add(l)
            Me.Controls.Add(Layer(i))
        Next
        Me.Controls.Add(New Label With {.Text = "Colore chiave", .Location = New Point(10, 126), .AutoSize = True})
        pnl_Key.Location = New Point(120, 122)
        pnl_Key.Size = New Size(60, 22)
        pnl_Key.BorderStyle = BorderStyle.FixedSingle
        btn_Salva.Text = "Salva"
        btn_Salva.Location = New Point(90, 165)
        btn_Annulla.Text = "Annulla"
        btn_Annulla.Location = New Point(175, 165)
        Me.Controls.AddRange(New Control() {pnl_Key, btn_Salva, btn_Annulla})
    End Sub

    Private Sub opzioniTrasparenzaeCromaKey_Load(sender As Object, e As EventArgs) Handles Me.Load
        Layer(0).Value = My.Settings.Layer0_TrasparencyValue
        Layer(1).Value = My.Settings.Layer1_TrasparencyValue
        Layer(2).Value = My.Settings.Layer2_TrasparencyValue
        Layer(3).Value = My.Settings.Layer3_TrasparencyValue
        ' The panel's BackColor is the only place the chosen colour is held between Load and
        ' Salva.
        pnl_Key.BackColor = My.Settings.TrasparencyKey
    End Sub

    Private Sub pnl_Key_Click(sender As Object, e As EventArgs) Handles pnl_Key.Click
        Dim cd As New ColorDialog With {.Color = pnl_Key.BackColor}
        ' Cancelling the colour dialog leaves the panel, and so the colour Salva would store,
        ' unchanged.
        If cd.ShowDialog(Me) = DialogResult.OK Then pnl_Key.BackColor = cd.Color
    End Sub

    Private Sub btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click
        My.Settings.Layer0_TrasparencyValue = Layer(0).Value
        My.Settings.Layer1_TrasparencyValue = Layer(1).Value
        My.Settings.Layer2_TrasparencyValue = Layer(2).Value
        My.Settings.Layer3_TrasparencyValue = Layer(3).Value
        My.Settings.TrasparencyKey = pnl_Key.BackColor
        ' Save persists the new values to the user settings so they survive a restart.
        My.Settings.Save()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Annulla writes nothing, so spinner and colour changes made in the dialog are lost.
    ''' </summary>
    Private Sub btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click
        Me.Close()
    End Sub
End Class

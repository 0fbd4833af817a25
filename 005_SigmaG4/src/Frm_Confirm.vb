''' <summary>
''' OK and Cancel dialog: each button sets DialogResult accordingly and closes, so callers read the
''' choice from the result of ShowDialog.
''' </summary>
Public Class Frm_Confirm
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

''' <summary>
''' Modal confirmation dialog: each button sets DialogResult to OK or Cancel and closes, so a
''' ShowDialog caller reads the choice.
''' </summary>
Public Class Frm_Confirm

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class

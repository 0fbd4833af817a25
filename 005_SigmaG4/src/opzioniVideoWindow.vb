''' <summary>
''' Lets the user edit the video window's position and size: Load fills four text boxes from the
''' saved settings, Muovi applies the typed values to the live window without saving, and Salva
''' stores them in the settings and closes.
''' </summary>
Public Class opzioniVideoWindow

    Private Sub opzioniVideoWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txt_X.Text = My.Settings.OutWin_Pos.X
        Txt_Y.Text = My.Settings.OutWin_Pos.Y
        Txt_W.Text = My.Settings.OutWin_Size.Width
        Txt_H.Text = My.Settings.OutWin_Size.Height
    End Sub

    Private Sub btn_Muovi_Click(sender As Object, e As EventArgs) Handles btn_Muovi.Click
        Try
            ' Values are passed in Y, X, H, W order; a non-numeric or out-of-range entry shows the
            ' error and leaves the window unmoved.
            MainForm.VideoWin.SetPosition(Integer.Parse(Txt_Y.Text), Integer.Parse(txt_X.Text), Integer.Parse(Txt_H.Text), Integer.Parse(Txt_W.Text))
        Catch ex As FormatException
            MsgBox(ex.Message)
        Catch ex As OverflowException
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Btn_Salva_Click(sender As Object, e As EventArgs) Handles Btn_Salva.Click
        Try
            My.Settings.OutWin_Pos = New Drawing.Point(Integer.Parse(txt_X.Text), Integer.Parse(Txt_Y.Text))
            My.Settings.OutWin_Size = New Drawing.Size(Integer.Parse(Txt_W.Text), Integer.Parse(Txt_H.Text))
            ' Close runs only after a successful save, so a parse or save error keeps the dialog
            ' open with its values.
            My.Settings.Save()
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Btn_Annulla_Click(sender As Object, e As EventArgs) Handles Btn_Annulla.Click
        Me.Close()
    End Sub
End Class

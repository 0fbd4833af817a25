''' <summary>
''' Lets the user set the output video window's position and size in four text boxes, loaded from
''' saved settings. Muovi applies the typed values straight to the video window without saving them;
''' it passes them in Y, X, H, W order and reports format or overflow errors in a message box. Salva
''' stores the values in the settings, saves and closes. Any error there skips saving and keeps the
''' dialog open. Annulla simply closes.
''' </summary>
Public Class opzioniVideoWindow
    Private Sub opzioniVideoWindow_Load(sender As Object, e As EventArgs) Handles Me.Load
        txt_X.Text = My.Settings.OutWin_Pos.X
        Txt_Y.Text = My.Settings.OutWin_Pos.Y
        Txt_W.Text = My.Settings.OutWin_Size.Width
        Txt_H.Text = My.Settings.OutWin_Size.Height
    End Sub

    Private Sub btn_Muovi_Click(sender As Object, e As EventArgs) Handles btn_Muovi.Click
        Try
            MainForm.VideoWin.SetPosition(Integer.Parse(Txt_Y.Text), Integer.Parse(txt_X.Text), Integer.Parse(Txt_H.Text), Integer.Parse(Txt_W.Text))
        Catch ex As FormatException
            MsgBox(ex.Message)
        Catch ex As OverflowException
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Btn_Salva_Click(sender As Object, e As EventArgs) Handles Btn_Salva.Click
        Try
            My.Settings.OutWin_Pos = New Point(Integer.Parse(txt_X.Text), Integer.Parse(Txt_Y.Text))
            My.Settings.OutWin_Size = New Size(Integer.Parse(Txt_W.Text), Integer.Parse(Txt_H.Text))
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

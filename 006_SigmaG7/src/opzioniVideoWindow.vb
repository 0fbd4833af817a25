Imports commonObj

Public Class opzioniVideoWindow

    Private Sub opzioniVideoWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The fields start from MainForm.Prm_OutWin, the settings held in memory.
        txt_X.Text = MainForm.Prm_OutWin.OutWin_Pos.X
        Txt_Y.Text = MainForm.Prm_OutWin.OutWin_Pos.Y
        Txt_W.Text = MainForm.Prm_OutWin.OutWin_Size.Width
        Txt_H.Text = MainForm.Prm_OutWin.OutWin_Size.Height
    End Sub

    Private Sub btn_Muovi_Click(sender As Object, e As EventArgs) Handles btn_Muovi.Click
        Try
            ' SetPosition takes Y, X, height and width in that order. The move is applied to the
            ' window but not saved. Non-numeric or out-of-range text shows the parse error and
            ' moves nothing.
            MainForm.VideoWin.SetPosition(Int32.Parse(Txt_Y.Text), Int32.Parse(txt_X.Text), Int32.Parse(Txt_H.Text), Int32.Parse(Txt_W.Text))
        Catch ex As FormatException
            MsgBox(ex.Message)
        Catch ex As OverflowException
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Btn_Salva_Click(sender As Object, e As EventArgs) Handles Btn_Salva.Click

        '
        ' salva i parametri correnti come default
        '
        Try
            ' Any parse or write failure is shown in a message box, and the form stays open.
            Dim P As New Prm_OpzioniOutWin(New Point(Int32.Parse(txt_X.Text), Int32.Parse(Txt_Y.Text)), New Size(Int32.Parse(Txt_W.Text), Int32.Parse(Txt_H.Text)))

            g_Serializer.Serialize("Prm_OutWin.xml", P)

            ' The in-memory settings are replaced only after the file is written, so a failed
            ' write leaves them unchanged.
            MainForm.Prm_OutWin = P
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Btn_Annulla_Click(sender As Object, e As EventArgs) Handles Btn_Annulla.Click
        Me.Close()
    End Sub

End Class

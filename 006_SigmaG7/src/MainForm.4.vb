Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form

    '******************************
    '* Versione
    '******************************
    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        MsgBox("RalneVo ver.G7 written by Example Soft 2014 Updated 2022 build:" & System.Reflection.Assembly.GetExecutingAssembly().GetName.Version.Major & "." & System.Reflection.Assembly.GetExecutingAssembly().GetName.Version.Minor)
    End Sub

    Private Sub ck_ShowGiro_CheckedChanged(sender As Object, e As EventArgs) Handles ck_ShowGiro.CheckedChanged
        ' Runs on every check change, including one set from code, so sigma_Controller must be
        ' assigned before the box is first toggled.
        sigma_Controller.isShowLap = ck_ShowGiro.Checked
    End Sub

    Private Sub ListaGare_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles ListaGare.CellFormatting

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' DisplayDataMan must be assigned before this button can be used.
        DisplayDataMan.Select_PrevItem("GRID", "PREV")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        DisplayDataMan.Select_NextItem("GRID", "NEXT")
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

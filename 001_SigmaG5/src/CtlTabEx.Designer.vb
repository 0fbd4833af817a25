Partial Class CtlTabEx
    Inherits System.Windows.Forms.TabControl

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'CtlTabEx
        '

        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

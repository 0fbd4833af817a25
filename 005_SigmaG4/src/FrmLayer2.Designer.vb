<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLayer2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WB2_Out = New WebBrowserScalable.WebBrowser_Scalable()
        Me.SuspendLayout()
        '
        'WB2_Out
        '
        Me.WB2_Out.AllowWebBrowserDrop = False
        Me.WB2_Out.DefZoomPercentage = 0
        Me.WB2_Out.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB2_Out.IsWebBrowserContextMenuEnabled = False
        Me.WB2_Out.Location = New System.Drawing.Point(0, 0)
        Me.WB2_Out.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WB2_Out.Name = "WB2_Out"
        Me.WB2_Out.ScrollBarsEnabled = False
        Me.WB2_Out.Size = New System.Drawing.Size(292, 273)
        Me.WB2_Out.TabIndex = 0
        Me.WB2_Out.ZoomPercentage = 0
        '
        'Layer2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lime
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.WB2_Out)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmLayer2"
        Me.Text = "Layer2"
        Me.TransparencyKey = System.Drawing.Color.Lime
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WB2_Out As WebBrowserScalable.WebBrowser_Scalable
End Class

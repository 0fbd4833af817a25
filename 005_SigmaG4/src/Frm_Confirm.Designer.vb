<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Confirm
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
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.p_WB = New System.Windows.Forms.Panel()
        Me.p_Butt = New System.Windows.Forms.Panel()
        Me.WB = New WebBrowserScalable.WebBrowser_Scalable()
        Me.p_WB.SuspendLayout()
        Me.p_Butt.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(5, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(101, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(114, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(97, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'p_WB
        '
        Me.p_WB.Controls.Add(Me.WB)
        Me.p_WB.Dock = System.Windows.Forms.DockStyle.Top
        Me.p_WB.Location = New System.Drawing.Point(0, 0)
        Me.p_WB.Name = "p_WB"
        Me.p_WB.Size = New System.Drawing.Size(322, 499)
        Me.p_WB.TabIndex = 1
        '
        'p_Butt
        '
        Me.p_Butt.Controls.Add(Me.OK_Button)
        Me.p_Butt.Controls.Add(Me.Cancel_Button)
        Me.p_Butt.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.p_Butt.Location = New System.Drawing.Point(0, 215)
        Me.p_Butt.Name = "p_Butt"
        Me.p_Butt.Size = New System.Drawing.Size(322, 31)
        Me.p_Butt.TabIndex = 2
        '
        'WB
        '
        Me.WB.DefZoomPercentage = 0
        Me.WB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB.Location = New System.Drawing.Point(0, 0)
        Me.WB.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WB.Name = "WB"
        Me.WB.ScrollBarsEnabled = False
        Me.WB.Size = New System.Drawing.Size(322, 499)
        Me.WB.TabIndex = 0
        Me.WB.ZoomPercentage = 0
        '
        'Frm_Confirm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(322, 246)
        Me.Controls.Add(Me.p_Butt)
        Me.Controls.Add(Me.p_WB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Confirm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Conferma Display Dati"
        Me.p_WB.ResumeLayout(False)
        Me.p_Butt.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents p_WB As System.Windows.Forms.Panel
    Friend WithEvents WB As WebBrowserScalable.WebBrowser_Scalable
    Friend WithEvents p_Butt As System.Windows.Forms.Panel

End Class

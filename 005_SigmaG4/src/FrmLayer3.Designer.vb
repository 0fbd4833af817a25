<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLayer3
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
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_Cron = New Sigma_G4.b_Label()
        Me.lbl_TR3 = New Sigma_G4.b_Label()
        Me.lbl_TR2 = New Sigma_G4.b_Label()
        Me.lbl_TR1 = New Sigma_G4.b_Label()
        Me.lbl_RK3 = New Sigma_G4.b_Label()
        Me.lbl_RK2 = New Sigma_G4.b_Label()
        Me.lbl_RK1 = New Sigma_G4.b_Label()
        Me.lblBigCron = New System.Windows.Forms.Label()
        Me.lbl_Cron_GiriDistanza = New Sigma_G4.b_Label()
        Me.lbl_Cron_Velocità = New Sigma_G4.b_Label()
        Me.lbl_Cron_Giro = New Sigma_G4.b_Label()
        Me.WB2_OUT = New WebBrowserScalable.WebBrowser_Scalable()
        Me.SuspendLayout()
        '
        'Timer1
        '
        '
        'lbl_Cron
        '
        Me.lbl_Cron.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_Cron.BackColor = System.Drawing.Color.Lime
        Me.lbl_Cron.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_Cron.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cron.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lbl_Cron.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbl_Cron.imgPath = ""
        Me.lbl_Cron.Location = New System.Drawing.Point(274, 304)
        Me.lbl_Cron.Name = "lbl_Cron"
        Me.lbl_Cron.Size = New System.Drawing.Size(160, 40)
        Me.lbl_Cron.TabIndex = 0
        Me.lbl_Cron.Text = "0:00"
        Me.lbl_Cron.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TR3
        '
        Me.lbl_TR3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_TR3.BackColor = System.Drawing.Color.Lime
        Me.lbl_TR3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_TR3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TR3.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_TR3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_TR3.imgPath = ""
        Me.lbl_TR3.Location = New System.Drawing.Point(12, 240)
        Me.lbl_TR3.Name = "lbl_TR3"
        Me.lbl_TR3.Size = New System.Drawing.Size(47, 27)
        Me.lbl_TR3.TabIndex = 11
        Me.lbl_TR3.Text = "WR:"
        Me.lbl_TR3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_TR3.Visible = False
        '
        'lbl_TR2
        '
        Me.lbl_TR2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_TR2.BackColor = System.Drawing.Color.Lime
        Me.lbl_TR2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_TR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TR2.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_TR2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_TR2.imgPath = ""
        Me.lbl_TR2.Location = New System.Drawing.Point(12, 275)
        Me.lbl_TR2.Name = "lbl_TR2"
        Me.lbl_TR2.Size = New System.Drawing.Size(47, 27)
        Me.lbl_TR2.TabIndex = 10
        Me.lbl_TR2.Text = "WR:"
        Me.lbl_TR2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_TR2.Visible = False
        '
        'lbl_TR1
        '
        Me.lbl_TR1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_TR1.BackColor = System.Drawing.Color.Lime
        Me.lbl_TR1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_TR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TR1.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_TR1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_TR1.imgPath = ""
        Me.lbl_TR1.Location = New System.Drawing.Point(12, 310)
        Me.lbl_TR1.Name = "lbl_TR1"
        Me.lbl_TR1.Size = New System.Drawing.Size(47, 27)
        Me.lbl_TR1.TabIndex = 9
        Me.lbl_TR1.Text = "WR:"
        Me.lbl_TR1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_TR1.Visible = False
        '
        'lbl_RK3
        '
        Me.lbl_RK3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_RK3.BackColor = System.Drawing.Color.Lime
        Me.lbl_RK3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_RK3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_RK3.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_RK3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_RK3.imgPath = ""
        Me.lbl_RK3.Location = New System.Drawing.Point(59, 240)
        Me.lbl_RK3.Name = "lbl_RK3"
        Me.lbl_RK3.Size = New System.Drawing.Size(100, 27)
        Me.lbl_RK3.TabIndex = 8
        Me.lbl_RK3.Text = "0:00:00:00"
        Me.lbl_RK3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_RK3.Visible = False
        '
        'lbl_RK2
        '
        Me.lbl_RK2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_RK2.BackColor = System.Drawing.Color.Lime
        Me.lbl_RK2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_RK2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_RK2.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_RK2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_RK2.imgPath = ""
        Me.lbl_RK2.Location = New System.Drawing.Point(59, 275)
        Me.lbl_RK2.Name = "lbl_RK2"
        Me.lbl_RK2.Size = New System.Drawing.Size(100, 27)
        Me.lbl_RK2.TabIndex = 7
        Me.lbl_RK2.Text = "0:00:00:00"
        Me.lbl_RK2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_RK2.Visible = False
        '
        'lbl_RK1
        '
        Me.lbl_RK1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_RK1.BackColor = System.Drawing.Color.Lime
        Me.lbl_RK1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_RK1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_RK1.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_RK1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_RK1.imgPath = ""
        Me.lbl_RK1.Location = New System.Drawing.Point(59, 310)
        Me.lbl_RK1.Name = "lbl_RK1"
        Me.lbl_RK1.Size = New System.Drawing.Size(100, 27)
        Me.lbl_RK1.TabIndex = 6
        Me.lbl_RK1.Text = "0:00:00:00"
        Me.lbl_RK1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_RK1.Visible = False
        '
        'lblBigCron
        '
        Me.lblBigCron.BackColor = System.Drawing.Color.White
        Me.lblBigCron.Font = New System.Drawing.Font("Microsoft Sans Serif", 50.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBigCron.ForeColor = System.Drawing.Color.Cyan
        Me.lblBigCron.Location = New System.Drawing.Point(63, 71)
        Me.lblBigCron.Name = "lblBigCron"
        Me.lblBigCron.Size = New System.Drawing.Size(336, 87)
        Me.lblBigCron.TabIndex = 5
        Me.lblBigCron.Visible = False
        '
        'lbl_Cron_GiriDistanza
        '
        Me.lbl_Cron_GiriDistanza.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_Cron_GiriDistanza.BackColor = System.Drawing.Color.Lime
        Me.lbl_Cron_GiriDistanza.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_Cron_GiriDistanza.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cron_GiriDistanza.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_Cron_GiriDistanza.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Cron_GiriDistanza.imgPath = ""
        Me.lbl_Cron_GiriDistanza.Location = New System.Drawing.Point(210, 275)
        Me.lbl_Cron_GiriDistanza.Name = "lbl_Cron_GiriDistanza"
        Me.lbl_Cron_GiriDistanza.Size = New System.Drawing.Size(58, 26)
        Me.lbl_Cron_GiriDistanza.TabIndex = 4
        Me.lbl_Cron_GiriDistanza.Text = "1400mt"
        Me.lbl_Cron_GiriDistanza.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Cron_GiriDistanza.Visible = False
        '
        'lbl_Cron_Velocità
        '
        Me.lbl_Cron_Velocità.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_Cron_Velocità.BackColor = System.Drawing.Color.Lime
        Me.lbl_Cron_Velocità.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_Cron_Velocità.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cron_Velocità.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lbl_Cron_Velocità.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Cron_Velocità.imgPath = ""
        Me.lbl_Cron_Velocità.Location = New System.Drawing.Point(274, 226)
        Me.lbl_Cron_Velocità.Name = "lbl_Cron_Velocità"
        Me.lbl_Cron_Velocità.Size = New System.Drawing.Size(160, 40)
        Me.lbl_Cron_Velocità.TabIndex = 3
        Me.lbl_Cron_Velocità.Text = "0.00"
        Me.lbl_Cron_Velocità.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Cron_Velocità.Visible = False
        '
        'lbl_Cron_Giro
        '
        Me.lbl_Cron_Giro.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_Cron_Giro.BackColor = System.Drawing.Color.Lime
        Me.lbl_Cron_Giro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_Cron_Giro.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cron_Giro.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lbl_Cron_Giro.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbl_Cron_Giro.imgPath = ""
        Me.lbl_Cron_Giro.Location = New System.Drawing.Point(274, 264)
        Me.lbl_Cron_Giro.Name = "lbl_Cron_Giro"
        Me.lbl_Cron_Giro.Size = New System.Drawing.Size(160, 40)
        Me.lbl_Cron_Giro.TabIndex = 1
        Me.lbl_Cron_Giro.Text = "0:00"
        Me.lbl_Cron_Giro.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbl_Cron_Giro.Visible = False
        '
        'WB2_OUT
        '
        Me.WB2_OUT.AllowWebBrowserDrop = False
        Me.WB2_OUT.DefZoomPercentage = 0
        Me.WB2_OUT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB2_OUT.IsWebBrowserContextMenuEnabled = False
        Me.WB2_OUT.Location = New System.Drawing.Point(0, 0)
        Me.WB2_OUT.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WB2_OUT.Name = "WB2_OUT"
        Me.WB2_OUT.ScrollBarsEnabled = False
        Me.WB2_OUT.Size = New System.Drawing.Size(445, 357)
        Me.WB2_OUT.TabIndex = 0
        Me.WB2_OUT.TabStop = False
        Me.WB2_OUT.Visible = False
        Me.WB2_OUT.ZoomPercentage = 0
        '
        'FrmLayer3
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(445, 357)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_Cron)
        Me.Controls.Add(Me.lbl_TR3)
        Me.Controls.Add(Me.lbl_TR2)
        Me.Controls.Add(Me.lbl_TR1)
        Me.Controls.Add(Me.lbl_RK3)
        Me.Controls.Add(Me.lbl_RK2)
        Me.Controls.Add(Me.lbl_RK1)
        Me.Controls.Add(Me.lblBigCron)
        Me.Controls.Add(Me.lbl_Cron_GiriDistanza)
        Me.Controls.Add(Me.lbl_Cron_Velocità)
        Me.Controls.Add(Me.lbl_Cron_Giro)
        Me.Controls.Add(Me.WB2_OUT)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLayer3"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Layer3"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Lime
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WB2_OUT As WebBrowserScalable.WebBrowser_Scalable
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lbl_Cron As Sigma_G4.b_Label
    Friend WithEvents lbl_Cron_Giro As Sigma_G4.b_Label
    Friend WithEvents lbl_Cron_Velocità As Sigma_G4.b_Label
    Friend WithEvents lbl_Cron_GiriDistanza As Sigma_G4.b_Label
    Friend WithEvents lblBigCron As System.Windows.Forms.Label
    Friend WithEvents lbl_RK1 As Sigma_G4.b_Label
    Friend WithEvents lbl_RK2 As Sigma_G4.b_Label
    Friend WithEvents lbl_RK3 As Sigma_G4.b_Label
    Friend WithEvents lbl_TR2 As Sigma_G4.b_Label
    Friend WithEvents lbl_TR1 As Sigma_G4.b_Label
    Friend WithEvents lbl_TR3 As Sigma_G4.b_Label

End Class

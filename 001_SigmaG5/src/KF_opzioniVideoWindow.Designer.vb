<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KF_opzioniVideoWindow
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TV_FrameOut_Trasparency = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_LCron = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Txt_L3 = New System.Windows.Forms.TextBox()
        Me.Txt_L2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DecklinkMode = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_INTFPS = New System.Windows.Forms.TextBox()
        Me.lbl_FPS = New System.Windows.Forms.Label()
        Me.Txt_FPS = New System.Windows.Forms.TextBox()
        Me.lbl_w = New System.Windows.Forms.Label()
        Me.Txt_H = New System.Windows.Forms.TextBox()
        Me.Txt_W = New System.Windows.Forms.TextBox()
        Me.lbl_h = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.IsDirectShowPreviewEnabled = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_Y = New System.Windows.Forms.TextBox()
        Me.txt_X = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ck_IsAVIDeckLinkEnabled = New System.Windows.Forms.CheckBox()
        Me.ck_IsEmulated = New System.Windows.Forms.CheckBox()
        Me.IsDeckLinkEnabled = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Txt_Alpha = New System.Windows.Forms.TextBox()
        Me.O_External_K = New System.Windows.Forms.RadioButton()
        Me.O_Internal_K = New System.Windows.Forms.RadioButton()
        Me.Btn_Salva = New System.Windows.Forms.Button()
        Me.Btn_Annulla = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 318)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.TV_FrameOut_Trasparency)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Txt_LCron)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Txt_L3)
        Me.GroupBox4.Controls.Add(Me.Txt_L2)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(125, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(115, 166)
        Me.GroupBox4.TabIndex = 24
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Trasparency"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 119)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 13)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Frame_Out"
        '
        'TV_FrameOut_Trasparency
        '
        Me.TV_FrameOut_Trasparency.Location = New System.Drawing.Point(68, 115)
        Me.TV_FrameOut_Trasparency.MaxLength = 4
        Me.TV_FrameOut_Trasparency.Name = "TV_FrameOut_Trasparency"
        Me.TV_FrameOut_Trasparency.Size = New System.Drawing.Size(35, 20)
        Me.TV_FrameOut_Trasparency.TabIndex = 26
        Me.TV_FrameOut_Trasparency.Text = "100"
        Me.TV_FrameOut_Trasparency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Location = New System.Drawing.Point(4, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Cronometro"
        Me.Label6.Visible = False
        '
        'Txt_LCron
        '
        Me.Txt_LCron.Enabled = False
        Me.Txt_LCron.Location = New System.Drawing.Point(68, 62)
        Me.Txt_LCron.MaxLength = 4
        Me.Txt_LCron.Name = "Txt_LCron"
        Me.Txt_LCron.Size = New System.Drawing.Size(35, 20)
        Me.Txt_LCron.TabIndex = 24
        Me.Txt_LCron.Text = "100"
        Me.Txt_LCron.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_LCron.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Location = New System.Drawing.Point(5, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Layer2"
        Me.Label7.Visible = False
        '
        'Txt_L3
        '
        Me.Txt_L3.Enabled = False
        Me.Txt_L3.Location = New System.Drawing.Point(68, 41)
        Me.Txt_L3.MaxLength = 4
        Me.Txt_L3.Name = "Txt_L3"
        Me.Txt_L3.Size = New System.Drawing.Size(35, 20)
        Me.Txt_L3.TabIndex = 22
        Me.Txt_L3.Text = "100"
        Me.Txt_L3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_L3.Visible = False
        '
        'Txt_L2
        '
        Me.Txt_L2.Enabled = False
        Me.Txt_L2.Location = New System.Drawing.Point(68, 20)
        Me.Txt_L2.MaxLength = 4
        Me.Txt_L2.Name = "Txt_L2"
        Me.Txt_L2.Size = New System.Drawing.Size(35, 20)
        Me.Txt_L2.TabIndex = 21
        Me.Txt_L2.Text = "100"
        Me.Txt_L2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_L2.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Location = New System.Drawing.Point(5, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Layer3"
        Me.Label8.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.DecklinkMode)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txt_INTFPS)
        Me.GroupBox3.Controls.Add(Me.lbl_FPS)
        Me.GroupBox3.Controls.Add(Me.Txt_FPS)
        Me.GroupBox3.Controls.Add(Me.lbl_w)
        Me.GroupBox3.Controls.Add(Me.Txt_H)
        Me.GroupBox3.Controls.Add(Me.Txt_W)
        Me.GroupBox3.Controls.Add(Me.lbl_h)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(121, 166)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DeckLink"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 25)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "DeckLinkMode"
        '
        'DecklinkMode
        '
        Me.DecklinkMode.FormattingEnabled = True
        Me.DecklinkMode.Items.AddRange(New Object() {"SD   4/3 ", "SD 16/9", "HD"})
        Me.DecklinkMode.Location = New System.Drawing.Point(8, 38)
        Me.DecklinkMode.Name = "DecklinkMode"
        Me.DecklinkMode.Size = New System.Drawing.Size(108, 21)
        Me.DecklinkMode.TabIndex = 26
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 142)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Int. FPS"
        '
        'txt_INTFPS
        '
        Me.txt_INTFPS.Location = New System.Drawing.Point(70, 138)
        Me.txt_INTFPS.MaxLength = 4
        Me.txt_INTFPS.Name = "txt_INTFPS"
        Me.txt_INTFPS.Size = New System.Drawing.Size(35, 20)
        Me.txt_INTFPS.TabIndex = 24
        Me.txt_INTFPS.Text = "25"
        Me.txt_INTFPS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_FPS
        '
        Me.lbl_FPS.AutoSize = True
        Me.lbl_FPS.Location = New System.Drawing.Point(8, 117)
        Me.lbl_FPS.Name = "lbl_FPS"
        Me.lbl_FPS.Size = New System.Drawing.Size(27, 13)
        Me.lbl_FPS.TabIndex = 23
        Me.lbl_FPS.Text = "FPS"
        Me.lbl_FPS.Visible = False
        '
        'Txt_FPS
        '
        Me.Txt_FPS.Location = New System.Drawing.Point(69, 113)
        Me.Txt_FPS.MaxLength = 4
        Me.Txt_FPS.Name = "Txt_FPS"
        Me.Txt_FPS.Size = New System.Drawing.Size(35, 20)
        Me.Txt_FPS.TabIndex = 22
        Me.Txt_FPS.Text = "25"
        Me.Txt_FPS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_FPS.Visible = False
        '
        'lbl_w
        '
        Me.lbl_w.AutoSize = True
        Me.lbl_w.Location = New System.Drawing.Point(6, 77)
        Me.lbl_w.Name = "lbl_w"
        Me.lbl_w.Size = New System.Drawing.Size(56, 13)
        Me.lbl_w.TabIndex = 21
        Me.lbl_w.Text = "Larghezza"
        Me.lbl_w.Visible = False
        '
        'Txt_H
        '
        Me.Txt_H.Location = New System.Drawing.Point(69, 94)
        Me.Txt_H.MaxLength = 4
        Me.Txt_H.Name = "Txt_H"
        Me.Txt_H.Size = New System.Drawing.Size(35, 20)
        Me.Txt_H.TabIndex = 20
        Me.Txt_H.Text = "576"
        Me.Txt_H.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_H.Visible = False
        '
        'Txt_W
        '
        Me.Txt_W.Location = New System.Drawing.Point(69, 73)
        Me.Txt_W.MaxLength = 4
        Me.Txt_W.Name = "Txt_W"
        Me.Txt_W.Size = New System.Drawing.Size(35, 20)
        Me.Txt_W.TabIndex = 19
        Me.Txt_W.Text = "720"
        Me.Txt_W.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_W.Visible = False
        '
        'lbl_h
        '
        Me.lbl_h.AutoSize = True
        Me.lbl_h.Location = New System.Drawing.Point(6, 98)
        Me.lbl_h.Name = "lbl_h"
        Me.lbl_h.Size = New System.Drawing.Size(41, 13)
        Me.lbl_h.TabIndex = 18
        Me.lbl_h.Text = "Altezza"
        Me.lbl_h.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.IsDirectShowPreviewEnabled)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Txt_Y)
        Me.GroupBox2.Controls.Add(Me.txt_X)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 253)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(234, 57)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Preview"
        '
        'IsDirectShowPreviewEnabled
        '
        Me.IsDirectShowPreviewEnabled.AutoSize = True
        Me.IsDirectShowPreviewEnabled.Location = New System.Drawing.Point(8, 40)
        Me.IsDirectShowPreviewEnabled.Name = "IsDirectShowPreviewEnabled"
        Me.IsDirectShowPreviewEnabled.Size = New System.Drawing.Size(164, 17)
        Me.IsDirectShowPreviewEnabled.TabIndex = 31
        Me.IsDirectShowPreviewEnabled.Text = "DirectShow Preview Enabled"
        Me.IsDirectShowPreviewEnabled.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(123, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "PosizioneY"
        '
        'Txt_Y
        '
        Me.Txt_Y.Location = New System.Drawing.Point(190, 18)
        Me.Txt_Y.MaxLength = 4
        Me.Txt_Y.Name = "Txt_Y"
        Me.Txt_Y.Size = New System.Drawing.Size(35, 20)
        Me.Txt_Y.TabIndex = 9
        Me.Txt_Y.Text = "0"
        Me.Txt_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_X
        '
        Me.txt_X.Location = New System.Drawing.Point(65, 17)
        Me.txt_X.MaxLength = 4
        Me.txt_X.Name = "txt_X"
        Me.txt_X.Size = New System.Drawing.Size(35, 20)
        Me.txt_X.TabIndex = 8
        Me.txt_X.Text = "0"
        Me.txt_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "PosizioneX"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.ck_IsAVIDeckLinkEnabled)
        Me.GroupBox1.Controls.Add(Me.ck_IsEmulated)
        Me.GroupBox1.Controls.Add(Me.IsDeckLinkEnabled)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Txt_Alpha)
        Me.GroupBox1.Controls.Add(Me.O_External_K)
        Me.GroupBox1.Controls.Add(Me.O_Internal_K)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 175)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(234, 83)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Keying"
        '
        'ck_IsAVIDeckLinkEnabled
        '
        Me.ck_IsAVIDeckLinkEnabled.AutoSize = True
        Me.ck_IsAVIDeckLinkEnabled.Location = New System.Drawing.Point(8, 58)
        Me.ck_IsAVIDeckLinkEnabled.Name = "ck_IsAVIDeckLinkEnabled"
        Me.ck_IsAVIDeckLinkEnabled.Size = New System.Drawing.Size(134, 17)
        Me.ck_IsAVIDeckLinkEnabled.TabIndex = 32
        Me.ck_IsAVIDeckLinkEnabled.Text = "AVI DeckLink Enabled"
        Me.ck_IsAVIDeckLinkEnabled.UseVisualStyleBackColor = True
        '
        'ck_IsEmulated
        '
        Me.ck_IsEmulated.AutoSize = True
        Me.ck_IsEmulated.Location = New System.Drawing.Point(161, 40)
        Me.ck_IsEmulated.Name = "ck_IsEmulated"
        Me.ck_IsEmulated.Size = New System.Drawing.Size(70, 17)
        Me.ck_IsEmulated.TabIndex = 31
        Me.ck_IsEmulated.Text = "Emulated"
        Me.ck_IsEmulated.UseVisualStyleBackColor = True
        '
        'IsDeckLinkEnabled
        '
        Me.IsDeckLinkEnabled.AutoSize = True
        Me.IsDeckLinkEnabled.Location = New System.Drawing.Point(8, 40)
        Me.IsDeckLinkEnabled.Name = "IsDeckLinkEnabled"
        Me.IsDeckLinkEnabled.Size = New System.Drawing.Size(114, 17)
        Me.IsDeckLinkEnabled.TabIndex = 30
        Me.IsDeckLinkEnabled.Text = "DeckLink Enabled"
        Me.IsDeckLinkEnabled.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(159, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Alpha"
        '
        'Txt_Alpha
        '
        Me.Txt_Alpha.Location = New System.Drawing.Point(195, 12)
        Me.Txt_Alpha.MaxLength = 4
        Me.Txt_Alpha.Name = "Txt_Alpha"
        Me.Txt_Alpha.Size = New System.Drawing.Size(35, 20)
        Me.Txt_Alpha.TabIndex = 28
        Me.Txt_Alpha.Text = "255"
        Me.Txt_Alpha.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'O_External_K
        '
        Me.O_External_K.AutoSize = True
        Me.O_External_K.Location = New System.Drawing.Point(70, 17)
        Me.O_External_K.Name = "O_External_K"
        Me.O_External_K.Size = New System.Drawing.Size(63, 17)
        Me.O_External_K.TabIndex = 1
        Me.O_External_K.Text = "External"
        Me.O_External_K.UseVisualStyleBackColor = True
        '
        'O_Internal_K
        '
        Me.O_Internal_K.AutoSize = True
        Me.O_Internal_K.Checked = True
        Me.O_Internal_K.Location = New System.Drawing.Point(7, 16)
        Me.O_Internal_K.Name = "O_Internal_K"
        Me.O_Internal_K.Size = New System.Drawing.Size(60, 17)
        Me.O_Internal_K.TabIndex = 0
        Me.O_Internal_K.TabStop = True
        Me.O_Internal_K.Text = "Internal"
        Me.O_Internal_K.UseVisualStyleBackColor = True
        '
        'Btn_Salva
        '
        Me.Btn_Salva.Location = New System.Drawing.Point(4, 324)
        Me.Btn_Salva.Name = "Btn_Salva"
        Me.Btn_Salva.Size = New System.Drawing.Size(69, 25)
        Me.Btn_Salva.TabIndex = 6
        Me.Btn_Salva.Text = "&Salva"
        Me.Btn_Salva.UseVisualStyleBackColor = True
        '
        'Btn_Annulla
        '
        Me.Btn_Annulla.Location = New System.Drawing.Point(100, 324)
        Me.Btn_Annulla.Name = "Btn_Annulla"
        Me.Btn_Annulla.Size = New System.Drawing.Size(69, 25)
        Me.Btn_Annulla.TabIndex = 7
        Me.Btn_Annulla.Text = "&Chiudi"
        Me.Btn_Annulla.UseVisualStyleBackColor = True
        '
        'KF_opzioniVideoWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(242, 350)
        Me.Controls.Add(Me.Btn_Annulla)
        Me.Controls.Add(Me.Btn_Salva)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "KF_opzioniVideoWindow"
        Me.Text = "opzioniVideoWindow"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Btn_Salva As System.Windows.Forms.Button
    Friend WithEvents Btn_Annulla As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents O_External_K As System.Windows.Forms.RadioButton
    Friend WithEvents O_Internal_K As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Y As System.Windows.Forms.TextBox
    Friend WithEvents txt_X As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Txt_LCron As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Txt_L3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_L2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_FPS As System.Windows.Forms.Label
    Friend WithEvents Txt_FPS As System.Windows.Forms.TextBox
    Friend WithEvents lbl_w As System.Windows.Forms.Label
    Friend WithEvents Txt_H As System.Windows.Forms.TextBox
    Friend WithEvents Txt_W As System.Windows.Forms.TextBox
    Friend WithEvents lbl_h As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Txt_Alpha As System.Windows.Forms.TextBox
    Friend WithEvents IsDirectShowPreviewEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents IsDeckLinkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TV_FrameOut_Trasparency As System.Windows.Forms.TextBox
    Friend WithEvents ck_IsEmulated As System.Windows.Forms.CheckBox
    Friend WithEvents ck_IsAVIDeckLinkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DecklinkMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt_INTFPS As System.Windows.Forms.TextBox
End Class

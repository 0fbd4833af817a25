Partial Class TG_BaseCron
    Inherits TabGaraBase

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TG_BaseCron))
        Me.Start_Cronometro = New System.Windows.Forms.CheckBox()
        Me.ck_PhotoFinish = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Start_Cronometro
        '
        Me.Start_Cronometro.Appearance = System.Windows.Forms.Appearance.Button
        Me.Start_Cronometro.BackColor = System.Drawing.SystemColors.Control
        Me.Start_Cronometro.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Start_Cronometro.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Start_Cronometro.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Start_Cronometro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Start_Cronometro.Image = CType(resources.GetObject("Start_Cronometro.Image"), System.Drawing.Image)
        Me.Start_Cronometro.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Start_Cronometro.Location = New System.Drawing.Point(5, 316)
        Me.Start_Cronometro.Name = "Start_Cronometro"
        Me.Start_Cronometro.Size = New System.Drawing.Size(106, 38)
        Me.Start_Cronometro.TabIndex = 11
        Me.Start_Cronometro.Text = "Start Cronometro"
        Me.Start_Cronometro.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Start_Cronometro.UseVisualStyleBackColor = False
        '
        'ck_PhotoFinish
        '
        Me.ck_PhotoFinish.Appearance = System.Windows.Forms.Appearance.Button
        Me.ck_PhotoFinish.BackColor = System.Drawing.SystemColors.Control
        Me.ck_PhotoFinish.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.ck_PhotoFinish.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.ck_PhotoFinish.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ck_PhotoFinish.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ck_PhotoFinish.Image = CType(resources.GetObject("ck_PhotoFinish.Image"), System.Drawing.Image)
        Me.ck_PhotoFinish.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ck_PhotoFinish.Location = New System.Drawing.Point(114, 316)
        Me.ck_PhotoFinish.Name = "ck_PhotoFinish"
        Me.ck_PhotoFinish.Size = New System.Drawing.Size(106, 38)
        Me.ck_PhotoFinish.TabIndex = 12
        Me.ck_PhotoFinish.Text = "PhotoFinish"
        Me.ck_PhotoFinish.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ck_PhotoFinish.UseVisualStyleBackColor = False
        '
        'TG_BaseCron
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.ck_PhotoFinish)
        Me.Controls.Add(Me.Start_Cronometro)
        Me.Name = "TG_BaseCron"
        Me.Controls.SetChildIndex(Me.Start_Cronometro, 0)
        Me.Controls.SetChildIndex(Me.ck_PhotoFinish, 0)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ck_PhotoFinish As CheckBox
    Friend WithEvents Start_Cronometro As System.Windows.Forms.CheckBox
End Class

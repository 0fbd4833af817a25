Partial Class TG_BasePedana
    Inherits Sigma_G4.TabGaraBase

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TG_BasePedana))
        Me.b_Pedana_Succ = New System.Windows.Forms.CheckBox()
        Me.b_Pedana_Prev = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'b_Pedana_Succ
        '
        Me.b_Pedana_Succ.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Pedana_Succ.BackColor = System.Drawing.SystemColors.Control
        Me.b_Pedana_Succ.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Pedana_Succ.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Pedana_Succ.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Pedana_Succ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Pedana_Succ.Image = CType(resources.GetObject("b_Pedana_Succ.Image"), System.Drawing.Image)
        Me.b_Pedana_Succ.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.b_Pedana_Succ.Location = New System.Drawing.Point(114, 317)
        Me.b_Pedana_Succ.Name = "b_Pedana_Succ"
        Me.b_Pedana_Succ.Size = New System.Drawing.Size(105, 38)
        Me.b_Pedana_Succ.TabIndex = 14
        Me.b_Pedana_Succ.Text = "Succ. In Pedana"
        Me.b_Pedana_Succ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Pedana_Succ.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Pedana_Succ.UseVisualStyleBackColor = False
        '
        'b_Pedana_Prev
        '
        Me.b_Pedana_Prev.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Pedana_Prev.BackColor = System.Drawing.SystemColors.Control
        Me.b_Pedana_Prev.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Pedana_Prev.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Pedana_Prev.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Pedana_Prev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Pedana_Prev.Image = CType(resources.GetObject("b_Pedana_Prev.Image"), System.Drawing.Image)
        Me.b_Pedana_Prev.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.b_Pedana_Prev.Location = New System.Drawing.Point(4, 317)
        Me.b_Pedana_Prev.Name = "b_Pedana_Prev"
        Me.b_Pedana_Prev.Size = New System.Drawing.Size(105, 38)
        Me.b_Pedana_Prev.TabIndex = 13
        Me.b_Pedana_Prev.Text = "Prec. In Pedana"
        Me.b_Pedana_Prev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Pedana_Prev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Pedana_Prev.UseVisualStyleBackColor = False
        '
        'TG_BasePedana
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.b_Pedana_Succ)
        Me.Controls.Add(Me.b_Pedana_Prev)
        Me.Name = "TG_BasePedana"
        Me.Controls.SetChildIndex(Me.b_Pedana_Prev, 0)
        Me.Controls.SetChildIndex(Me.b_Pedana_Succ, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents b_Pedana_Prev As CheckBox
    Friend WithEvents b_Pedana_Succ As CheckBox
End Class

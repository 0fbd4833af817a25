<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TGCorsaSuStrada
    Inherits Sigma_G7.TG_BaseCron


    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        DisposeMe(disposing)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TGCorsaSuStrada))
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.Check5 = New System.Windows.Forms.CheckBox()
        Me.Check2 = New System.Windows.Forms.CheckBox()
        Me.Check3 = New System.Windows.Forms.CheckBox()
        Me.Check4 = New System.Windows.Forms.CheckBox()
        Me.Classifica_STRADA1 = New System.Windows.Forms.CheckBox()
        Me.Classifica_STRADA2 = New System.Windows.Forms.CheckBox()
        Me.Classifica_STRADA3 = New System.Windows.Forms.CheckBox()
        Me.Classifica_STRADA4 = New System.Windows.Forms.CheckBox()
        Me.Classifica_STRADA5 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Check1
        '
        Me.Check1.Appearance = System.Windows.Forms.Appearance.Button
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Check1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Check1.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Check1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Check1.Image = CType(resources.GetObject("Check1.Image"), System.Drawing.Image)
        Me.Check1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Check1.Location = New System.Drawing.Point(14, 378)
        Me.Check1.Name = "Check1"
        Me.Check1.Size = New System.Drawing.Size(41, 26)
        Me.Check1.TabIndex = 12
        Me.Check1.Text = "1"
        Me.Check1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Check1.UseVisualStyleBackColor = False
        '
        'Check5
        '
        Me.Check5.Appearance = System.Windows.Forms.Appearance.Button
        Me.Check5.BackColor = System.Drawing.SystemColors.Control
        Me.Check5.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Check5.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Check5.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Check5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Check5.Image = CType(resources.GetObject("Check5.Image"), System.Drawing.Image)
        Me.Check5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Check5.Location = New System.Drawing.Point(181, 378)
        Me.Check5.Name = "Check5"
        Me.Check5.Size = New System.Drawing.Size(40, 26)
        Me.Check5.TabIndex = 13
        Me.Check5.Text = "5"
        Me.Check5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Check5.UseVisualStyleBackColor = False
        '
        'Check2
        '
        Me.Check2.Appearance = System.Windows.Forms.Appearance.Button
        Me.Check2.BackColor = System.Drawing.SystemColors.Control
        Me.Check2.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Check2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Check2.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Check2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Check2.Image = CType(resources.GetObject("Check2.Image"), System.Drawing.Image)
        Me.Check2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Check2.Location = New System.Drawing.Point(56, 378)
        Me.Check2.Name = "Check2"
        Me.Check2.Size = New System.Drawing.Size(41, 26)
        Me.Check2.TabIndex = 14
        Me.Check2.Text = "2"
        Me.Check2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Check2.UseVisualStyleBackColor = False
        '
        'Check3
        '
        Me.Check3.Appearance = System.Windows.Forms.Appearance.Button
        Me.Check3.BackColor = System.Drawing.SystemColors.Control
        Me.Check3.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Check3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Check3.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Check3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Check3.Image = CType(resources.GetObject("Check3.Image"), System.Drawing.Image)
        Me.Check3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Check3.Location = New System.Drawing.Point(98, 378)
        Me.Check3.Name = "Check3"
        Me.Check3.Size = New System.Drawing.Size(41, 26)
        Me.Check3.TabIndex = 15
        Me.Check3.Text = "3"
        Me.Check3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Check3.UseVisualStyleBackColor = False
        '
        'Check4
        '
        Me.Check4.Appearance = System.Windows.Forms.Appearance.Button
        Me.Check4.BackColor = System.Drawing.SystemColors.Control
        Me.Check4.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Check4.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Check4.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Check4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Check4.Image = CType(resources.GetObject("Check4.Image"), System.Drawing.Image)
        Me.Check4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Check4.Location = New System.Drawing.Point(140, 378)
        Me.Check4.Name = "Check4"
        Me.Check4.Size = New System.Drawing.Size(40, 26)
        Me.Check4.TabIndex = 16
        Me.Check4.Text = "4"
        Me.Check4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Check4.UseVisualStyleBackColor = False
        '
        'Classifica_STRADA1
        '
        Me.Classifica_STRADA1.Appearance = System.Windows.Forms.Appearance.Button
        Me.Classifica_STRADA1.BackColor = System.Drawing.SystemColors.Control
        Me.Classifica_STRADA1.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Classifica_STRADA1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Classifica_STRADA1.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Classifica_STRADA1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Classifica_STRADA1.Image = CType(resources.GetObject("Classifica_STRADA1.Image"), System.Drawing.Image)
        Me.Classifica_STRADA1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Classifica_STRADA1.Location = New System.Drawing.Point(15, 354)
        Me.Classifica_STRADA1.Name = "Classifica_STRADA1"
        Me.Classifica_STRADA1.Size = New System.Drawing.Size(40, 24)
        Me.Classifica_STRADA1.TabIndex = 17
        Me.Classifica_STRADA1.Text = "1"
        Me.Classifica_STRADA1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Classifica_STRADA1.UseVisualStyleBackColor = False
        '
        'Classifica_STRADA2
        '
        Me.Classifica_STRADA2.Appearance = System.Windows.Forms.Appearance.Button
        Me.Classifica_STRADA2.BackColor = System.Drawing.SystemColors.Control
        Me.Classifica_STRADA2.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Classifica_STRADA2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Classifica_STRADA2.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Classifica_STRADA2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Classifica_STRADA2.Image = CType(resources.GetObject("Classifica_STRADA2.Image"), System.Drawing.Image)
        Me.Classifica_STRADA2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Classifica_STRADA2.Location = New System.Drawing.Point(56, 354)
        Me.Classifica_STRADA2.Name = "Classifica_STRADA2"
        Me.Classifica_STRADA2.Size = New System.Drawing.Size(40, 24)
        Me.Classifica_STRADA2.TabIndex = 18
        Me.Classifica_STRADA2.Text = "2"
        Me.Classifica_STRADA2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Classifica_STRADA2.UseVisualStyleBackColor = False
        '
        'Classifica_STRADA3
        '
        Me.Classifica_STRADA3.Appearance = System.Windows.Forms.Appearance.Button
        Me.Classifica_STRADA3.BackColor = System.Drawing.SystemColors.Control
        Me.Classifica_STRADA3.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Classifica_STRADA3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Classifica_STRADA3.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Classifica_STRADA3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Classifica_STRADA3.Image = CType(resources.GetObject("Classifica_STRADA3.Image"), System.Drawing.Image)
        Me.Classifica_STRADA3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Classifica_STRADA3.Location = New System.Drawing.Point(97, 354)
        Me.Classifica_STRADA3.Name = "Classifica_STRADA3"
        Me.Classifica_STRADA3.Size = New System.Drawing.Size(41, 24)
        Me.Classifica_STRADA3.TabIndex = 19
        Me.Classifica_STRADA3.Text = "3"
        Me.Classifica_STRADA3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Classifica_STRADA3.UseVisualStyleBackColor = False
        '
        'Classifica_STRADA4
        '
        Me.Classifica_STRADA4.Appearance = System.Windows.Forms.Appearance.Button
        Me.Classifica_STRADA4.BackColor = System.Drawing.SystemColors.Control
        Me.Classifica_STRADA4.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Classifica_STRADA4.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Classifica_STRADA4.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Classifica_STRADA4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Classifica_STRADA4.Image = CType(resources.GetObject("Classifica_STRADA4.Image"), System.Drawing.Image)
        Me.Classifica_STRADA4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Classifica_STRADA4.Location = New System.Drawing.Point(139, 354)
        Me.Classifica_STRADA4.Name = "Classifica_STRADA4"
        Me.Classifica_STRADA4.Size = New System.Drawing.Size(41, 24)
        Me.Classifica_STRADA4.TabIndex = 20
        Me.Classifica_STRADA4.Text = "4"
        Me.Classifica_STRADA4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Classifica_STRADA4.UseVisualStyleBackColor = False
        '
        'Classifica_STRADA5
        '
        Me.Classifica_STRADA5.Appearance = System.Windows.Forms.Appearance.Button
        Me.Classifica_STRADA5.BackColor = System.Drawing.SystemColors.Control
        Me.Classifica_STRADA5.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Classifica_STRADA5.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Classifica_STRADA5.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Classifica_STRADA5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Classifica_STRADA5.Image = CType(resources.GetObject("Classifica_STRADA5.Image"), System.Drawing.Image)
        Me.Classifica_STRADA5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Classifica_STRADA5.Location = New System.Drawing.Point(181, 354)
        Me.Classifica_STRADA5.Name = "Classifica_STRADA5"
        Me.Classifica_STRADA5.Size = New System.Drawing.Size(40, 24)
        Me.Classifica_STRADA5.TabIndex = 21
        Me.Classifica_STRADA5.Text = "5"
        Me.Classifica_STRADA5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Classifica_STRADA5.UseVisualStyleBackColor = False
        '
        'TGCorsaSuStrada
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Classifica_STRADA5)
        Me.Controls.Add(Me.Classifica_STRADA4)
        Me.Controls.Add(Me.Classifica_STRADA3)
        Me.Controls.Add(Me.Classifica_STRADA2)
        Me.Controls.Add(Me.Classifica_STRADA1)
        Me.Controls.Add(Me.Check4)
        Me.Controls.Add(Me.Check3)
        Me.Controls.Add(Me.Check2)
        Me.Controls.Add(Me.Check5)
        Me.Controls.Add(Me.Check1)
        Me.Name = "TGCorsaSuStrada"
        Me.Size = New System.Drawing.Size(919, 520)
        Me.Controls.SetChildIndex(Me.Check1, 0)
        Me.Controls.SetChildIndex(Me.Check5, 0)
        Me.Controls.SetChildIndex(Me.Check2, 0)
        Me.Controls.SetChildIndex(Me.Check3, 0)
        Me.Controls.SetChildIndex(Me.Check4, 0)
        Me.Controls.SetChildIndex(Me.Classifica_STRADA1, 0)
        Me.Controls.SetChildIndex(Me.Classifica_STRADA2, 0)
        Me.Controls.SetChildIndex(Me.Classifica_STRADA3, 0)
        Me.Controls.SetChildIndex(Me.Classifica_STRADA4, 0)
        Me.Controls.SetChildIndex(Me.Classifica_STRADA5, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Check1 As System.Windows.Forms.CheckBox
    Friend WithEvents Check5 As System.Windows.Forms.CheckBox
    Friend WithEvents Check2 As System.Windows.Forms.CheckBox
    Friend WithEvents Check3 As System.Windows.Forms.CheckBox
    Friend WithEvents Check4 As System.Windows.Forms.CheckBox
    Friend WithEvents Classifica_STRADA1 As System.Windows.Forms.CheckBox
    Friend WithEvents Classifica_STRADA2 As System.Windows.Forms.CheckBox
    Friend WithEvents Classifica_STRADA3 As System.Windows.Forms.CheckBox
    Friend WithEvents Classifica_STRADA4 As System.Windows.Forms.CheckBox
    Friend WithEvents Classifica_STRADA5 As System.Windows.Forms.CheckBox
End Class

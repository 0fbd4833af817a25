<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpzioniPhotoFinish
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FileDdg = New System.Windows.Forms.Button()
        Me.Txt_File = New System.Windows.Forms.TextBox()
        Me.lbl_File = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Salva
        '
        Me.btn_Salva.Location = New System.Drawing.Point(5, 70)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Size = New System.Drawing.Size(125, 27)
        Me.btn_Salva.TabIndex = 8
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Salva.UseVisualStyleBackColor = True
        '
        'btn_Annulla
        '
        Me.btn_Annulla.Location = New System.Drawing.Point(149, 70)
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Size = New System.Drawing.Size(125, 27)
        Me.btn_Annulla.TabIndex = 7
        Me.btn_Annulla.Text = "Chiudi"
        Me.btn_Annulla.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FileDdg)
        Me.Panel1.Controls.Add(Me.Txt_File)
        Me.Panel1.Controls.Add(Me.lbl_File)
        Me.Panel1.Location = New System.Drawing.Point(5, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(558, 56)
        Me.Panel1.TabIndex = 6
        '
        'FileDdg
        '
        Me.FileDdg.Location = New System.Drawing.Point(528, 22)
        Me.FileDdg.Name = "FileDdg"
        Me.FileDdg.Size = New System.Drawing.Size(24, 20)
        Me.FileDdg.TabIndex = 5
        Me.FileDdg.Text = "..."
        Me.FileDdg.UseVisualStyleBackColor = True
        '
        'Txt_File
        '
        Me.Txt_File.Location = New System.Drawing.Point(6, 21)
        Me.Txt_File.Name = "Txt_File"
        Me.Txt_File.Size = New System.Drawing.Size(516, 20)
        Me.Txt_File.TabIndex = 4
        '
        'lbl_File
        '
        Me.lbl_File.AutoSize = True
        Me.lbl_File.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_File.Location = New System.Drawing.Point(341, 5)
        Me.lbl_File.Name = "lbl_File"
        Me.lbl_File.Size = New System.Drawing.Size(114, 13)
        Me.lbl_File.TabIndex = 3
        Me.lbl_File.Text = "Template Directory"
        '
        'OpzionitemplateDir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 100)
        Me.Controls.Add(Me.btn_Salva)
        Me.Controls.Add(Me.btn_Annulla)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "OpzionitemplateDir"
        Me.Text = "OpzionitemplateDir"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FileDdg As System.Windows.Forms.Button
    Friend WithEvents Txt_File As System.Windows.Forms.TextBox
    Friend WithEvents lbl_File As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class

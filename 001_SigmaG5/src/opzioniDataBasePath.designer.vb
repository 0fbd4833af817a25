<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class opzioniDataBasePath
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
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FileDdg = New System.Windows.Forms.Button()
        Me.Txt_File = New System.Windows.Forms.TextBox()
        Me.lbl_File = New System.Windows.Forms.Label()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btn_DBRecords = New System.Windows.Forms.Button()
        Me.txt_DBRecords = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ck_IsDBSigmaNoRecords = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FileDdg)
        Me.Panel1.Controls.Add(Me.Txt_File)
        Me.Panel1.Controls.Add(Me.lbl_File)
        Me.Panel1.Location = New System.Drawing.Point(3, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(558, 56)
        Me.Panel1.TabIndex = 3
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
        Me.lbl_File.Size = New System.Drawing.Size(104, 13)
        Me.lbl_File.TabIndex = 3
        Me.lbl_File.Text = "Database SIGMA"
        '
        'btn_Annulla
        '
        Me.btn_Annulla.Location = New System.Drawing.Point(147, 139)
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Size = New System.Drawing.Size(125, 27)
        Me.btn_Annulla.TabIndex = 4
        Me.btn_Annulla.Text = "Chiudi"
        Me.btn_Annulla.UseVisualStyleBackColor = True
        '
        'btn_Salva
        '
        Me.btn_Salva.Location = New System.Drawing.Point(7, 139)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Size = New System.Drawing.Size(125, 27)
        Me.btn_Salva.TabIndex = 5
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Salva.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btn_DBRecords)
        Me.Panel2.Controls.Add(Me.txt_DBRecords)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(278, 110)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(558, 56)
        Me.Panel2.TabIndex = 6
        Me.Panel2.Visible = False
        '
        'btn_DBRecords
        '
        Me.btn_DBRecords.Location = New System.Drawing.Point(528, 22)
        Me.btn_DBRecords.Name = "btn_DBRecords"
        Me.btn_DBRecords.Size = New System.Drawing.Size(24, 20)
        Me.btn_DBRecords.TabIndex = 5
        Me.btn_DBRecords.Text = "..."
        Me.btn_DBRecords.UseVisualStyleBackColor = True
        '
        'txt_DBRecords
        '
        Me.txt_DBRecords.Location = New System.Drawing.Point(6, 21)
        Me.txt_DBRecords.Name = "txt_DBRecords"
        Me.txt_DBRecords.Size = New System.Drawing.Size(516, 20)
        Me.txt_DBRecords.TabIndex = 4
        Me.txt_DBRecords.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(341, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Database Record"
        '
        'ck_IsDBSigmaNoRecords
        '
        Me.ck_IsDBSigmaNoRecords.AutoSize = True
        Me.ck_IsDBSigmaNoRecords.Checked = True
        Me.ck_IsDBSigmaNoRecords.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_IsDBSigmaNoRecords.Location = New System.Drawing.Point(3, 62)
        Me.ck_IsDBSigmaNoRecords.Name = "ck_IsDBSigmaNoRecords"
        Me.ck_IsDBSigmaNoRecords.Size = New System.Drawing.Size(184, 17)
        Me.ck_IsDBSigmaNoRecords.TabIndex = 6
        Me.ck_IsDBSigmaNoRecords.Text = "DBSigma senza Gestione Record"
        Me.ck_IsDBSigmaNoRecords.UseVisualStyleBackColor = True
        '
        'opzioniDataBasePath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 178)
        Me.Controls.Add(Me.ck_IsDBSigmaNoRecords)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btn_Salva)
        Me.Controls.Add(Me.btn_Annulla)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "opzioniDataBasePath"
        Me.Text = "DataBasePath"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Panel1 As Panel
    Friend WithEvents FileDdg As Button
    Friend WithEvents Txt_File As TextBox
    Friend WithEvents lbl_File As Label
    Friend WithEvents btn_Annulla As Button
    Friend WithEvents btn_Salva As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents btn_DBRecords As Button
    Friend WithEvents txt_DBRecords As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ck_IsDBSigmaNoRecords As CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpzioniRecord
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
        Me.Ck_IsRecordEnabled = New System.Windows.Forms.CheckBox()
        Me.CK_IsRecordaCorrere = New System.Windows.Forms.CheckBox()
        Me.CK_Record_Risultati = New System.Windows.Forms.CheckBox()
        Me.CK_RecordxSottopancia = New System.Windows.Forms.CheckBox()
        Me.CK_RecordxTitolo = New System.Windows.Forms.CheckBox()
        Me.BtnSalva = New System.Windows.Forms.Button()
        Me.BtnAnnulla = New System.Windows.Forms.Button()
        Me.lbl_Record1 = New System.Windows.Forms.Label()
        Me.lbl_Record2 = New System.Windows.Forms.Label()
        Me.lbl_Record3 = New System.Windows.Forms.Label()
        Me.txtRek1 = New System.Windows.Forms.TextBox()
        Me.txtRek2 = New System.Windows.Forms.TextBox()
        Me.txtRek3 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Ck_IsRecordEnabled
        '
        Me.Ck_IsRecordEnabled.AutoSize = True
        Me.Ck_IsRecordEnabled.Location = New System.Drawing.Point(4, 9)
        Me.Ck_IsRecordEnabled.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Ck_IsRecordEnabled.Name = "Ck_IsRecordEnabled"
        Me.Ck_IsRecordEnabled.Size = New System.Drawing.Size(140, 24)
        Me.Ck_IsRecordEnabled.TabIndex = 0
        Me.Ck_IsRecordEnabled.Text = "Mostra Record"
        Me.Ck_IsRecordEnabled.UseVisualStyleBackColor = True
        '
        'CK_IsRecordaCorrere
        '
        Me.CK_IsRecordaCorrere.AutoSize = True
        Me.CK_IsRecordaCorrere.Location = New System.Drawing.Point(8, 214)
        Me.CK_IsRecordaCorrere.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_IsRecordaCorrere.Name = "CK_IsRecordaCorrere"
        Me.CK_IsRecordaCorrere.Size = New System.Drawing.Size(221, 24)
        Me.CK_IsRecordaCorrere.TabIndex = 1
        Me.CK_IsRecordaCorrere.Text = "Record x Tempo a Correre"
        Me.CK_IsRecordaCorrere.UseVisualStyleBackColor = True
        '
        'CK_Record_Risultati
        '
        Me.CK_Record_Risultati.AutoSize = True
        Me.CK_Record_Risultati.Location = New System.Drawing.Point(8, 249)
        Me.CK_Record_Risultati.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_Record_Risultati.Name = "CK_Record_Risultati"
        Me.CK_Record_Risultati.Size = New System.Drawing.Size(159, 24)
        Me.CK_Record_Risultati.TabIndex = 2
        Me.CK_Record_Risultati.Text = "Record x Risultati"
        Me.CK_Record_Risultati.UseVisualStyleBackColor = True
        '
        'CK_RecordxSottopancia
        '
        Me.CK_RecordxSottopancia.AutoSize = True
        Me.CK_RecordxSottopancia.Location = New System.Drawing.Point(8, 285)
        Me.CK_RecordxSottopancia.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_RecordxSottopancia.Name = "CK_RecordxSottopancia"
        Me.CK_RecordxSottopancia.Size = New System.Drawing.Size(188, 24)
        Me.CK_RecordxSottopancia.TabIndex = 3
        Me.CK_RecordxSottopancia.Text = "Record x Sottopancia"
        Me.CK_RecordxSottopancia.UseVisualStyleBackColor = True
        '
        'CK_RecordxTitolo
        '
        Me.CK_RecordxTitolo.AutoSize = True
        Me.CK_RecordxTitolo.Location = New System.Drawing.Point(8, 320)
        Me.CK_RecordxTitolo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_RecordxTitolo.Name = "CK_RecordxTitolo"
        Me.CK_RecordxTitolo.Size = New System.Drawing.Size(140, 24)
        Me.CK_RecordxTitolo.TabIndex = 4
        Me.CK_RecordxTitolo.Text = "Record x Titolo"
        Me.CK_RecordxTitolo.UseVisualStyleBackColor = True
        '
        'BtnSalva
        '
        Me.BtnSalva.Location = New System.Drawing.Point(4, 362)
        Me.BtnSalva.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnSalva.Name = "BtnSalva"
        Me.BtnSalva.Size = New System.Drawing.Size(112, 48)
        Me.BtnSalva.TabIndex = 5
        Me.BtnSalva.Text = "Salva"
        Me.BtnSalva.UseVisualStyleBackColor = True
        '
        'BtnAnnulla
        '
        Me.BtnAnnulla.Location = New System.Drawing.Point(159, 362)
        Me.BtnAnnulla.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnAnnulla.Name = "BtnAnnulla"
        Me.BtnAnnulla.Size = New System.Drawing.Size(112, 48)
        Me.BtnAnnulla.TabIndex = 6
        Me.BtnAnnulla.Text = "Chiudi"
        Me.BtnAnnulla.UseVisualStyleBackColor = True
        '
        'lbl_Record1
        '
        Me.lbl_Record1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Record1.Location = New System.Drawing.Point(6, 83)
        Me.lbl_Record1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Record1.Name = "lbl_Record1"
        Me.lbl_Record1.Size = New System.Drawing.Size(77, 25)
        Me.lbl_Record1.TabIndex = 7
        '
        'lbl_Record2
        '
        Me.lbl_Record2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Record2.Location = New System.Drawing.Point(8, 118)
        Me.lbl_Record2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Record2.Name = "lbl_Record2"
        Me.lbl_Record2.Size = New System.Drawing.Size(77, 25)
        Me.lbl_Record2.TabIndex = 8
        '
        'lbl_Record3
        '
        Me.lbl_Record3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Record3.Location = New System.Drawing.Point(8, 153)
        Me.lbl_Record3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Record3.Name = "lbl_Record3"
        Me.lbl_Record3.Size = New System.Drawing.Size(77, 25)
        Me.lbl_Record3.TabIndex = 9
        '
        'txtRek1
        '
        Me.txtRek1.Location = New System.Drawing.Point(93, 80)
        Me.txtRek1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtRek1.Name = "txtRek1"
        Me.txtRek1.Size = New System.Drawing.Size(176, 26)
        Me.txtRek1.TabIndex = 10
        '
        'txtRek2
        '
        Me.txtRek2.Location = New System.Drawing.Point(93, 115)
        Me.txtRek2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtRek2.Name = "txtRek2"
        Me.txtRek2.Size = New System.Drawing.Size(176, 26)
        Me.txtRek2.TabIndex = 11
        '
        'txtRek3
        '
        Me.txtRek3.Location = New System.Drawing.Point(93, 151)
        Me.txtRek3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtRek3.Name = "txtRek3"
        Me.txtRek3.Size = New System.Drawing.Size(176, 26)
        Me.txtRek3.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 55)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 20)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Record"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(92, 55)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 20)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Descrizione"
        '
        'OpzioniRecord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 423)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRek3)
        Me.Controls.Add(Me.txtRek2)
        Me.Controls.Add(Me.txtRek1)
        Me.Controls.Add(Me.lbl_Record3)
        Me.Controls.Add(Me.lbl_Record2)
        Me.Controls.Add(Me.lbl_Record1)
        Me.Controls.Add(Me.BtnAnnulla)
        Me.Controls.Add(Me.BtnSalva)
        Me.Controls.Add(Me.CK_RecordxTitolo)
        Me.Controls.Add(Me.CK_RecordxSottopancia)
        Me.Controls.Add(Me.CK_Record_Risultati)
        Me.Controls.Add(Me.CK_IsRecordaCorrere)
        Me.Controls.Add(Me.Ck_IsRecordEnabled)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "OpzioniRecord"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Ck_IsRecordEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents CK_IsRecordaCorrere As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Record_Risultati As System.Windows.Forms.CheckBox
    Friend WithEvents CK_RecordxSottopancia As System.Windows.Forms.CheckBox
    Friend WithEvents CK_RecordxTitolo As System.Windows.Forms.CheckBox
    Friend WithEvents BtnSalva As System.Windows.Forms.Button
    Friend WithEvents BtnAnnulla As System.Windows.Forms.Button
    Friend WithEvents lbl_Record1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Record2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Record3 As System.Windows.Forms.Label
    Friend WithEvents txtRek1 As TextBox
    Friend WithEvents txtRek2 As TextBox
    Friend WithEvents txtRek3 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class

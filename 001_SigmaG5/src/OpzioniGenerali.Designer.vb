<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpzioniGenerali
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
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UsaBandiere = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ForceLowerCase = New System.Windows.Forms.CheckBox()
        Me.o_FN_Nome_Cognome = New System.Windows.Forms.RadioButton()
        Me.o_FN_Nominativo = New System.Windows.Forms.RadioButton()
        Me.o_FN_N_Cognome = New System.Windows.Forms.RadioButton()
        Me.o_FN_CognomeEsteso = New System.Windows.Forms.RadioButton()
        Me.o_FN_Cognome_Nome = New System.Windows.Forms.RadioButton()
        Me.o_FN_Cognome_N = New System.Windows.Forms.RadioButton()
        Me.o_FN_Cognome = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CK_IsGiriLabel = New System.Windows.Forms.CheckBox()
        Me.CK_IsLapToGo = New System.Windows.Forms.CheckBox()
        Me.ck_IsCrono_Distacco = New System.Windows.Forms.CheckBox()
        Me.CK_IsPistaIndoor = New System.Windows.Forms.CheckBox()
        Me.CK_Velocità = New System.Windows.Forms.CheckBox()
        Me.ck_Giro = New System.Windows.Forms.CheckBox()
        Me.CK_Passaggio = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CK_Record1 = New System.Windows.Forms.CheckBox()
        Me.CK_Record3 = New System.Windows.Forms.CheckBox()
        Me.CK_Record2 = New System.Windows.Forms.CheckBox()
        Me.Test_Cron_Pos = New System.Windows.Forms.Button()
        Me.DlgOpenFont = New System.Windows.Forms.FontDialog()
        Me.DlgOpenColor = New System.Windows.Forms.ColorDialog()
        Me.DlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.CK_isShowVel799 = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Salva
        '
        Me.btn_Salva.Location = New System.Drawing.Point(5, 221)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Size = New System.Drawing.Size(125, 27)
        Me.btn_Salva.TabIndex = 8
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Salva.UseVisualStyleBackColor = True
        '
        'btn_Annulla
        '
        Me.btn_Annulla.Location = New System.Drawing.Point(143, 221)
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Size = New System.Drawing.Size(125, 27)
        Me.btn_Annulla.TabIndex = 7
        Me.btn_Annulla.Text = "Chiudi"
        Me.btn_Annulla.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.UsaBandiere)
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Location = New System.Drawing.Point(5, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(397, 47)
        Me.Panel1.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Numero Premiati"
        '
        'UsaBandiere
        '
        Me.UsaBandiere.AutoSize = True
        Me.UsaBandiere.Location = New System.Drawing.Point(270, 20)
        Me.UsaBandiere.Name = "UsaBandiere"
        Me.UsaBandiere.Size = New System.Drawing.Size(103, 17)
        Me.UsaBandiere.TabIndex = 1
        Me.UsaBandiere.Text = "Mostra Bandiere"
        Me.UsaBandiere.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.ComboBox1.Location = New System.Drawing.Point(93, 18)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(89, 21)
        Me.ComboBox1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ForceLowerCase)
        Me.Panel2.Controls.Add(Me.o_FN_Nome_Cognome)
        Me.Panel2.Controls.Add(Me.o_FN_Nominativo)
        Me.Panel2.Controls.Add(Me.o_FN_N_Cognome)
        Me.Panel2.Controls.Add(Me.o_FN_CognomeEsteso)
        Me.Panel2.Controls.Add(Me.o_FN_Cognome_Nome)
        Me.Panel2.Controls.Add(Me.o_FN_Cognome_N)
        Me.Panel2.Controls.Add(Me.o_FN_Cognome)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(4, 65)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(398, 68)
        Me.Panel2.TabIndex = 9
        '
        'ForceLowerCase
        '
        Me.ForceLowerCase.AutoSize = True
        Me.ForceLowerCase.Location = New System.Drawing.Point(9, 23)
        Me.ForceLowerCase.Name = "ForceLowerCase"
        Me.ForceLowerCase.Size = New System.Drawing.Size(74, 17)
        Me.ForceLowerCase.TabIndex = 12
        Me.ForceLowerCase.Text = "Minuscolo"
        Me.ForceLowerCase.UseVisualStyleBackColor = True
        '
        'o_FN_Nome_Cognome
        '
        Me.o_FN_Nome_Cognome.AutoSize = True
        Me.o_FN_Nome_Cognome.Location = New System.Drawing.Point(271, 42)
        Me.o_FN_Nome_Cognome.Name = "o_FN_Nome_Cognome"
        Me.o_FN_Nome_Cognome.Size = New System.Drawing.Size(104, 17)
        Me.o_FN_Nome_Cognome.TabIndex = 11
        Me.o_FN_Nome_Cognome.Text = "Nome  Cognome"
        Me.o_FN_Nome_Cognome.UseVisualStyleBackColor = True
        '
        'o_FN_Nominativo
        '
        Me.o_FN_Nominativo.AutoSize = True
        Me.o_FN_Nominativo.Location = New System.Drawing.Point(8, 42)
        Me.o_FN_Nominativo.Name = "o_FN_Nominativo"
        Me.o_FN_Nominativo.Size = New System.Drawing.Size(78, 17)
        Me.o_FN_Nominativo.TabIndex = 10
        Me.o_FN_Nominativo.Text = "Nominativo"
        Me.o_FN_Nominativo.UseVisualStyleBackColor = True
        '
        'o_FN_N_Cognome
        '
        Me.o_FN_N_Cognome.AutoSize = True
        Me.o_FN_N_Cognome.Location = New System.Drawing.Point(180, 42)
        Me.o_FN_N_Cognome.Name = "o_FN_N_Cognome"
        Me.o_FN_N_Cognome.Size = New System.Drawing.Size(81, 17)
        Me.o_FN_N_Cognome.TabIndex = 9
        Me.o_FN_N_Cognome.Text = "N.Cognome"
        Me.o_FN_N_Cognome.UseVisualStyleBackColor = True
        '
        'o_FN_CognomeEsteso
        '
        Me.o_FN_CognomeEsteso.AutoSize = True
        Me.o_FN_CognomeEsteso.Location = New System.Drawing.Point(94, 42)
        Me.o_FN_CognomeEsteso.Name = "o_FN_CognomeEsteso"
        Me.o_FN_CognomeEsteso.Size = New System.Drawing.Size(70, 17)
        Me.o_FN_CognomeEsteso.TabIndex = 8
        Me.o_FN_CognomeEsteso.Text = "Cognome"
        Me.o_FN_CognomeEsteso.UseVisualStyleBackColor = True
        '
        'o_FN_Cognome_Nome
        '
        Me.o_FN_Cognome_Nome.AutoSize = True
        Me.o_FN_Cognome_Nome.Location = New System.Drawing.Point(272, 22)
        Me.o_FN_Cognome_Nome.Name = "o_FN_Cognome_Nome"
        Me.o_FN_Cognome_Nome.Size = New System.Drawing.Size(111, 17)
        Me.o_FN_Cognome_Nome.TabIndex = 7
        Me.o_FN_Cognome_Nome.Text = "COGNOME Nome"
        Me.o_FN_Cognome_Nome.UseVisualStyleBackColor = True
        '
        'o_FN_Cognome_N
        '
        Me.o_FN_Cognome_N.AutoSize = True
        Me.o_FN_Cognome_N.Location = New System.Drawing.Point(180, 22)
        Me.o_FN_Cognome_N.Name = "o_FN_Cognome_N"
        Me.o_FN_Cognome_N.Size = New System.Drawing.Size(84, 17)
        Me.o_FN_Cognome_N.TabIndex = 6
        Me.o_FN_Cognome_N.Text = "Cognome N."
        Me.o_FN_Cognome_N.UseVisualStyleBackColor = True
        '
        'o_FN_Cognome
        '
        Me.o_FN_Cognome.AutoSize = True
        Me.o_FN_Cognome.Checked = True
        Me.o_FN_Cognome.Location = New System.Drawing.Point(94, 22)
        Me.o_FN_Cognome.Name = "o_FN_Cognome"
        Me.o_FN_Cognome.Size = New System.Drawing.Size(59, 17)
        Me.o_FN_Cognome.TabIndex = 5
        Me.o_FN_Cognome.TabStop = True
        Me.o_FN_Cognome.Text = "Cogn..."
        Me.o_FN_Cognome.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Formato Nome Atleta"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CK_isShowVel799)
        Me.Panel3.Controls.Add(Me.ck_IsCrono_Distacco)
        Me.Panel3.Controls.Add(Me.CK_IsPistaIndoor)
        Me.Panel3.Controls.Add(Me.CK_IsGiriLabel)
        Me.Panel3.Controls.Add(Me.CK_IsLapToGo)
        Me.Panel3.Controls.Add(Me.CK_Velocità)
        Me.Panel3.Controls.Add(Me.ck_Giro)
        Me.Panel3.Controls.Add(Me.CK_Passaggio)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.CK_Record1)
        Me.Panel3.Controls.Add(Me.CK_Record3)
        Me.Panel3.Controls.Add(Me.CK_Record2)
        Me.Panel3.Location = New System.Drawing.Point(4, 140)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(398, 68)
        Me.Panel3.TabIndex = 10
        '
        'CK_IsGiriLabel
        '
        Me.CK_IsGiriLabel.AutoSize = True
        Me.CK_IsGiriLabel.Location = New System.Drawing.Point(90, 18)
        Me.CK_IsGiriLabel.Name = "CK_IsGiriLabel"
        Me.CK_IsGiriLabel.Size = New System.Drawing.Size(108, 17)
        Me.CK_IsGiriLabel.TabIndex = 25
        Me.CK_IsGiriLabel.Text = "Abilita Descrizioni"
        Me.CK_IsGiriLabel.UseVisualStyleBackColor = True
        '
        'CK_IsLapToGo
        '
        Me.CK_IsLapToGo.AutoSize = True
        Me.CK_IsLapToGo.Location = New System.Drawing.Point(205, 18)
        Me.CK_IsLapToGo.Name = "CK_IsLapToGo"
        Me.CK_IsLapToGo.Size = New System.Drawing.Size(71, 17)
        Me.CK_IsLapToGo.TabIndex = 24
        Me.CK_IsLapToGo.Text = "LapToGo"
        Me.CK_IsLapToGo.UseVisualStyleBackColor = True
        '
        'ck_IsCrono_Distacco
        '
        Me.ck_IsCrono_Distacco.AutoSize = True
        Me.ck_IsCrono_Distacco.Location = New System.Drawing.Point(205, 47)
        Me.ck_IsCrono_Distacco.Name = "ck_IsCrono_Distacco"
        Me.ck_IsCrono_Distacco.Size = New System.Drawing.Size(99, 17)
        Me.ck_IsCrono_Distacco.TabIndex = 23
        Me.ck_IsCrono_Distacco.Text = "Crono Distacco"
        Me.ck_IsCrono_Distacco.UseVisualStyleBackColor = True
        '
        'CK_IsPistaIndoor
        '
        Me.CK_IsPistaIndoor.AutoSize = True
        Me.CK_IsPistaIndoor.Location = New System.Drawing.Point(205, 33)
        Me.CK_IsPistaIndoor.Name = "CK_IsPistaIndoor"
        Me.CK_IsPistaIndoor.Size = New System.Drawing.Size(56, 17)
        Me.CK_IsPistaIndoor.TabIndex = 22
        Me.CK_IsPistaIndoor.Text = "Indoor"
        Me.CK_IsPistaIndoor.UseVisualStyleBackColor = True
        '
        'CK_Velocità
        '
        Me.CK_Velocità.AutoSize = True
        Me.CK_Velocità.Location = New System.Drawing.Point(9, 50)
        Me.CK_Velocità.Name = "CK_Velocità"
        Me.CK_Velocità.Size = New System.Drawing.Size(64, 17)
        Me.CK_Velocità.TabIndex = 20
        Me.CK_Velocità.Text = "Velocità"
        Me.CK_Velocità.UseVisualStyleBackColor = True
        '
        'ck_Giro
        '
        Me.ck_Giro.AutoSize = True
        Me.ck_Giro.Location = New System.Drawing.Point(9, 34)
        Me.ck_Giro.Name = "ck_Giro"
        Me.ck_Giro.Size = New System.Drawing.Size(45, 17)
        Me.ck_Giro.TabIndex = 19
        Me.ck_Giro.Text = "Giro"
        Me.ck_Giro.UseVisualStyleBackColor = True
        '
        'CK_Passaggio
        '
        Me.CK_Passaggio.AutoSize = True
        Me.CK_Passaggio.Location = New System.Drawing.Point(9, 18)
        Me.CK_Passaggio.Name = "CK_Passaggio"
        Me.CK_Passaggio.Size = New System.Drawing.Size(75, 17)
        Me.CK_Passaggio.TabIndex = 18
        Me.CK_Passaggio.Text = "Passaggio"
        Me.CK_Passaggio.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Cronometro"
        '
        'CK_Record1
        '
        Me.CK_Record1.AutoSize = True
        Me.CK_Record1.Location = New System.Drawing.Point(328, 18)
        Me.CK_Record1.Name = "CK_Record1"
        Me.CK_Record1.Size = New System.Drawing.Size(67, 17)
        Me.CK_Record1.TabIndex = 19
        Me.CK_Record1.Text = "Record1"
        Me.CK_Record1.UseVisualStyleBackColor = True
        '
        'CK_Record3
        '
        Me.CK_Record3.AutoSize = True
        Me.CK_Record3.Location = New System.Drawing.Point(328, 49)
        Me.CK_Record3.Name = "CK_Record3"
        Me.CK_Record3.Size = New System.Drawing.Size(67, 17)
        Me.CK_Record3.TabIndex = 21
        Me.CK_Record3.Text = "Record3"
        Me.CK_Record3.UseVisualStyleBackColor = True
        '
        'CK_Record2
        '
        Me.CK_Record2.AutoSize = True
        Me.CK_Record2.Location = New System.Drawing.Point(328, 34)
        Me.CK_Record2.Name = "CK_Record2"
        Me.CK_Record2.Size = New System.Drawing.Size(67, 17)
        Me.CK_Record2.TabIndex = 20
        Me.CK_Record2.Text = "Record2"
        Me.CK_Record2.UseVisualStyleBackColor = True
        '
        'Test_Cron_Pos
        '
        Me.Test_Cron_Pos.Location = New System.Drawing.Point(276, 221)
        Me.Test_Cron_Pos.Name = "Test_Cron_Pos"
        Me.Test_Cron_Pos.Size = New System.Drawing.Size(126, 27)
        Me.Test_Cron_Pos.TabIndex = 18
        Me.Test_Cron_Pos.Text = "Move"
        Me.Test_Cron_Pos.UseVisualStyleBackColor = True
        '
        'DlgOpenFile
        '
        Me.DlgOpenFile.FileName = "OpenFileDialog1"
        '
        'CK_isShowVel799
        '
        Me.CK_isShowVel799.AutoSize = True
        Me.CK_isShowVel799.Location = New System.Drawing.Point(90, 47)
        Me.CK_isShowVel799.Name = "CK_isShowVel799"
        Me.CK_isShowVel799.Size = New System.Drawing.Size(100, 17)
        Me.CK_isShowVel799.TabIndex = 26
        Me.CK_isShowVel799.Text = "Show vel. <800"
        Me.CK_isShowVel799.UseVisualStyleBackColor = True
        '
        'OpzioniGenerali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 251)
        Me.Controls.Add(Me.Test_Cron_Pos)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btn_Salva)
        Me.Controls.Add(Me.btn_Annulla)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "OpzioniGenerali"
        Me.Text = "Opzioni Generali"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents UsaBandiere As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents o_FN_Cognome_Nome As System.Windows.Forms.RadioButton
    Friend WithEvents o_FN_Cognome_N As System.Windows.Forms.RadioButton
    Friend WithEvents o_FN_Cognome As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents o_FN_Nominativo As System.Windows.Forms.RadioButton
    Friend WithEvents o_FN_N_Cognome As System.Windows.Forms.RadioButton
    Friend WithEvents o_FN_CognomeEsteso As System.Windows.Forms.RadioButton
    Friend WithEvents CK_Passaggio As System.Windows.Forms.CheckBox
    Friend WithEvents Test_Cron_Pos As System.Windows.Forms.Button
    Friend WithEvents CK_Velocità As System.Windows.Forms.CheckBox
    Friend WithEvents ck_Giro As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Record2 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Record1 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Record3 As System.Windows.Forms.CheckBox
    Friend WithEvents ForceLowerCase As System.Windows.Forms.CheckBox
    Friend WithEvents o_FN_Nome_Cognome As System.Windows.Forms.RadioButton
    Friend WithEvents DlgOpenFont As System.Windows.Forms.FontDialog
    Friend WithEvents DlgOpenColor As System.Windows.Forms.ColorDialog
    Friend WithEvents DlgOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ck_IsCrono_Distacco As System.Windows.Forms.CheckBox
    Friend WithEvents CK_IsPistaIndoor As System.Windows.Forms.CheckBox
    Friend WithEvents CK_IsLapToGo As System.Windows.Forms.CheckBox
    Friend WithEvents CK_IsGiriLabel As CheckBox
    Friend WithEvents CK_isShowVel799 As CheckBox
End Class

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
        Me.CK_isShowVel799 = New System.Windows.Forms.CheckBox()
        Me.ck_IsCrono_Distacco = New System.Windows.Forms.CheckBox()
        Me.CK_IsPistaIndoor = New System.Windows.Forms.CheckBox()
        Me.CK_IsGiriLabel = New System.Windows.Forms.CheckBox()
        Me.CK_IsLapToGo = New System.Windows.Forms.CheckBox()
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
        Me.isPettoraliseCorsaLunga = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Salva
        '
        Me.btn_Salva.Location = New System.Drawing.Point(8, 340)
        Me.btn_Salva.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Size = New System.Drawing.Size(188, 42)
        Me.btn_Salva.TabIndex = 8
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Salva.UseVisualStyleBackColor = True
        '
        'btn_Annulla
        '
        Me.btn_Annulla.Location = New System.Drawing.Point(214, 340)
        Me.btn_Annulla.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Size = New System.Drawing.Size(188, 42)
        Me.btn_Annulla.TabIndex = 7
        Me.btn_Annulla.Text = "Chiudi"
        Me.btn_Annulla.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.isPettoraliseCorsaLunga)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.UsaBandiere)
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Location = New System.Drawing.Point(8, 15)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(596, 72)
        Me.Panel1.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 44)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Numero Premiati"
        '
        'UsaBandiere
        '
        Me.UsaBandiere.AutoSize = True
        Me.UsaBandiere.Location = New System.Drawing.Point(405, 41)
        Me.UsaBandiere.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UsaBandiere.Name = "UsaBandiere"
        Me.UsaBandiere.Size = New System.Drawing.Size(152, 24)
        Me.UsaBandiere.TabIndex = 1
        Me.UsaBandiere.Text = "Mostra Bandiere"
        Me.UsaBandiere.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.ComboBox1.Location = New System.Drawing.Point(140, 38)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(132, 28)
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
        Me.Panel2.Location = New System.Drawing.Point(6, 100)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(597, 105)
        Me.Panel2.TabIndex = 9
        '
        'ForceLowerCase
        '
        Me.ForceLowerCase.AutoSize = True
        Me.ForceLowerCase.Location = New System.Drawing.Point(14, 35)
        Me.ForceLowerCase.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ForceLowerCase.Name = "ForceLowerCase"
        Me.ForceLowerCase.Size = New System.Drawing.Size(106, 24)
        Me.ForceLowerCase.TabIndex = 12
        Me.ForceLowerCase.Text = "Minuscolo"
        Me.ForceLowerCase.UseVisualStyleBackColor = True
        '
        'o_FN_Nome_Cognome
        '
        Me.o_FN_Nome_Cognome.AutoSize = True
        Me.o_FN_Nome_Cognome.Location = New System.Drawing.Point(406, 65)
        Me.o_FN_Nome_Cognome.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.o_FN_Nome_Cognome.Name = "o_FN_Nome_Cognome"
        Me.o_FN_Nome_Cognome.Size = New System.Drawing.Size(153, 24)
        Me.o_FN_Nome_Cognome.TabIndex = 11
        Me.o_FN_Nome_Cognome.Text = "Nome  Cognome"
        Me.o_FN_Nome_Cognome.UseVisualStyleBackColor = True
        '
        'o_FN_Nominativo
        '
        Me.o_FN_Nominativo.AutoSize = True
        Me.o_FN_Nominativo.Location = New System.Drawing.Point(12, 65)
        Me.o_FN_Nominativo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.o_FN_Nominativo.Name = "o_FN_Nominativo"
        Me.o_FN_Nominativo.Size = New System.Drawing.Size(112, 24)
        Me.o_FN_Nominativo.TabIndex = 10
        Me.o_FN_Nominativo.Text = "Nominativo"
        Me.o_FN_Nominativo.UseVisualStyleBackColor = True
        '
        'o_FN_N_Cognome
        '
        Me.o_FN_N_Cognome.AutoSize = True
        Me.o_FN_N_Cognome.Location = New System.Drawing.Point(270, 65)
        Me.o_FN_N_Cognome.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.o_FN_N_Cognome.Name = "o_FN_N_Cognome"
        Me.o_FN_N_Cognome.Size = New System.Drawing.Size(118, 24)
        Me.o_FN_N_Cognome.TabIndex = 9
        Me.o_FN_N_Cognome.Text = "N.Cognome"
        Me.o_FN_N_Cognome.UseVisualStyleBackColor = True
        '
        'o_FN_CognomeEsteso
        '
        Me.o_FN_CognomeEsteso.AutoSize = True
        Me.o_FN_CognomeEsteso.Location = New System.Drawing.Point(141, 65)
        Me.o_FN_CognomeEsteso.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.o_FN_CognomeEsteso.Name = "o_FN_CognomeEsteso"
        Me.o_FN_CognomeEsteso.Size = New System.Drawing.Size(103, 24)
        Me.o_FN_CognomeEsteso.TabIndex = 8
        Me.o_FN_CognomeEsteso.Text = "Cognome"
        Me.o_FN_CognomeEsteso.UseVisualStyleBackColor = True
        '
        'o_FN_Cognome_Nome
        '
        Me.o_FN_Cognome_Nome.AutoSize = True
        Me.o_FN_Cognome_Nome.Location = New System.Drawing.Point(408, 34)
        Me.o_FN_Cognome_Nome.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.o_FN_Cognome_Nome.Name = "o_FN_Cognome_Nome"
        Me.o_FN_Cognome_Nome.Size = New System.Drawing.Size(163, 24)
        Me.o_FN_Cognome_Nome.TabIndex = 7
        Me.o_FN_Cognome_Nome.Text = "COGNOME Nome"
        Me.o_FN_Cognome_Nome.UseVisualStyleBackColor = True
        '
        'o_FN_Cognome_N
        '
        Me.o_FN_Cognome_N.AutoSize = True
        Me.o_FN_Cognome_N.Location = New System.Drawing.Point(270, 34)
        Me.o_FN_Cognome_N.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.o_FN_Cognome_N.Name = "o_FN_Cognome_N"
        Me.o_FN_Cognome_N.Size = New System.Drawing.Size(122, 24)
        Me.o_FN_Cognome_N.TabIndex = 6
        Me.o_FN_Cognome_N.Text = "Cognome N."
        Me.o_FN_Cognome_N.UseVisualStyleBackColor = True
        '
        'o_FN_Cognome
        '
        Me.o_FN_Cognome.AutoSize = True
        Me.o_FN_Cognome.Checked = True
        Me.o_FN_Cognome.Location = New System.Drawing.Point(141, 34)
        Me.o_FN_Cognome.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.o_FN_Cognome.Name = "o_FN_Cognome"
        Me.o_FN_Cognome.Size = New System.Drawing.Size(84, 24)
        Me.o_FN_Cognome.TabIndex = 5
        Me.o_FN_Cognome.TabStop = True
        Me.o_FN_Cognome.Text = "Cogn..."
        Me.o_FN_Cognome.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 3)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(187, 20)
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
        Me.Panel3.Location = New System.Drawing.Point(6, 215)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(597, 105)
        Me.Panel3.TabIndex = 10
        '
        'CK_isShowVel799
        '
        Me.CK_isShowVel799.AutoSize = True
        Me.CK_isShowVel799.Location = New System.Drawing.Point(135, 72)
        Me.CK_isShowVel799.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_isShowVel799.Name = "CK_isShowVel799"
        Me.CK_isShowVel799.Size = New System.Drawing.Size(142, 24)
        Me.CK_isShowVel799.TabIndex = 26
        Me.CK_isShowVel799.Text = "Show vel. <800"
        Me.CK_isShowVel799.UseVisualStyleBackColor = True
        '
        'ck_IsCrono_Distacco
        '
        Me.ck_IsCrono_Distacco.AutoSize = True
        Me.ck_IsCrono_Distacco.Location = New System.Drawing.Point(308, 72)
        Me.ck_IsCrono_Distacco.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ck_IsCrono_Distacco.Name = "ck_IsCrono_Distacco"
        Me.ck_IsCrono_Distacco.Size = New System.Drawing.Size(144, 24)
        Me.ck_IsCrono_Distacco.TabIndex = 23
        Me.ck_IsCrono_Distacco.Text = "Crono Distacco"
        Me.ck_IsCrono_Distacco.UseVisualStyleBackColor = True
        '
        'CK_IsPistaIndoor
        '
        Me.CK_IsPistaIndoor.AutoSize = True
        Me.CK_IsPistaIndoor.Location = New System.Drawing.Point(308, 51)
        Me.CK_IsPistaIndoor.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_IsPistaIndoor.Name = "CK_IsPistaIndoor"
        Me.CK_IsPistaIndoor.Size = New System.Drawing.Size(81, 24)
        Me.CK_IsPistaIndoor.TabIndex = 22
        Me.CK_IsPistaIndoor.Text = "Indoor"
        Me.CK_IsPistaIndoor.UseVisualStyleBackColor = True
        '
        'CK_IsGiriLabel
        '
        Me.CK_IsGiriLabel.AutoSize = True
        Me.CK_IsGiriLabel.Location = New System.Drawing.Point(135, 28)
        Me.CK_IsGiriLabel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_IsGiriLabel.Name = "CK_IsGiriLabel"
        Me.CK_IsGiriLabel.Size = New System.Drawing.Size(159, 24)
        Me.CK_IsGiriLabel.TabIndex = 25
        Me.CK_IsGiriLabel.Text = "Abilita Descrizioni"
        Me.CK_IsGiriLabel.UseVisualStyleBackColor = True
        '
        'CK_IsLapToGo
        '
        Me.CK_IsLapToGo.AutoSize = True
        Me.CK_IsLapToGo.Location = New System.Drawing.Point(308, 28)
        Me.CK_IsLapToGo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_IsLapToGo.Name = "CK_IsLapToGo"
        Me.CK_IsLapToGo.Size = New System.Drawing.Size(102, 24)
        Me.CK_IsLapToGo.TabIndex = 24
        Me.CK_IsLapToGo.Text = "LapToGo"
        Me.CK_IsLapToGo.UseVisualStyleBackColor = True
        '
        'CK_Velocità
        '
        Me.CK_Velocità.AutoSize = True
        Me.CK_Velocità.Location = New System.Drawing.Point(14, 77)
        Me.CK_Velocità.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_Velocità.Name = "CK_Velocità"
        Me.CK_Velocità.Size = New System.Drawing.Size(92, 24)
        Me.CK_Velocità.TabIndex = 20
        Me.CK_Velocità.Text = "Velocità"
        Me.CK_Velocità.UseVisualStyleBackColor = True
        '
        'ck_Giro
        '
        Me.ck_Giro.AutoSize = True
        Me.ck_Giro.Location = New System.Drawing.Point(14, 52)
        Me.ck_Giro.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ck_Giro.Name = "ck_Giro"
        Me.ck_Giro.Size = New System.Drawing.Size(65, 24)
        Me.ck_Giro.TabIndex = 19
        Me.ck_Giro.Text = "Giro"
        Me.ck_Giro.UseVisualStyleBackColor = True
        '
        'CK_Passaggio
        '
        Me.CK_Passaggio.AutoSize = True
        Me.CK_Passaggio.Location = New System.Drawing.Point(14, 28)
        Me.CK_Passaggio.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_Passaggio.Name = "CK_Passaggio"
        Me.CK_Passaggio.Size = New System.Drawing.Size(109, 24)
        Me.CK_Passaggio.TabIndex = 18
        Me.CK_Passaggio.Text = "Passaggio"
        Me.CK_Passaggio.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Cronometro"
        '
        'CK_Record1
        '
        Me.CK_Record1.AutoSize = True
        Me.CK_Record1.Location = New System.Drawing.Point(492, 28)
        Me.CK_Record1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_Record1.Name = "CK_Record1"
        Me.CK_Record1.Size = New System.Drawing.Size(96, 24)
        Me.CK_Record1.TabIndex = 19
        Me.CK_Record1.Text = "Record1"
        Me.CK_Record1.UseVisualStyleBackColor = True
        '
        'CK_Record3
        '
        Me.CK_Record3.AutoSize = True
        Me.CK_Record3.Location = New System.Drawing.Point(492, 75)
        Me.CK_Record3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_Record3.Name = "CK_Record3"
        Me.CK_Record3.Size = New System.Drawing.Size(96, 24)
        Me.CK_Record3.TabIndex = 21
        Me.CK_Record3.Text = "Record3"
        Me.CK_Record3.UseVisualStyleBackColor = True
        '
        'CK_Record2
        '
        Me.CK_Record2.AutoSize = True
        Me.CK_Record2.Location = New System.Drawing.Point(492, 52)
        Me.CK_Record2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CK_Record2.Name = "CK_Record2"
        Me.CK_Record2.Size = New System.Drawing.Size(96, 24)
        Me.CK_Record2.TabIndex = 20
        Me.CK_Record2.Text = "Record2"
        Me.CK_Record2.UseVisualStyleBackColor = True
        '
        'Test_Cron_Pos
        '
        Me.Test_Cron_Pos.Location = New System.Drawing.Point(414, 340)
        Me.Test_Cron_Pos.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Test_Cron_Pos.Name = "Test_Cron_Pos"
        Me.Test_Cron_Pos.Size = New System.Drawing.Size(189, 42)
        Me.Test_Cron_Pos.TabIndex = 18
        Me.Test_Cron_Pos.Text = "Move"
        Me.Test_Cron_Pos.UseVisualStyleBackColor = True
        '
        'DlgOpenFile
        '
        Me.DlgOpenFile.FileName = "OpenFileDialog1"
        '
        'isPettoraliseCorsaLunga
        '
        Me.isPettoraliseCorsaLunga.AutoSize = True
        Me.isPettoraliseCorsaLunga.Checked = True
        Me.isPettoraliseCorsaLunga.CheckState = System.Windows.Forms.CheckState.Checked
        Me.isPettoraliseCorsaLunga.Location = New System.Drawing.Point(12, 5)
        Me.isPettoraliseCorsaLunga.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.isPettoraliseCorsaLunga.Name = "isPettoraliseCorsaLunga"
        Me.isPettoraliseCorsaLunga.Size = New System.Drawing.Size(200, 24)
        Me.isPettoraliseCorsaLunga.TabIndex = 4
        Me.isPettoraliseCorsaLunga.Text = "PettoraliSeCorsaLunga"
        Me.isPettoraliseCorsaLunga.UseVisualStyleBackColor = True
        '
        'OpzioniGenerali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(609, 386)
        Me.Controls.Add(Me.Test_Cron_Pos)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btn_Salva)
        Me.Controls.Add(Me.btn_Annulla)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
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
    Friend WithEvents CK_IsGiriLabel As System.Windows.Forms.CheckBox
    Friend WithEvents CK_isShowVel799 As System.Windows.Forms.CheckBox
    Friend WithEvents isPettoraliseCorsaLunga As CheckBox
End Class

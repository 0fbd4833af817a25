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
        Me.Cron_IsBold = New System.Windows.Forms.CheckBox()
        Me.Cron_ImagePath = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Cron_txt_Color = New System.Windows.Forms.Label()
        Me.DialogColor = New System.Windows.Forms.Button()
        Me.cron_FontName = New System.Windows.Forms.Label()
        Me.DialogFontname = New System.Windows.Forms.Button()
        Me.cronWidth3 = New System.Windows.Forms.NumericUpDown()
        Me.cronWidth2 = New System.Windows.Forms.NumericUpDown()
        Me.cronWidth1 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CK_Velocità = New System.Windows.Forms.CheckBox()
        Me.ck_Giro = New System.Windows.Forms.CheckBox()
        Me.CK_Passaggio = New System.Windows.Forms.CheckBox()
        Me.UD_Vel_Y = New System.Windows.Forms.NumericUpDown()
        Me.UD_Vel_X = New System.Windows.Forms.NumericUpDown()
        Me.UD_Giro_Y = New System.Windows.Forms.NumericUpDown()
        Me.UD_Giro_X = New System.Windows.Forms.NumericUpDown()
        Me.UD_Cron_Y = New System.Windows.Forms.NumericUpDown()
        Me.UD_Cron_X = New System.Windows.Forms.NumericUpDown()
        Me.UD_Font_Size = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LRK_IsBold = New System.Windows.Forms.CheckBox()
        Me.LRK_ImagePath = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LRK_Txt_Color = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.LRK_Fontname = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LRK_FontSize = New System.Windows.Forms.NumericUpDown()
        Me.rk_IsBold = New System.Windows.Forms.CheckBox()
        Me.rk_ImagePath = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.rk_Txt_Color = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.rk_FontName = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.reklblWidth3 = New System.Windows.Forms.NumericUpDown()
        Me.reklblWidth2 = New System.Windows.Forms.NumericUpDown()
        Me.reklblWidth1 = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rkwidth3 = New System.Windows.Forms.NumericUpDown()
        Me.rkwidth2 = New System.Windows.Forms.NumericUpDown()
        Me.rkwidth1 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CK_Record3 = New System.Windows.Forms.CheckBox()
        Me.CK_Record2 = New System.Windows.Forms.CheckBox()
        Me.CK_Record1 = New System.Windows.Forms.CheckBox()
        Me.RK_Record3_Y = New System.Windows.Forms.NumericUpDown()
        Me.RK_Record3_X = New System.Windows.Forms.NumericUpDown()
        Me.RK_Record2_Y = New System.Windows.Forms.NumericUpDown()
        Me.RK_Record2_X = New System.Windows.Forms.NumericUpDown()
        Me.RK_Record1_Y = New System.Windows.Forms.NumericUpDown()
        Me.RK_Record1_X = New System.Windows.Forms.NumericUpDown()
        Me.RK_FontSize = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lbl_Record = New System.Windows.Forms.Label()
        Me.Test_Cron_Pos = New System.Windows.Forms.Button()
        Me.DlgOpenFont = New System.Windows.Forms.FontDialog()
        Me.DlgOpenColor = New System.Windows.Forms.ColorDialog()
        Me.DlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.cronWidth3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cronWidth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cronWidth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UD_Vel_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UD_Vel_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UD_Giro_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UD_Giro_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UD_Cron_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UD_Cron_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UD_Font_Size, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.LRK_FontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reklblWidth3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reklblWidth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reklblWidth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rkwidth3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rkwidth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rkwidth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RK_Record3_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RK_Record3_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RK_Record2_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RK_Record2_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RK_Record1_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RK_Record1_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RK_FontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_Salva
        '
        Me.btn_Salva.Location = New System.Drawing.Point(5, 536)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Size = New System.Drawing.Size(125, 27)
        Me.btn_Salva.TabIndex = 8
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Salva.UseVisualStyleBackColor = True
        '
        'btn_Annulla
        '
        Me.btn_Annulla.Location = New System.Drawing.Point(185, 536)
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
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(567, 45)
        Me.Panel1.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Numero Premiati"
        '
        'UsaBandiere
        '
        Me.UsaBandiere.AutoSize = True
        Me.UsaBandiere.Location = New System.Drawing.Point(271, 24)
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
        Me.ComboBox1.Location = New System.Drawing.Point(8, 20)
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
        Me.Panel2.Location = New System.Drawing.Point(4, 51)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(568, 77)
        Me.Panel2.TabIndex = 9
        '
        'ForceLowerCase
        '
        Me.ForceLowerCase.AutoSize = True
        Me.ForceLowerCase.Location = New System.Drawing.Point(9, 19)
        Me.ForceLowerCase.Name = "ForceLowerCase"
        Me.ForceLowerCase.Size = New System.Drawing.Size(74, 17)
        Me.ForceLowerCase.TabIndex = 12
        Me.ForceLowerCase.Text = "Minuscolo"
        Me.ForceLowerCase.UseVisualStyleBackColor = True
        '
        'o_FN_Nome_Cognome
        '
        Me.o_FN_Nome_Cognome.AutoSize = True
        Me.o_FN_Nome_Cognome.Location = New System.Drawing.Point(94, 57)
        Me.o_FN_Nome_Cognome.Name = "o_FN_Nome_Cognome"
        Me.o_FN_Nome_Cognome.Size = New System.Drawing.Size(104, 17)
        Me.o_FN_Nome_Cognome.TabIndex = 11
        Me.o_FN_Nome_Cognome.Text = "Nome  Cognome"
        Me.o_FN_Nome_Cognome.UseVisualStyleBackColor = True
        '
        'o_FN_Nominativo
        '
        Me.o_FN_Nominativo.AutoSize = True
        Me.o_FN_Nominativo.Location = New System.Drawing.Point(272, 38)
        Me.o_FN_Nominativo.Name = "o_FN_Nominativo"
        Me.o_FN_Nominativo.Size = New System.Drawing.Size(78, 17)
        Me.o_FN_Nominativo.TabIndex = 10
        Me.o_FN_Nominativo.Text = "Nominativo"
        Me.o_FN_Nominativo.UseVisualStyleBackColor = True
        '
        'o_FN_N_Cognome
        '
        Me.o_FN_N_Cognome.AutoSize = True
        Me.o_FN_N_Cognome.Location = New System.Drawing.Point(180, 38)
        Me.o_FN_N_Cognome.Name = "o_FN_N_Cognome"
        Me.o_FN_N_Cognome.Size = New System.Drawing.Size(81, 17)
        Me.o_FN_N_Cognome.TabIndex = 9
        Me.o_FN_N_Cognome.Text = "N.Cognome"
        Me.o_FN_N_Cognome.UseVisualStyleBackColor = True
        '
        'o_FN_CognomeEsteso
        '
        Me.o_FN_CognomeEsteso.AutoSize = True
        Me.o_FN_CognomeEsteso.Location = New System.Drawing.Point(94, 38)
        Me.o_FN_CognomeEsteso.Name = "o_FN_CognomeEsteso"
        Me.o_FN_CognomeEsteso.Size = New System.Drawing.Size(70, 17)
        Me.o_FN_CognomeEsteso.TabIndex = 8
        Me.o_FN_CognomeEsteso.Text = "Cognome"
        Me.o_FN_CognomeEsteso.UseVisualStyleBackColor = True
        '
        'o_FN_Cognome_Nome
        '
        Me.o_FN_Cognome_Nome.AutoSize = True
        Me.o_FN_Cognome_Nome.Location = New System.Drawing.Point(272, 18)
        Me.o_FN_Cognome_Nome.Name = "o_FN_Cognome_Nome"
        Me.o_FN_Cognome_Nome.Size = New System.Drawing.Size(111, 17)
        Me.o_FN_Cognome_Nome.TabIndex = 7
        Me.o_FN_Cognome_Nome.Text = "COGNOME Nome"
        Me.o_FN_Cognome_Nome.UseVisualStyleBackColor = True
        '
        'o_FN_Cognome_N
        '
        Me.o_FN_Cognome_N.AutoSize = True
        Me.o_FN_Cognome_N.Location = New System.Drawing.Point(180, 18)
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
        Me.o_FN_Cognome.Location = New System.Drawing.Point(94, 18)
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
        Me.Panel3.Controls.Add(Me.Cron_IsBold)
        Me.Panel3.Controls.Add(Me.Cron_ImagePath)
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Cron_txt_Color)
        Me.Panel3.Controls.Add(Me.DialogColor)
        Me.Panel3.Controls.Add(Me.cron_FontName)
        Me.Panel3.Controls.Add(Me.DialogFontname)
        Me.Panel3.Controls.Add(Me.cronWidth3)
        Me.Panel3.Controls.Add(Me.cronWidth2)
        Me.Panel3.Controls.Add(Me.cronWidth1)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.CK_Velocità)
        Me.Panel3.Controls.Add(Me.ck_Giro)
        Me.Panel3.Controls.Add(Me.CK_Passaggio)
        Me.Panel3.Controls.Add(Me.UD_Vel_Y)
        Me.Panel3.Controls.Add(Me.UD_Vel_X)
        Me.Panel3.Controls.Add(Me.UD_Giro_Y)
        Me.Panel3.Controls.Add(Me.UD_Giro_X)
        Me.Panel3.Controls.Add(Me.UD_Cron_Y)
        Me.Panel3.Controls.Add(Me.UD_Cron_X)
        Me.Panel3.Controls.Add(Me.UD_Font_Size)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Location = New System.Drawing.Point(4, 129)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(568, 150)
        Me.Panel3.TabIndex = 10
        '
        'Cron_IsBold
        '
        Me.Cron_IsBold.AutoSize = True
        Me.Cron_IsBold.Location = New System.Drawing.Point(334, 43)
        Me.Cron_IsBold.Name = "Cron_IsBold"
        Me.Cron_IsBold.Size = New System.Drawing.Size(47, 17)
        Me.Cron_IsBold.TabIndex = 38
        Me.Cron_IsBold.Text = "Bold"
        Me.Cron_IsBold.UseVisualStyleBackColor = True
        '
        'Cron_ImagePath
        '
        Me.Cron_ImagePath.BackColor = System.Drawing.SystemColors.Window
        Me.Cron_ImagePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cron_ImagePath.Location = New System.Drawing.Point(39, 66)
        Me.Cron_ImagePath.Name = "Cron_ImagePath"
        Me.Cron_ImagePath.Size = New System.Drawing.Size(498, 18)
        Me.Cron_ImagePath.TabIndex = 37
        Me.Cron_ImagePath.Text = "C:\a\src\sigma\Dati\Templates\Template_650x500_TV_ANCONA2010_V3_CON_RK\cron.gif"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(535, 65)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 19)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 13)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "image"
        '
        'Cron_txt_Color
        '
        Me.Cron_txt_Color.BackColor = System.Drawing.SystemColors.Window
        Me.Cron_txt_Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cron_txt_Color.Location = New System.Drawing.Point(260, 43)
        Me.Cron_txt_Color.Name = "Cron_txt_Color"
        Me.Cron_txt_Color.Size = New System.Drawing.Size(46, 15)
        Me.Cron_txt_Color.TabIndex = 34
        Me.Cron_txt_Color.Text = "FFFFFF"
        '
        'DialogColor
        '
        Me.DialogColor.Location = New System.Drawing.Point(304, 42)
        Me.DialogColor.Name = "DialogColor"
        Me.DialogColor.Size = New System.Drawing.Size(23, 18)
        Me.DialogColor.TabIndex = 33
        Me.DialogColor.Text = "..."
        Me.DialogColor.UseVisualStyleBackColor = True
        '
        'cron_FontName
        '
        Me.cron_FontName.BackColor = System.Drawing.SystemColors.Window
        Me.cron_FontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cron_FontName.Location = New System.Drawing.Point(39, 43)
        Me.cron_FontName.Name = "cron_FontName"
        Me.cron_FontName.Size = New System.Drawing.Size(125, 18)
        Me.cron_FontName.TabIndex = 32
        Me.cron_FontName.Text = "Courier New"
        '
        'DialogFontname
        '
        Me.DialogFontname.Location = New System.Drawing.Point(162, 43)
        Me.DialogFontname.Name = "DialogFontname"
        Me.DialogFontname.Size = New System.Drawing.Size(23, 19)
        Me.DialogFontname.TabIndex = 31
        Me.DialogFontname.Text = "..."
        Me.DialogFontname.UseVisualStyleBackColor = True
        '
        'cronWidth3
        '
        Me.cronWidth3.Location = New System.Drawing.Point(272, 125)
        Me.cronWidth3.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.cronWidth3.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.cronWidth3.Name = "cronWidth3"
        Me.cronWidth3.Size = New System.Drawing.Size(63, 20)
        Me.cronWidth3.TabIndex = 24
        Me.cronWidth3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cronWidth2
        '
        Me.cronWidth2.Location = New System.Drawing.Point(180, 125)
        Me.cronWidth2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.cronWidth2.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.cronWidth2.Name = "cronWidth2"
        Me.cronWidth2.Size = New System.Drawing.Size(63, 20)
        Me.cronWidth2.TabIndex = 23
        Me.cronWidth2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cronWidth1
        '
        Me.cronWidth1.Location = New System.Drawing.Point(92, 125)
        Me.cronWidth1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.cronWidth1.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.cronWidth1.Name = "cronWidth1"
        Me.cronWidth1.Size = New System.Drawing.Size(63, 20)
        Me.cronWidth1.TabIndex = 22
        Me.cronWidth1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Width"
        '
        'CK_Velocità
        '
        Me.CK_Velocità.AutoSize = True
        Me.CK_Velocità.Location = New System.Drawing.Point(178, 23)
        Me.CK_Velocità.Name = "CK_Velocità"
        Me.CK_Velocità.Size = New System.Drawing.Size(64, 17)
        Me.CK_Velocità.TabIndex = 20
        Me.CK_Velocità.Text = "Velocità"
        Me.CK_Velocità.UseVisualStyleBackColor = True
        '
        'ck_Giro
        '
        Me.ck_Giro.AutoSize = True
        Me.ck_Giro.Location = New System.Drawing.Point(120, 23)
        Me.ck_Giro.Name = "ck_Giro"
        Me.ck_Giro.Size = New System.Drawing.Size(45, 17)
        Me.ck_Giro.TabIndex = 19
        Me.ck_Giro.Text = "Giro"
        Me.ck_Giro.UseVisualStyleBackColor = True
        '
        'CK_Passaggio
        '
        Me.CK_Passaggio.AutoSize = True
        Me.CK_Passaggio.Location = New System.Drawing.Point(39, 23)
        Me.CK_Passaggio.Name = "CK_Passaggio"
        Me.CK_Passaggio.Size = New System.Drawing.Size(75, 17)
        Me.CK_Passaggio.TabIndex = 18
        Me.CK_Passaggio.Text = "Passaggio"
        Me.CK_Passaggio.UseVisualStyleBackColor = True
        '
        'UD_Vel_Y
        '
        Me.UD_Vel_Y.Location = New System.Drawing.Point(272, 106)
        Me.UD_Vel_Y.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.UD_Vel_Y.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.UD_Vel_Y.Name = "UD_Vel_Y"
        Me.UD_Vel_Y.Size = New System.Drawing.Size(63, 20)
        Me.UD_Vel_Y.TabIndex = 15
        Me.UD_Vel_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UD_Vel_X
        '
        Me.UD_Vel_X.Location = New System.Drawing.Point(272, 87)
        Me.UD_Vel_X.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.UD_Vel_X.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.UD_Vel_X.Name = "UD_Vel_X"
        Me.UD_Vel_X.Size = New System.Drawing.Size(63, 20)
        Me.UD_Vel_X.TabIndex = 14
        Me.UD_Vel_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UD_Giro_Y
        '
        Me.UD_Giro_Y.Location = New System.Drawing.Point(180, 106)
        Me.UD_Giro_Y.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.UD_Giro_Y.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.UD_Giro_Y.Name = "UD_Giro_Y"
        Me.UD_Giro_Y.Size = New System.Drawing.Size(63, 20)
        Me.UD_Giro_Y.TabIndex = 12
        Me.UD_Giro_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UD_Giro_X
        '
        Me.UD_Giro_X.Location = New System.Drawing.Point(180, 87)
        Me.UD_Giro_X.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.UD_Giro_X.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.UD_Giro_X.Name = "UD_Giro_X"
        Me.UD_Giro_X.Size = New System.Drawing.Size(63, 20)
        Me.UD_Giro_X.TabIndex = 11
        Me.UD_Giro_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UD_Cron_Y
        '
        Me.UD_Cron_Y.Location = New System.Drawing.Point(92, 106)
        Me.UD_Cron_Y.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.UD_Cron_Y.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.UD_Cron_Y.Name = "UD_Cron_Y"
        Me.UD_Cron_Y.Size = New System.Drawing.Size(63, 20)
        Me.UD_Cron_Y.TabIndex = 9
        Me.UD_Cron_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UD_Cron_X
        '
        Me.UD_Cron_X.Location = New System.Drawing.Point(92, 87)
        Me.UD_Cron_X.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.UD_Cron_X.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.UD_Cron_X.Name = "UD_Cron_X"
        Me.UD_Cron_X.Size = New System.Drawing.Size(63, 20)
        Me.UD_Cron_X.TabIndex = 8
        Me.UD_Cron_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UD_Font_Size
        '
        Me.UD_Font_Size.Location = New System.Drawing.Point(191, 41)
        Me.UD_Font_Size.Name = "UD_Font_Size"
        Me.UD_Font_Size.Size = New System.Drawing.Size(63, 20)
        Me.UD_Font_Size.TabIndex = 7
        Me.UD_Font_Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UD_Font_Size.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 109)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "PosY"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "PosX"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Font"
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
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LRK_IsBold)
        Me.Panel4.Controls.Add(Me.LRK_ImagePath)
        Me.Panel4.Controls.Add(Me.Button5)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.LRK_Txt_Color)
        Me.Panel4.Controls.Add(Me.Button6)
        Me.Panel4.Controls.Add(Me.LRK_Fontname)
        Me.Panel4.Controls.Add(Me.Button7)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.LRK_FontSize)
        Me.Panel4.Controls.Add(Me.rk_IsBold)
        Me.Panel4.Controls.Add(Me.rk_ImagePath)
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.rk_Txt_Color)
        Me.Panel4.Controls.Add(Me.Button3)
        Me.Panel4.Controls.Add(Me.rk_FontName)
        Me.Panel4.Controls.Add(Me.Button4)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.reklblWidth3)
        Me.Panel4.Controls.Add(Me.reklblWidth2)
        Me.Panel4.Controls.Add(Me.reklblWidth1)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.rkwidth3)
        Me.Panel4.Controls.Add(Me.rkwidth2)
        Me.Panel4.Controls.Add(Me.rkwidth1)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.CK_Record3)
        Me.Panel4.Controls.Add(Me.CK_Record2)
        Me.Panel4.Controls.Add(Me.CK_Record1)
        Me.Panel4.Controls.Add(Me.RK_Record3_Y)
        Me.Panel4.Controls.Add(Me.RK_Record3_X)
        Me.Panel4.Controls.Add(Me.RK_Record2_Y)
        Me.Panel4.Controls.Add(Me.RK_Record2_X)
        Me.Panel4.Controls.Add(Me.RK_Record1_Y)
        Me.Panel4.Controls.Add(Me.RK_Record1_X)
        Me.Panel4.Controls.Add(Me.RK_FontSize)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.lbl_Record)
        Me.Panel4.Location = New System.Drawing.Point(5, 280)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(567, 244)
        Me.Panel4.TabIndex = 11
        '
        'LRK_IsBold
        '
        Me.LRK_IsBold.AutoSize = True
        Me.LRK_IsBold.Location = New System.Drawing.Point(333, 31)
        Me.LRK_IsBold.Name = "LRK_IsBold"
        Me.LRK_IsBold.Size = New System.Drawing.Size(47, 17)
        Me.LRK_IsBold.TabIndex = 58
        Me.LRK_IsBold.Text = "Bold"
        Me.LRK_IsBold.UseVisualStyleBackColor = True
        '
        'LRK_ImagePath
        '
        Me.LRK_ImagePath.BackColor = System.Drawing.SystemColors.Window
        Me.LRK_ImagePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LRK_ImagePath.Location = New System.Drawing.Point(38, 114)
        Me.LRK_ImagePath.Name = "LRK_ImagePath"
        Me.LRK_ImagePath.Size = New System.Drawing.Size(498, 18)
        Me.LRK_ImagePath.TabIndex = 57
        Me.LRK_ImagePath.Text = "C:\a\src\sigma\Dati\Templates\Template_650x500_TV_ANCONA2010_V3_CON_RK\cron.gif"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(534, 114)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(23, 19)
        Me.Button5.TabIndex = 56
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(4, 114)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 13)
        Me.Label15.TabIndex = 55
        Me.Label15.Text = "image"
        '
        'LRK_Txt_Color
        '
        Me.LRK_Txt_Color.BackColor = System.Drawing.SystemColors.Window
        Me.LRK_Txt_Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LRK_Txt_Color.Location = New System.Drawing.Point(259, 31)
        Me.LRK_Txt_Color.Name = "LRK_Txt_Color"
        Me.LRK_Txt_Color.Size = New System.Drawing.Size(46, 15)
        Me.LRK_Txt_Color.TabIndex = 54
        Me.LRK_Txt_Color.Text = "FFFFFF"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(303, 30)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(23, 18)
        Me.Button6.TabIndex = 53
        Me.Button6.Text = "..."
        Me.Button6.UseVisualStyleBackColor = True
        '
        'LRK_Fontname
        '
        Me.LRK_Fontname.BackColor = System.Drawing.SystemColors.Window
        Me.LRK_Fontname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LRK_Fontname.Location = New System.Drawing.Point(38, 31)
        Me.LRK_Fontname.Name = "LRK_Fontname"
        Me.LRK_Fontname.Size = New System.Drawing.Size(125, 18)
        Me.LRK_Fontname.TabIndex = 52
        Me.LRK_Fontname.Text = "Courier New"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(161, 31)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(23, 19)
        Me.Button7.TabIndex = 51
        Me.Button7.Text = "..."
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(4, 92)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(28, 13)
        Me.Label19.TabIndex = 50
        Me.Label19.Text = "Font"
        '
        'LRK_FontSize
        '
        Me.LRK_FontSize.Location = New System.Drawing.Point(190, 30)
        Me.LRK_FontSize.Name = "LRK_FontSize"
        Me.LRK_FontSize.Size = New System.Drawing.Size(63, 20)
        Me.LRK_FontSize.TabIndex = 49
        Me.LRK_FontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LRK_FontSize.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'rk_IsBold
        '
        Me.rk_IsBold.AutoSize = True
        Me.rk_IsBold.Location = New System.Drawing.Point(333, 91)
        Me.rk_IsBold.Name = "rk_IsBold"
        Me.rk_IsBold.Size = New System.Drawing.Size(47, 17)
        Me.rk_IsBold.TabIndex = 48
        Me.rk_IsBold.Text = "Bold"
        Me.rk_IsBold.UseVisualStyleBackColor = True
        '
        'rk_ImagePath
        '
        Me.rk_ImagePath.BackColor = System.Drawing.SystemColors.Window
        Me.rk_ImagePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rk_ImagePath.Location = New System.Drawing.Point(38, 53)
        Me.rk_ImagePath.Name = "rk_ImagePath"
        Me.rk_ImagePath.Size = New System.Drawing.Size(498, 18)
        Me.rk_ImagePath.TabIndex = 47
        Me.rk_ImagePath.Text = "C:\a\src\sigma\Dati\Templates\Template_650x500_TV_ANCONA2010_V3_CON_RK\cron.gif"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(534, 53)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(23, 19)
        Me.Button2.TabIndex = 46
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "image"
        '
        'rk_Txt_Color
        '
        Me.rk_Txt_Color.BackColor = System.Drawing.SystemColors.Window
        Me.rk_Txt_Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rk_Txt_Color.Location = New System.Drawing.Point(259, 91)
        Me.rk_Txt_Color.Name = "rk_Txt_Color"
        Me.rk_Txt_Color.Size = New System.Drawing.Size(46, 15)
        Me.rk_Txt_Color.TabIndex = 44
        Me.rk_Txt_Color.Text = "FFFFFF"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(303, 90)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 18)
        Me.Button3.TabIndex = 43
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'rk_FontName
        '
        Me.rk_FontName.BackColor = System.Drawing.SystemColors.Window
        Me.rk_FontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rk_FontName.Location = New System.Drawing.Point(38, 91)
        Me.rk_FontName.Name = "rk_FontName"
        Me.rk_FontName.Size = New System.Drawing.Size(125, 18)
        Me.rk_FontName.TabIndex = 42
        Me.rk_FontName.Text = "Courier New"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(161, 91)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(23, 19)
        Me.Button4.TabIndex = 41
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(4, 31)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(28, 13)
        Me.Label18.TabIndex = 39
        Me.Label18.Text = "Font"
        '
        'reklblWidth3
        '
        Me.reklblWidth3.Location = New System.Drawing.Point(274, 218)
        Me.reklblWidth3.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.reklblWidth3.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.reklblWidth3.Name = "reklblWidth3"
        Me.reklblWidth3.Size = New System.Drawing.Size(63, 20)
        Me.reklblWidth3.TabIndex = 32
        Me.reklblWidth3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'reklblWidth2
        '
        Me.reklblWidth2.Location = New System.Drawing.Point(182, 218)
        Me.reklblWidth2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.reklblWidth2.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.reklblWidth2.Name = "reklblWidth2"
        Me.reklblWidth2.Size = New System.Drawing.Size(63, 20)
        Me.reklblWidth2.TabIndex = 31
        Me.reklblWidth2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'reklblWidth1
        '
        Me.reklblWidth1.Location = New System.Drawing.Point(93, 218)
        Me.reklblWidth1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.reklblWidth1.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.reklblWidth1.Name = "reklblWidth1"
        Me.reklblWidth1.Size = New System.Drawing.Size(63, 20)
        Me.reklblWidth1.TabIndex = 30
        Me.reklblWidth1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 219)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Lbl_Width"
        '
        'rkwidth3
        '
        Me.rkwidth3.Location = New System.Drawing.Point(274, 199)
        Me.rkwidth3.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.rkwidth3.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.rkwidth3.Name = "rkwidth3"
        Me.rkwidth3.Size = New System.Drawing.Size(63, 20)
        Me.rkwidth3.TabIndex = 28
        Me.rkwidth3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rkwidth2
        '
        Me.rkwidth2.Location = New System.Drawing.Point(182, 199)
        Me.rkwidth2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.rkwidth2.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.rkwidth2.Name = "rkwidth2"
        Me.rkwidth2.Size = New System.Drawing.Size(63, 20)
        Me.rkwidth2.TabIndex = 27
        Me.rkwidth2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rkwidth1
        '
        Me.rkwidth1.Location = New System.Drawing.Point(93, 199)
        Me.rkwidth1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.rkwidth1.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.rkwidth1.Name = "rkwidth1"
        Me.rkwidth1.Size = New System.Drawing.Size(63, 20)
        Me.rkwidth1.TabIndex = 26
        Me.rkwidth1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 200)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Width"
        '
        'CK_Record3
        '
        Me.CK_Record3.AutoSize = True
        Me.CK_Record3.Location = New System.Drawing.Point(274, 145)
        Me.CK_Record3.Name = "CK_Record3"
        Me.CK_Record3.Size = New System.Drawing.Size(67, 17)
        Me.CK_Record3.TabIndex = 21
        Me.CK_Record3.Text = "Record3"
        Me.CK_Record3.UseVisualStyleBackColor = True
        '
        'CK_Record2
        '
        Me.CK_Record2.AutoSize = True
        Me.CK_Record2.Location = New System.Drawing.Point(182, 145)
        Me.CK_Record2.Name = "CK_Record2"
        Me.CK_Record2.Size = New System.Drawing.Size(67, 17)
        Me.CK_Record2.TabIndex = 20
        Me.CK_Record2.Text = "Record2"
        Me.CK_Record2.UseVisualStyleBackColor = True
        '
        'CK_Record1
        '
        Me.CK_Record1.AutoSize = True
        Me.CK_Record1.Location = New System.Drawing.Point(95, 145)
        Me.CK_Record1.Name = "CK_Record1"
        Me.CK_Record1.Size = New System.Drawing.Size(67, 17)
        Me.CK_Record1.TabIndex = 19
        Me.CK_Record1.Text = "Record1"
        Me.CK_Record1.UseVisualStyleBackColor = True
        '
        'RK_Record3_Y
        '
        Me.RK_Record3_Y.Location = New System.Drawing.Point(274, 180)
        Me.RK_Record3_Y.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.RK_Record3_Y.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.RK_Record3_Y.Name = "RK_Record3_Y"
        Me.RK_Record3_Y.Size = New System.Drawing.Size(63, 20)
        Me.RK_Record3_Y.TabIndex = 15
        Me.RK_Record3_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RK_Record3_X
        '
        Me.RK_Record3_X.Location = New System.Drawing.Point(274, 161)
        Me.RK_Record3_X.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.RK_Record3_X.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.RK_Record3_X.Name = "RK_Record3_X"
        Me.RK_Record3_X.Size = New System.Drawing.Size(63, 20)
        Me.RK_Record3_X.TabIndex = 14
        Me.RK_Record3_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RK_Record2_Y
        '
        Me.RK_Record2_Y.Location = New System.Drawing.Point(182, 180)
        Me.RK_Record2_Y.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.RK_Record2_Y.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.RK_Record2_Y.Name = "RK_Record2_Y"
        Me.RK_Record2_Y.Size = New System.Drawing.Size(63, 20)
        Me.RK_Record2_Y.TabIndex = 12
        Me.RK_Record2_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RK_Record2_X
        '
        Me.RK_Record2_X.Location = New System.Drawing.Point(182, 161)
        Me.RK_Record2_X.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.RK_Record2_X.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.RK_Record2_X.Name = "RK_Record2_X"
        Me.RK_Record2_X.Size = New System.Drawing.Size(63, 20)
        Me.RK_Record2_X.TabIndex = 11
        Me.RK_Record2_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RK_Record1_Y
        '
        Me.RK_Record1_Y.Location = New System.Drawing.Point(93, 180)
        Me.RK_Record1_Y.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.RK_Record1_Y.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.RK_Record1_Y.Name = "RK_Record1_Y"
        Me.RK_Record1_Y.Size = New System.Drawing.Size(63, 20)
        Me.RK_Record1_Y.TabIndex = 9
        Me.RK_Record1_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RK_Record1_X
        '
        Me.RK_Record1_X.Location = New System.Drawing.Point(93, 161)
        Me.RK_Record1_X.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.RK_Record1_X.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.RK_Record1_X.Name = "RK_Record1_X"
        Me.RK_Record1_X.Size = New System.Drawing.Size(63, 20)
        Me.RK_Record1_X.TabIndex = 8
        Me.RK_Record1_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RK_FontSize
        '
        Me.RK_FontSize.Location = New System.Drawing.Point(190, 90)
        Me.RK_FontSize.Name = "RK_FontSize"
        Me.RK_FontSize.Size = New System.Drawing.Size(63, 20)
        Me.RK_FontSize.TabIndex = 7
        Me.RK_FontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RK_FontSize.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 183)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "PosY"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 164)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 13)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "PosX"
        '
        'lbl_Record
        '
        Me.lbl_Record.AutoSize = True
        Me.lbl_Record.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Record.Location = New System.Drawing.Point(5, 2)
        Me.lbl_Record.Name = "lbl_Record"
        Me.lbl_Record.Size = New System.Drawing.Size(54, 13)
        Me.lbl_Record.TabIndex = 3
        Me.lbl_Record.Text = "Records"
        '
        'Test_Cron_Pos
        '
        Me.Test_Cron_Pos.Location = New System.Drawing.Point(519, 536)
        Me.Test_Cron_Pos.Name = "Test_Cron_Pos"
        Me.Test_Cron_Pos.Size = New System.Drawing.Size(43, 27)
        Me.Test_Cron_Pos.TabIndex = 18
        Me.Test_Cron_Pos.Text = "Move"
        Me.Test_Cron_Pos.UseVisualStyleBackColor = True
        '
        'DlgOpenFile
        '
        Me.DlgOpenFile.FileName = "OpenFileDialog1"
        '
        'OpzioniGenerali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 575)
        Me.Controls.Add(Me.Test_Cron_Pos)
        Me.Controls.Add(Me.Panel4)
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
        CType(Me.cronWidth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cronWidth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cronWidth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UD_Vel_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UD_Vel_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UD_Giro_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UD_Giro_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UD_Cron_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UD_Cron_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UD_Font_Size, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.LRK_FontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reklblWidth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reklblWidth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reklblWidth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rkwidth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rkwidth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rkwidth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RK_Record3_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RK_Record3_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RK_Record2_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RK_Record2_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RK_Record1_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RK_Record1_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RK_FontSize, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UD_Cron_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents UD_Cron_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents UD_Font_Size As System.Windows.Forms.NumericUpDown
    Friend WithEvents o_FN_Nominativo As System.Windows.Forms.RadioButton
    Friend WithEvents o_FN_N_Cognome As System.Windows.Forms.RadioButton
    Friend WithEvents o_FN_CognomeEsteso As System.Windows.Forms.RadioButton
    Friend WithEvents UD_Vel_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents UD_Vel_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents UD_Giro_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents UD_Giro_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RK_Record3_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents RK_Record3_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents RK_Record2_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents RK_Record2_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents RK_Record1_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents RK_Record1_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents RK_FontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lbl_Record As System.Windows.Forms.Label
    Friend WithEvents CK_Passaggio As System.Windows.Forms.CheckBox
    Friend WithEvents Test_Cron_Pos As System.Windows.Forms.Button
    Friend WithEvents CK_Velocità As System.Windows.Forms.CheckBox
    Friend WithEvents ck_Giro As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Record2 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Record1 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Record3 As System.Windows.Forms.CheckBox
    Friend WithEvents cronWidth3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cronWidth2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cronWidth1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rkwidth3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents rkwidth2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents rkwidth1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents reklblWidth3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents reklblWidth2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents reklblWidth1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ForceLowerCase As System.Windows.Forms.CheckBox
    Friend WithEvents o_FN_Nome_Cognome As System.Windows.Forms.RadioButton
    Friend WithEvents Cron_txt_Color As System.Windows.Forms.Label
    Friend WithEvents DialogColor As System.Windows.Forms.Button
    Friend WithEvents cron_FontName As System.Windows.Forms.Label
    Friend WithEvents DialogFontname As System.Windows.Forms.Button
    Friend WithEvents Cron_ImagePath As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DlgOpenFont As System.Windows.Forms.FontDialog
    Friend WithEvents DlgOpenColor As System.Windows.Forms.ColorDialog
    Friend WithEvents DlgOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Cron_IsBold As System.Windows.Forms.CheckBox
    Friend WithEvents rk_IsBold As System.Windows.Forms.CheckBox
    Friend WithEvents rk_ImagePath As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents rk_Txt_Color As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents rk_FontName As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents LRK_IsBold As System.Windows.Forms.CheckBox
    Friend WithEvents LRK_ImagePath As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LRK_Txt_Color As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents LRK_Fontname As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents LRK_FontSize As System.Windows.Forms.NumericUpDown
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Opzioni_Corsa_su_Strada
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
        Me.gbx = New System.Windows.Forms.GroupBox()
        Me.n5 = New System.Windows.Forms.CheckBox()
        Me.n4 = New System.Windows.Forms.CheckBox()
        Me.n3 = New System.Windows.Forms.CheckBox()
        Me.n2 = New System.Windows.Forms.CheckBox()
        Me.n1 = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TipoClassifica = New System.Windows.Forms.ComboBox()
        Me.PollInterval = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.id_lettore_Classifica1 = New System.Windows.Forms.NumericUpDown()
        Me.ConnString_Classifica1 = New System.Windows.Forms.TextBox()
        Me.lbl_classifica1 = New System.Windows.Forms.Label()
        Me.ii5 = New System.Windows.Forms.NumericUpDown()
        Me.ii4 = New System.Windows.Forms.NumericUpDown()
        Me.ii3 = New System.Windows.Forms.NumericUpDown()
        Me.ii2 = New System.Windows.Forms.NumericUpDown()
        Me.ii1 = New System.Windows.Forms.NumericUpDown()
        Me.gg5 = New System.Windows.Forms.NumericUpDown()
        Me.gg4 = New System.Windows.Forms.NumericUpDown()
        Me.gg3 = New System.Windows.Forms.NumericUpDown()
        Me.gg2 = New System.Windows.Forms.NumericUpDown()
        Me.gg1 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ccs5 = New System.Windows.Forms.TextBox()
        Me.ccs4 = New System.Windows.Forms.TextBox()
        Me.ccs3 = New System.Windows.Forms.TextBox()
        Me.ccs2 = New System.Windows.Forms.TextBox()
        Me.ccs1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.id_lettore_Classifica2 = New System.Windows.Forms.NumericUpDown()
        Me.ConnString_Classifica2 = New System.Windows.Forms.TextBox()
        Me.lbl_classifica2 = New System.Windows.Forms.Label()
        Me.id_lettore_Classifica3 = New System.Windows.Forms.NumericUpDown()
        Me.ConnString_Classifica3 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.id_lettore_Classifica4 = New System.Windows.Forms.NumericUpDown()
        Me.ConnString_Classifica4 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.id_lettore_Classifica5 = New System.Windows.Forms.NumericUpDown()
        Me.ConnString_Classifica5 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NumeroMinimoClassificati = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.gbx.SuspendLayout()
        CType(Me.PollInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.id_lettore_Classifica1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ii5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ii4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ii3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ii2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ii1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gg5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gg4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gg3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gg2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.id_lettore_Classifica2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.id_lettore_Classifica3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.id_lettore_Classifica4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.id_lettore_Classifica5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumeroMinimoClassificati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_Salva
        '
        Me.btn_Salva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Salva.Location = New System.Drawing.Point(11, 359)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Size = New System.Drawing.Size(125, 31)
        Me.btn_Salva.TabIndex = 10
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Salva.UseVisualStyleBackColor = True
        '
        'btn_Annulla
        '
        Me.btn_Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Annulla.Location = New System.Drawing.Point(149, 359)
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Size = New System.Drawing.Size(125, 31)
        Me.btn_Annulla.TabIndex = 9
        Me.btn_Annulla.Text = "Chiudi"
        Me.btn_Annulla.UseVisualStyleBackColor = True
        '
        'gbx
        '
        Me.gbx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbx.Controls.Add(Me.Label9)
        Me.gbx.Controls.Add(Me.NumeroMinimoClassificati)
        Me.gbx.Controls.Add(Me.id_lettore_Classifica5)
        Me.gbx.Controls.Add(Me.ConnString_Classifica5)
        Me.gbx.Controls.Add(Me.Label15)
        Me.gbx.Controls.Add(Me.id_lettore_Classifica4)
        Me.gbx.Controls.Add(Me.ConnString_Classifica4)
        Me.gbx.Controls.Add(Me.Label14)
        Me.gbx.Controls.Add(Me.id_lettore_Classifica3)
        Me.gbx.Controls.Add(Me.ConnString_Classifica3)
        Me.gbx.Controls.Add(Me.Label13)
        Me.gbx.Controls.Add(Me.id_lettore_Classifica2)
        Me.gbx.Controls.Add(Me.ConnString_Classifica2)
        Me.gbx.Controls.Add(Me.lbl_classifica2)
        Me.gbx.Controls.Add(Me.n5)
        Me.gbx.Controls.Add(Me.n4)
        Me.gbx.Controls.Add(Me.n3)
        Me.gbx.Controls.Add(Me.n2)
        Me.gbx.Controls.Add(Me.n1)
        Me.gbx.Controls.Add(Me.Label11)
        Me.gbx.Controls.Add(Me.TipoClassifica)
        Me.gbx.Controls.Add(Me.PollInterval)
        Me.gbx.Controls.Add(Me.Label10)
        Me.gbx.Controls.Add(Me.id_lettore_Classifica1)
        Me.gbx.Controls.Add(Me.ConnString_Classifica1)
        Me.gbx.Controls.Add(Me.lbl_classifica1)
        Me.gbx.Controls.Add(Me.ii5)
        Me.gbx.Controls.Add(Me.ii4)
        Me.gbx.Controls.Add(Me.ii3)
        Me.gbx.Controls.Add(Me.ii2)
        Me.gbx.Controls.Add(Me.ii1)
        Me.gbx.Controls.Add(Me.gg5)
        Me.gbx.Controls.Add(Me.gg4)
        Me.gbx.Controls.Add(Me.gg3)
        Me.gbx.Controls.Add(Me.gg2)
        Me.gbx.Controls.Add(Me.gg1)
        Me.gbx.Controls.Add(Me.Label8)
        Me.gbx.Controls.Add(Me.ccs5)
        Me.gbx.Controls.Add(Me.ccs4)
        Me.gbx.Controls.Add(Me.ccs3)
        Me.gbx.Controls.Add(Me.ccs2)
        Me.gbx.Controls.Add(Me.ccs1)
        Me.gbx.Controls.Add(Me.Label7)
        Me.gbx.Controls.Add(Me.Label6)
        Me.gbx.Controls.Add(Me.Label5)
        Me.gbx.Controls.Add(Me.Label4)
        Me.gbx.Controls.Add(Me.Label3)
        Me.gbx.Controls.Add(Me.Label2)
        Me.gbx.Controls.Add(Me.Label1)
        Me.gbx.Location = New System.Drawing.Point(15, 6)
        Me.gbx.Name = "gbx"
        Me.gbx.Size = New System.Drawing.Size(763, 347)
        Me.gbx.TabIndex = 11
        Me.gbx.TabStop = False
        '
        'n5
        '
        Me.n5.AutoSize = True
        Me.n5.Checked = True
        Me.n5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.n5.Location = New System.Drawing.Point(668, 142)
        Me.n5.Name = "n5"
        Me.n5.Size = New System.Drawing.Size(78, 17)
        Me.n5.TabIndex = 45
        Me.n5.Text = "Solo Nuovi"
        Me.n5.UseVisualStyleBackColor = True
        '
        'n4
        '
        Me.n4.AutoSize = True
        Me.n4.Checked = True
        Me.n4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.n4.Location = New System.Drawing.Point(668, 116)
        Me.n4.Name = "n4"
        Me.n4.Size = New System.Drawing.Size(78, 17)
        Me.n4.TabIndex = 44
        Me.n4.Text = "Solo Nuovi"
        Me.n4.UseVisualStyleBackColor = True
        '
        'n3
        '
        Me.n3.AutoSize = True
        Me.n3.Checked = True
        Me.n3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.n3.Location = New System.Drawing.Point(668, 90)
        Me.n3.Name = "n3"
        Me.n3.Size = New System.Drawing.Size(78, 17)
        Me.n3.TabIndex = 43
        Me.n3.Text = "Solo Nuovi"
        Me.n3.UseVisualStyleBackColor = True
        '
        'n2
        '
        Me.n2.AutoSize = True
        Me.n2.Checked = True
        Me.n2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.n2.Location = New System.Drawing.Point(668, 63)
        Me.n2.Name = "n2"
        Me.n2.Size = New System.Drawing.Size(78, 17)
        Me.n2.TabIndex = 42
        Me.n2.Text = "Solo Nuovi"
        Me.n2.UseVisualStyleBackColor = True
        '
        'n1
        '
        Me.n1.AutoSize = True
        Me.n1.Checked = True
        Me.n1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.n1.Location = New System.Drawing.Point(668, 36)
        Me.n1.Name = "n1"
        Me.n1.Size = New System.Drawing.Size(78, 17)
        Me.n1.TabIndex = 41
        Me.n1.Text = "Solo Nuovi"
        Me.n1.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(232, 324)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Tipo Classifica"
        '
        'TipoClassifica
        '
        Me.TipoClassifica.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TipoClassifica.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TipoClassifica.FormattingEnabled = True
        Me.TipoClassifica.Items.AddRange(New Object() {"Classifica per Punti", "Classifica per Tempo Complessivo", "Classifica per Punti e Tempo Complessivo", "Classifica per Tempo Complessivo e Punti"})
        Me.TipoClassifica.Location = New System.Drawing.Point(313, 319)
        Me.TipoClassifica.Name = "TipoClassifica"
        Me.TipoClassifica.Size = New System.Drawing.Size(223, 21)
        Me.TipoClassifica.TabIndex = 38
        Me.TipoClassifica.Text = "Classifica per Punti"
        '
        'PollInterval
        '
        Me.PollInterval.Location = New System.Drawing.Point(122, 320)
        Me.PollInterval.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.PollInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.PollInterval.Name = "PollInterval"
        Me.PollInterval.Size = New System.Drawing.Size(47, 20)
        Me.PollInterval.TabIndex = 37
        Me.PollInterval.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(1, 324)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(111, 13)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Poll Interval (seconds)"
        '
        'id_lettore_Classifica1
        '
        Me.id_lettore_Classifica1.Location = New System.Drawing.Point(122, 189)
        Me.id_lettore_Classifica1.Name = "id_lettore_Classifica1"
        Me.id_lettore_Classifica1.Size = New System.Drawing.Size(47, 20)
        Me.id_lettore_Classifica1.TabIndex = 35
        '
        'ConnString_Classifica1
        '
        Me.ConnString_Classifica1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnString_Classifica1.Location = New System.Drawing.Point(179, 189)
        Me.ConnString_Classifica1.MaxLength = 500
        Me.ConnString_Classifica1.Name = "ConnString_Classifica1"
        Me.ConnString_Classifica1.Size = New System.Drawing.Size(473, 20)
        Me.ConnString_Classifica1.TabIndex = 34
        Me.ConnString_Classifica1.Text = " "
        '
        'lbl_classifica1
        '
        Me.lbl_classifica1.AutoSize = True
        Me.lbl_classifica1.Location = New System.Drawing.Point(5, 193)
        Me.lbl_classifica1.Name = "lbl_classifica1"
        Me.lbl_classifica1.Size = New System.Drawing.Size(57, 13)
        Me.lbl_classifica1.TabIndex = 33
        Me.lbl_classifica1.Text = "Classifica1"
        '
        'ii5
        '
        Me.ii5.Location = New System.Drawing.Point(123, 140)
        Me.ii5.Name = "ii5"
        Me.ii5.Size = New System.Drawing.Size(47, 20)
        Me.ii5.TabIndex = 32
        '
        'ii4
        '
        Me.ii4.Location = New System.Drawing.Point(123, 116)
        Me.ii4.Name = "ii4"
        Me.ii4.Size = New System.Drawing.Size(47, 20)
        Me.ii4.TabIndex = 31
        Me.ii4.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'ii3
        '
        Me.ii3.Location = New System.Drawing.Point(123, 90)
        Me.ii3.Name = "ii3"
        Me.ii3.Size = New System.Drawing.Size(47, 20)
        Me.ii3.TabIndex = 30
        Me.ii3.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'ii2
        '
        Me.ii2.Location = New System.Drawing.Point(123, 62)
        Me.ii2.Name = "ii2"
        Me.ii2.Size = New System.Drawing.Size(47, 20)
        Me.ii2.TabIndex = 29
        Me.ii2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'ii1
        '
        Me.ii1.Location = New System.Drawing.Point(122, 36)
        Me.ii1.Name = "ii1"
        Me.ii1.Size = New System.Drawing.Size(47, 20)
        Me.ii1.TabIndex = 28
        Me.ii1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'gg5
        '
        Me.gg5.Location = New System.Drawing.Point(61, 140)
        Me.gg5.Name = "gg5"
        Me.gg5.Size = New System.Drawing.Size(44, 20)
        Me.gg5.TabIndex = 27
        Me.gg5.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'gg4
        '
        Me.gg4.Location = New System.Drawing.Point(61, 114)
        Me.gg4.Name = "gg4"
        Me.gg4.Size = New System.Drawing.Size(44, 20)
        Me.gg4.TabIndex = 26
        Me.gg4.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'gg3
        '
        Me.gg3.Location = New System.Drawing.Point(62, 89)
        Me.gg3.Name = "gg3"
        Me.gg3.Size = New System.Drawing.Size(44, 20)
        Me.gg3.TabIndex = 25
        Me.gg3.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'gg2
        '
        Me.gg2.Location = New System.Drawing.Point(61, 63)
        Me.gg2.Name = "gg2"
        Me.gg2.Size = New System.Drawing.Size(44, 20)
        Me.gg2.TabIndex = 24
        Me.gg2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'gg1
        '
        Me.gg1.Location = New System.Drawing.Point(62, 36)
        Me.gg1.Name = "gg1"
        Me.gg1.Size = New System.Drawing.Size(44, 20)
        Me.gg1.TabIndex = 23
        Me.gg1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(119, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "ID lettore"
        '
        'ccs5
        '
        Me.ccs5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ccs5.Location = New System.Drawing.Point(180, 140)
        Me.ccs5.MaxLength = 500
        Me.ccs5.Name = "ccs5"
        Me.ccs5.Size = New System.Drawing.Size(472, 20)
        Me.ccs5.TabIndex = 16
        Me.ccs5.Text = " "
        '
        'ccs4
        '
        Me.ccs4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ccs4.Location = New System.Drawing.Point(180, 114)
        Me.ccs4.MaxLength = 500
        Me.ccs4.Name = "ccs4"
        Me.ccs4.Size = New System.Drawing.Size(472, 20)
        Me.ccs4.TabIndex = 15
        Me.ccs4.Text = " Server=localhost;Database=obdavex_maratona;Uid=root;Pwd=<password>;"
        '
        'ccs3
        '
        Me.ccs3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ccs3.Location = New System.Drawing.Point(180, 88)
        Me.ccs3.MaxLength = 500
        Me.ccs3.Name = "ccs3"
        Me.ccs3.Size = New System.Drawing.Size(472, 20)
        Me.ccs3.TabIndex = 14
        Me.ccs3.Text = " Server=localhost;Database=obdavex_maratona;Uid=root;Pwd=<password>;"
        '
        'ccs2
        '
        Me.ccs2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ccs2.Location = New System.Drawing.Point(180, 62)
        Me.ccs2.MaxLength = 500
        Me.ccs2.Name = "ccs2"
        Me.ccs2.Size = New System.Drawing.Size(472, 20)
        Me.ccs2.TabIndex = 13
        Me.ccs2.Text = " Server=localhost;Database=obdavex_maratona;Uid=root;Pwd=<password>;"
        '
        'ccs1
        '
        Me.ccs1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ccs1.Location = New System.Drawing.Point(180, 35)
        Me.ccs1.MaxLength = 500
        Me.ccs1.Name = "ccs1"
        Me.ccs1.Size = New System.Drawing.Size(472, 20)
        Me.ccs1.TabIndex = 12
        Me.ccs1.Text = " Server=localhost;Database=obdavex_maratona;Uid=root;Pwd=<password>;"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 144)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Check 5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 118)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Check 4"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Check 3"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Check 2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Check 1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(187, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "MySQL_Conn_String"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(39, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "n. Giro o fase"
        '
        'id_lettore_Classifica2
        '
        Me.id_lettore_Classifica2.Location = New System.Drawing.Point(123, 212)
        Me.id_lettore_Classifica2.Name = "id_lettore_Classifica2"
        Me.id_lettore_Classifica2.Size = New System.Drawing.Size(47, 20)
        Me.id_lettore_Classifica2.TabIndex = 48
        '
        'ConnString_Classifica2
        '
        Me.ConnString_Classifica2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnString_Classifica2.Location = New System.Drawing.Point(180, 212)
        Me.ConnString_Classifica2.MaxLength = 500
        Me.ConnString_Classifica2.Name = "ConnString_Classifica2"
        Me.ConnString_Classifica2.Size = New System.Drawing.Size(473, 20)
        Me.ConnString_Classifica2.TabIndex = 47
        Me.ConnString_Classifica2.Text = " "
        '
        'lbl_classifica2
        '
        Me.lbl_classifica2.AutoSize = True
        Me.lbl_classifica2.Location = New System.Drawing.Point(6, 216)
        Me.lbl_classifica2.Name = "lbl_classifica2"
        Me.lbl_classifica2.Size = New System.Drawing.Size(57, 13)
        Me.lbl_classifica2.TabIndex = 46
        Me.lbl_classifica2.Text = "Classifica2"
        '
        'id_lettore_Classifica3
        '
        Me.id_lettore_Classifica3.Location = New System.Drawing.Point(123, 236)
        Me.id_lettore_Classifica3.Name = "id_lettore_Classifica3"
        Me.id_lettore_Classifica3.Size = New System.Drawing.Size(47, 20)
        Me.id_lettore_Classifica3.TabIndex = 51
        '
        'ConnString_Classifica3
        '
        Me.ConnString_Classifica3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnString_Classifica3.Location = New System.Drawing.Point(180, 236)
        Me.ConnString_Classifica3.MaxLength = 500
        Me.ConnString_Classifica3.Name = "ConnString_Classifica3"
        Me.ConnString_Classifica3.Size = New System.Drawing.Size(473, 20)
        Me.ConnString_Classifica3.TabIndex = 50
        Me.ConnString_Classifica3.Text = " "
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 240)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 13)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "Classifica3"
        '
        'id_lettore_Classifica4
        '
        Me.id_lettore_Classifica4.Location = New System.Drawing.Point(123, 260)
        Me.id_lettore_Classifica4.Name = "id_lettore_Classifica4"
        Me.id_lettore_Classifica4.Size = New System.Drawing.Size(47, 20)
        Me.id_lettore_Classifica4.TabIndex = 54
        '
        'ConnString_Classifica4
        '
        Me.ConnString_Classifica4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnString_Classifica4.Location = New System.Drawing.Point(180, 260)
        Me.ConnString_Classifica4.MaxLength = 500
        Me.ConnString_Classifica4.Name = "ConnString_Classifica4"
        Me.ConnString_Classifica4.Size = New System.Drawing.Size(473, 20)
        Me.ConnString_Classifica4.TabIndex = 53
        Me.ConnString_Classifica4.Text = " "
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 264)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 13)
        Me.Label14.TabIndex = 52
        Me.Label14.Text = "Classifica4"
        '
        'id_lettore_Classifica5
        '
        Me.id_lettore_Classifica5.Location = New System.Drawing.Point(123, 283)
        Me.id_lettore_Classifica5.Name = "id_lettore_Classifica5"
        Me.id_lettore_Classifica5.Size = New System.Drawing.Size(47, 20)
        Me.id_lettore_Classifica5.TabIndex = 57
        '
        'ConnString_Classifica5
        '
        Me.ConnString_Classifica5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnString_Classifica5.Location = New System.Drawing.Point(180, 283)
        Me.ConnString_Classifica5.MaxLength = 500
        Me.ConnString_Classifica5.Name = "ConnString_Classifica5"
        Me.ConnString_Classifica5.Size = New System.Drawing.Size(473, 20)
        Me.ConnString_Classifica5.TabIndex = 56
        Me.ConnString_Classifica5.Text = " "
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 287)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 13)
        Me.Label15.TabIndex = 55
        Me.Label15.Text = "Classifica5"
        '
        'NumeroMinimoClassificati
        '
        Me.NumeroMinimoClassificati.Location = New System.Drawing.Point(687, 317)
        Me.NumeroMinimoClassificati.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumeroMinimoClassificati.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumeroMinimoClassificati.Name = "NumeroMinimoClassificati"
        Me.NumeroMinimoClassificati.Size = New System.Drawing.Size(47, 20)
        Me.NumeroMinimoClassificati.TabIndex = 58
        Me.NumeroMinimoClassificati.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(557, 322)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 13)
        Me.Label9.TabIndex = 59
        Me.Label9.Text = "numero minimo classificati"
        '
        'Opzioni_Corsa_su_Strada
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(791, 402)
        Me.Controls.Add(Me.gbx)
        Me.Controls.Add(Me.btn_Salva)
        Me.Controls.Add(Me.btn_Annulla)
        Me.Name = "Opzioni_Corsa_su_Strada"
        Me.Text = "Opzioni_Corsa_su_Strada"
        Me.gbx.ResumeLayout(False)
        Me.gbx.PerformLayout()
        CType(Me.PollInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.id_lettore_Classifica1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ii5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ii4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ii3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ii2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ii1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gg5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gg4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gg3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gg2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.id_lettore_Classifica2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.id_lettore_Classifica3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.id_lettore_Classifica4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.id_lettore_Classifica5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumeroMinimoClassificati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
    Friend WithEvents gbx As System.Windows.Forms.GroupBox
    Friend WithEvents ccs5 As System.Windows.Forms.TextBox
    Friend WithEvents ccs4 As System.Windows.Forms.TextBox
    Friend WithEvents ccs3 As System.Windows.Forms.TextBox
    Friend WithEvents ccs2 As System.Windows.Forms.TextBox
    Friend WithEvents ccs1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ii5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ii4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ii3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ii2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ii1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents gg5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents gg4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents gg3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents gg2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents gg1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents id_lettore_Classifica1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ConnString_Classifica1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_classifica1 As System.Windows.Forms.Label
    Friend WithEvents PollInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TipoClassifica As System.Windows.Forms.ComboBox
    Friend WithEvents n5 As System.Windows.Forms.CheckBox
    Friend WithEvents n4 As System.Windows.Forms.CheckBox
    Friend WithEvents n3 As System.Windows.Forms.CheckBox
    Friend WithEvents n2 As System.Windows.Forms.CheckBox
    Friend WithEvents n1 As System.Windows.Forms.CheckBox
    Friend WithEvents id_lettore_Classifica5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ConnString_Classifica5 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents id_lettore_Classifica4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ConnString_Classifica4 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents id_lettore_Classifica3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ConnString_Classifica3 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents id_lettore_Classifica2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ConnString_Classifica2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_classifica2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumeroMinimoClassificati As System.Windows.Forms.NumericUpDown
End Class

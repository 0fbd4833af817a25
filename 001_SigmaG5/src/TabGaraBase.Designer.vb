<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TabGaraBase
    Inherits TGBase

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabGaraBase))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.P_Gara = New System.Windows.Forms.Panel()
        Me.b_Gara_Pres = New System.Windows.Forms.CheckBox()
        Me.b_Gara_A = New System.Windows.Forms.CheckBox()
        Me.Tmr_Interval = New System.Windows.Forms.DomainUpDown()
        Me.Agg_Automatico = New System.Windows.Forms.CheckBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.P_Podio = New System.Windows.Forms.Panel()
        Me.ck_Inno = New System.Windows.Forms.CheckBox()
        Me.lbl_Premiati = New System.Windows.Forms.Label()
        Me.Numero_Premiati = New System.Windows.Forms.TextBox()
        Me.b_GARA_Podio = New System.Windows.Forms.CheckBox()
        Me.Grd_Podio = New System.Windows.Forms.DataGridView()
        Me.Podio_Posizione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Podio_Atleta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Podio_Risultati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPettorale = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.b_Gara_Risultato = New System.Windows.Forms.CheckBox()
        Me.b_Gara_P = New System.Windows.Forms.CheckBox()
        Me.Lbl_Gara_2 = New System.Windows.Forms.Label()
        Me.lbl_Gara = New System.Windows.Forms.Label()
        Me.b_Turno_RecordBattuto = New System.Windows.Forms.CheckBox()
        Me.P_GrigliaAtleti = New System.Windows.Forms.Panel()
        Me.Grd_Atleti = New System.Windows.Forms.DataGridView()
        Me.Pettorale = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Grd_Atleti_Posizione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Atleta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Grd_Atleti_Squadra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Risultati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Classifica = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p_Left = New System.Windows.Forms.Panel()
        Me.P_Turno = New System.Windows.Forms.Panel()
        Me.b_Turno_Box_Presentazione = New System.Windows.Forms.CheckBox()
        Me.Lst_Turni = New System.Windows.Forms.ListBox()
        Me.b_Turno_Presentazione = New System.Windows.Forms.CheckBox()
        Me.b_Turno_Risultato = New System.Windows.Forms.CheckBox()
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.Records = New System.Windows.Forms.GroupBox()
        Me.ClearVideo = New System.Windows.Forms.Button()
        Me.Ck_RK = New System.Windows.Forms.CheckBox()
        Me.lbl_RK3 = New System.Windows.Forms.Label()
        Me.lbl_RK2 = New System.Windows.Forms.Label()
        Me.lbl_RK1 = New System.Windows.Forms.Label()
        Me.CK_RK3 = New System.Windows.Forms.CheckBox()
        Me.CK_RK2 = New System.Windows.Forms.CheckBox()
        Me.ck_RK1 = New System.Windows.Forms.CheckBox()
        Me.lbl_3 = New System.Windows.Forms.Label()
        Me.lbl_2 = New System.Windows.Forms.Label()
        Me.lbl_1 = New System.Windows.Forms.Label()
        Me.P_Gara.SuspendLayout()
        Me.P_Podio.SuspendLayout()
        CType(Me.Grd_Podio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P_GrigliaAtleti.SuspendLayout()
        CType(Me.Grd_Atleti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.p_Left.SuspendLayout()
        Me.P_Turno.SuspendLayout()
        Me.Records.SuspendLayout()
        Me.SuspendLayout()
        '
        'P_Gara
        '
        Me.P_Gara.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Gara.Controls.Add(Me.b_Gara_Pres)
        Me.P_Gara.Controls.Add(Me.b_Gara_A)
        Me.P_Gara.Controls.Add(Me.Tmr_Interval)
        Me.P_Gara.Controls.Add(Me.Agg_Automatico)
        Me.P_Gara.Controls.Add(Me.btnRefresh)
        Me.P_Gara.Controls.Add(Me.P_Podio)
        Me.P_Gara.Controls.Add(Me.b_Gara_Risultato)
        Me.P_Gara.Controls.Add(Me.b_Gara_P)
        Me.P_Gara.Controls.Add(Me.Lbl_Gara_2)
        Me.P_Gara.Controls.Add(Me.lbl_Gara)
        Me.P_Gara.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_Gara.Location = New System.Drawing.Point(0, 0)
        Me.P_Gara.Name = "P_Gara"
        Me.P_Gara.Size = New System.Drawing.Size(850, 71)
        Me.P_Gara.TabIndex = 7
        '
        'b_Gara_Pres
        '
        Me.b_Gara_Pres.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Gara_Pres.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Gara_Pres.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Gara_Pres.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Gara_Pres.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Gara_Pres.Image = CType(resources.GetObject("b_Gara_Pres.Image"), System.Drawing.Image)
        Me.b_Gara_Pres.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.b_Gara_Pres.Location = New System.Drawing.Point(71, 31)
        Me.b_Gara_Pres.Name = "b_Gara_Pres"
        Me.b_Gara_Pres.Size = New System.Drawing.Size(73, 36)
        Me.b_Gara_Pres.TabIndex = 24
        Me.b_Gara_Pres.Text = "Box GARA"
        Me.b_Gara_Pres.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Gara_Pres.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Gara_Pres.UseVisualStyleBackColor = True
        '
        'b_Gara_A
        '
        Me.b_Gara_A.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Gara_A.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Gara_A.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Gara_A.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Gara_A.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Gara_A.Image = CType(resources.GetObject("b_Gara_A.Image"), System.Drawing.Image)
        Me.b_Gara_A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.b_Gara_A.Location = New System.Drawing.Point(2, 30)
        Me.b_Gara_A.Name = "b_Gara_A"
        Me.b_Gara_A.Size = New System.Drawing.Size(67, 36)
        Me.b_Gara_A.TabIndex = 23
        Me.b_Gara_A.Text = "Anim. GARA"
        Me.b_Gara_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Gara_A.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Gara_A.UseVisualStyleBackColor = True
        '
        'Tmr_Interval
        '
        Me.Tmr_Interval.BackColor = System.Drawing.SystemColors.Window
        Me.Tmr_Interval.CausesValidation = False
        Me.Tmr_Interval.Items.Add("15")
        Me.Tmr_Interval.Items.Add("30")
        Me.Tmr_Interval.Items.Add("45")
        Me.Tmr_Interval.Items.Add("60")
        Me.Tmr_Interval.Items.Add("90")
        Me.Tmr_Interval.Items.Add("120")
        Me.Tmr_Interval.Items.Add("150")
        Me.Tmr_Interval.Items.Add("180")
        Me.Tmr_Interval.Location = New System.Drawing.Point(388, 46)
        Me.Tmr_Interval.Name = "Tmr_Interval"
        Me.Tmr_Interval.ReadOnly = True
        Me.Tmr_Interval.Size = New System.Drawing.Size(65, 20)
        Me.Tmr_Interval.TabIndex = 22
        Me.Tmr_Interval.Text = "30"
        Me.Tmr_Interval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Agg_Automatico
        '
        Me.Agg_Automatico.AutoSize = True
        Me.Agg_Automatico.Location = New System.Drawing.Point(388, 30)
        Me.Agg_Automatico.Name = "Agg_Automatico"
        Me.Agg_Automatico.Size = New System.Drawing.Size(70, 17)
        Me.Agg_Automatico.TabIndex = 21
        Me.Agg_Automatico.Text = "Agg. Aut."
        Me.Agg_Automatico.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(296, 29)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(89, 38)
        Me.btnRefresh.TabIndex = 20
        Me.btnRefresh.Text = " &Aggiorna"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'P_Podio
        '
        Me.P_Podio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Podio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Podio.Controls.Add(Me.ck_Inno)
        Me.P_Podio.Controls.Add(Me.lbl_Premiati)
        Me.P_Podio.Controls.Add(Me.Numero_Premiati)
        Me.P_Podio.Controls.Add(Me.b_GARA_Podio)
        Me.P_Podio.Controls.Add(Me.Grd_Podio)
        Me.P_Podio.Location = New System.Drawing.Point(458, -1)
        Me.P_Podio.Name = "P_Podio"
        Me.P_Podio.Size = New System.Drawing.Size(390, 71)
        Me.P_Podio.TabIndex = 19
        '
        'ck_Inno
        '
        Me.ck_Inno.Appearance = System.Windows.Forms.Appearance.Button
        Me.ck_Inno.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.ck_Inno.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ck_Inno.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ck_Inno.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.ck_Inno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ck_Inno.Image = CType(resources.GetObject("ck_Inno.Image"), System.Drawing.Image)
        Me.ck_Inno.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ck_Inno.Location = New System.Drawing.Point(1, 2)
        Me.ck_Inno.Name = "ck_Inno"
        Me.ck_Inno.Size = New System.Drawing.Size(71, 25)
        Me.ck_Inno.TabIndex = 23
        Me.ck_Inno.Text = " Inno"
        Me.ck_Inno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ck_Inno.UseVisualStyleBackColor = True
        '
        'lbl_Premiati
        '
        Me.lbl_Premiati.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_Premiati.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Premiati.Location = New System.Drawing.Point(2, 27)
        Me.lbl_Premiati.Name = "lbl_Premiati"
        Me.lbl_Premiati.Size = New System.Drawing.Size(55, 20)
        Me.lbl_Premiati.TabIndex = 22
        Me.lbl_Premiati.Text = "Premiati"
        '
        'Numero_Premiati
        '
        Me.Numero_Premiati.BackColor = System.Drawing.SystemColors.Info
        Me.Numero_Premiati.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Numero_Premiati.Location = New System.Drawing.Point(56, 27)
        Me.Numero_Premiati.MaxLength = 1
        Me.Numero_Premiati.Name = "Numero_Premiati"
        Me.Numero_Premiati.Size = New System.Drawing.Size(16, 20)
        Me.Numero_Premiati.TabIndex = 21
        Me.Numero_Premiati.Text = "6"
        Me.Numero_Premiati.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'b_GARA_Podio
        '
        Me.b_GARA_Podio.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_GARA_Podio.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_GARA_Podio.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.b_GARA_Podio.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_GARA_Podio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.b_GARA_Podio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_GARA_Podio.Image = CType(resources.GetObject("b_GARA_Podio.Image"), System.Drawing.Image)
        Me.b_GARA_Podio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.b_GARA_Podio.Location = New System.Drawing.Point(2, 47)
        Me.b_GARA_Podio.Name = "b_GARA_Podio"
        Me.b_GARA_Podio.Size = New System.Drawing.Size(71, 21)
        Me.b_GARA_Podio.TabIndex = 20
        Me.b_GARA_Podio.Text = "  Podio"
        Me.b_GARA_Podio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_GARA_Podio.UseVisualStyleBackColor = True
        '
        'Grd_Podio
        '
        Me.Grd_Podio.AllowUserToAddRows = False
        Me.Grd_Podio.AllowUserToDeleteRows = False
        Me.Grd_Podio.AllowUserToOrderColumns = True
        Me.Grd_Podio.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightYellow
        Me.Grd_Podio.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Grd_Podio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd_Podio.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.Grd_Podio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd_Podio.ColumnHeadersHeight = 17
        Me.Grd_Podio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grd_Podio.ColumnHeadersVisible = False
        Me.Grd_Podio.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Podio_Posizione, Me.Podio_Atleta, Me.Podio_Risultati, Me.ColPettorale})
        Me.Grd_Podio.Location = New System.Drawing.Point(74, -1)
        Me.Grd_Podio.Name = "Grd_Podio"
        Me.Grd_Podio.RowHeadersVisible = False
        Me.Grd_Podio.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Grd_Podio.Size = New System.Drawing.Size(317, 69)
        Me.Grd_Podio.TabIndex = 19
        '
        'Podio_Posizione
        '
        Me.Podio_Posizione.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Podio_Posizione.FillWeight = 10.0!
        Me.Podio_Posizione.HeaderText = "Posizione"
        Me.Podio_Posizione.Name = "Podio_Posizione"
        '
        'Podio_Atleta
        '
        Me.Podio_Atleta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Podio_Atleta.FillWeight = 60.0!
        Me.Podio_Atleta.HeaderText = "Atleta"
        Me.Podio_Atleta.Name = "Podio_Atleta"
        Me.Podio_Atleta.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Podio_Atleta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Podio_Risultati
        '
        Me.Podio_Risultati.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Podio_Risultati.FillWeight = 29.0!
        Me.Podio_Risultati.HeaderText = "Risultati"
        Me.Podio_Risultati.Name = "Podio_Risultati"
        Me.Podio_Risultati.ReadOnly = True
        '
        'ColPettorale
        '
        Me.ColPettorale.FillWeight = 1.0!
        Me.ColPettorale.HeaderText = ""
        Me.ColPettorale.Name = "ColPettorale"
        Me.ColPettorale.Visible = False
        '
        'b_Gara_Risultato
        '
        Me.b_Gara_Risultato.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Gara_Risultato.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Gara_Risultato.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Gara_Risultato.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Gara_Risultato.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Gara_Risultato.Image = CType(resources.GetObject("b_Gara_Risultato.Image"), System.Drawing.Image)
        Me.b_Gara_Risultato.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.b_Gara_Risultato.Location = New System.Drawing.Point(146, 31)
        Me.b_Gara_Risultato.Name = "b_Gara_Risultato"
        Me.b_Gara_Risultato.Size = New System.Drawing.Size(72, 36)
        Me.b_Gara_Risultato.TabIndex = 13
        Me.b_Gara_Risultato.Text = "Riepil. GARA"
        Me.b_Gara_Risultato.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Gara_Risultato.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Gara_Risultato.UseVisualStyleBackColor = True
        '
        'b_Gara_P
        '
        Me.b_Gara_P.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Gara_P.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Gara_P.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Gara_P.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Gara_P.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Gara_P.Image = CType(resources.GetObject("b_Gara_P.Image"), System.Drawing.Image)
        Me.b_Gara_P.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.b_Gara_P.Location = New System.Drawing.Point(223, 31)
        Me.b_Gara_P.Name = "b_Gara_P"
        Me.b_Gara_P.Size = New System.Drawing.Size(73, 36)
        Me.b_Gara_P.TabIndex = 12
        Me.b_Gara_P.Text = "Pres. GARA"
        Me.b_Gara_P.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Gara_P.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Gara_P.UseVisualStyleBackColor = True
        '
        'Lbl_Gara_2
        '
        Me.Lbl_Gara_2.BackColor = System.Drawing.Color.Cornsilk
        Me.Lbl_Gara_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Gara_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Gara_2.ForeColor = System.Drawing.Color.Navy
        Me.Lbl_Gara_2.Location = New System.Drawing.Point(1, 2)
        Me.Lbl_Gara_2.Name = "Lbl_Gara_2"
        Me.Lbl_Gara_2.Size = New System.Drawing.Size(68, 26)
        Me.Lbl_Gara_2.TabIndex = 11
        Me.Lbl_Gara_2.Text = "ID:001"
        Me.Lbl_Gara_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Gara
        '
        Me.lbl_Gara.BackColor = System.Drawing.Color.LightYellow
        Me.lbl_Gara.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Gara.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Gara.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Gara.Location = New System.Drawing.Point(71, 2)
        Me.lbl_Gara.Name = "lbl_Gara"
        Me.lbl_Gara.Size = New System.Drawing.Size(384, 26)
        Me.lbl_Gara.TabIndex = 0
        Me.lbl_Gara.Text = "Corsa :  100 Metri Maschile"
        '
        'b_Turno_RecordBattuto
        '
        Me.b_Turno_RecordBattuto.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Turno_RecordBattuto.Enabled = False
        Me.b_Turno_RecordBattuto.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Turno_RecordBattuto.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Turno_RecordBattuto.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Turno_RecordBattuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Turno_RecordBattuto.Location = New System.Drawing.Point(0, 62)
        Me.b_Turno_RecordBattuto.Name = "b_Turno_RecordBattuto"
        Me.b_Turno_RecordBattuto.Size = New System.Drawing.Size(215, 21)
        Me.b_Turno_RecordBattuto.TabIndex = 16
        Me.b_Turno_RecordBattuto.Text = "Record Battuto"
        Me.b_Turno_RecordBattuto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Turno_RecordBattuto.UseVisualStyleBackColor = True
        Me.b_Turno_RecordBattuto.Visible = False
        '
        'P_GrigliaAtleti
        '
        Me.P_GrigliaAtleti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_GrigliaAtleti.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.P_GrigliaAtleti.Controls.Add(Me.Grd_Atleti)
        Me.P_GrigliaAtleti.Location = New System.Drawing.Point(226, 72)
        Me.P_GrigliaAtleti.Name = "P_GrigliaAtleti"
        Me.P_GrigliaAtleti.Size = New System.Drawing.Size(622, 426)
        Me.P_GrigliaAtleti.TabIndex = 8
        '
        'Grd_Atleti
        '
        Me.Grd_Atleti.AllowUserToAddRows = False
        Me.Grd_Atleti.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightYellow
        Me.Grd_Atleti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.Grd_Atleti.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        Me.Grd_Atleti.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd_Atleti.CausesValidation = False
        Me.Grd_Atleti.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.Grd_Atleti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grd_Atleti.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Pettorale, Me.Grd_Atleti_Posizione, Me.Atleta, Me.Grd_Atleti_Squadra, Me.Risultati, Me.Classifica})
        Me.Grd_Atleti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grd_Atleti.Location = New System.Drawing.Point(0, 0)
        Me.Grd_Atleti.Name = "Grd_Atleti"
        Me.Grd_Atleti.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.PapayaWhip
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Atleti.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grd_Atleti.RowHeadersVisible = False
        Me.Grd_Atleti.RowHeadersWidth = 50
        Me.Grd_Atleti.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Grd_Atleti.Size = New System.Drawing.Size(622, 426)
        Me.Grd_Atleti.TabIndex = 13
        '
        'Pettorale
        '
        Me.Pettorale.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Pettorale.FillWeight = 12.0!
        Me.Pettorale.HeaderText = "Pettorale"
        Me.Pettorale.Name = "Pettorale"
        Me.Pettorale.ReadOnly = True
        '
        'Grd_Atleti_Posizione
        '
        Me.Grd_Atleti_Posizione.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Grd_Atleti_Posizione.FillWeight = 12.0!
        Me.Grd_Atleti_Posizione.HeaderText = "Posizione"
        Me.Grd_Atleti_Posizione.Name = "Grd_Atleti_Posizione"
        Me.Grd_Atleti_Posizione.ReadOnly = True
        '
        'Atleta
        '
        Me.Atleta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Atleta.FillWeight = 60.0!
        Me.Atleta.HeaderText = "Atleta"
        Me.Atleta.Name = "Atleta"
        Me.Atleta.ReadOnly = True
        '
        'Grd_Atleti_Squadra
        '
        Me.Grd_Atleti_Squadra.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Grd_Atleti_Squadra.FillWeight = 40.0!
        Me.Grd_Atleti_Squadra.HeaderText = "Squadra"
        Me.Grd_Atleti_Squadra.Name = "Grd_Atleti_Squadra"
        Me.Grd_Atleti_Squadra.ReadOnly = True
        '
        'Risultati
        '
        Me.Risultati.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Risultati.FillWeight = 18.0!
        Me.Risultati.HeaderText = "Risultati"
        Me.Risultati.Name = "Risultati"
        Me.Risultati.ReadOnly = True
        '
        'Classifica
        '
        Me.Classifica.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Classifica.FillWeight = 12.0!
        Me.Classifica.HeaderText = "Classifica"
        Me.Classifica.Name = "Classifica"
        Me.Classifica.ReadOnly = True
        '
        'p_Left
        '
        Me.p_Left.Controls.Add(Me.P_Turno)
        Me.p_Left.Location = New System.Drawing.Point(0, 72)
        Me.p_Left.Name = "p_Left"
        Me.p_Left.Size = New System.Drawing.Size(225, 241)
        Me.p_Left.TabIndex = 10
        '
        'P_Turno
        '
        Me.P_Turno.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.P_Turno.Controls.Add(Me.b_Turno_Box_Presentazione)
        Me.P_Turno.Controls.Add(Me.Lst_Turni)
        Me.P_Turno.Controls.Add(Me.b_Turno_Presentazione)
        Me.P_Turno.Controls.Add(Me.b_Turno_Risultato)
        Me.P_Turno.Location = New System.Drawing.Point(3, 0)
        Me.P_Turno.Name = "P_Turno"
        Me.P_Turno.Size = New System.Drawing.Size(220, 238)
        Me.P_Turno.TabIndex = 10
        '
        'b_Turno_Box_Presentazione
        '
        Me.b_Turno_Box_Presentazione.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Turno_Box_Presentazione.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Turno_Box_Presentazione.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Turno_Box_Presentazione.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Turno_Box_Presentazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Turno_Box_Presentazione.Image = CType(resources.GetObject("b_Turno_Box_Presentazione.Image"), System.Drawing.Image)
        Me.b_Turno_Box_Presentazione.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.b_Turno_Box_Presentazione.Location = New System.Drawing.Point(71, 199)
        Me.b_Turno_Box_Presentazione.Name = "b_Turno_Box_Presentazione"
        Me.b_Turno_Box_Presentazione.Size = New System.Drawing.Size(73, 36)
        Me.b_Turno_Box_Presentazione.TabIndex = 16
        Me.b_Turno_Box_Presentazione.Text = "Box Turno"
        Me.b_Turno_Box_Presentazione.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Turno_Box_Presentazione.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Turno_Box_Presentazione.UseVisualStyleBackColor = True
        '
        'Lst_Turni
        '
        Me.Lst_Turni.BackColor = System.Drawing.Color.Cornsilk
        Me.Lst_Turni.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Lst_Turni.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Lst_Turni.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lst_Turni.FormattingEnabled = True
        Me.Lst_Turni.ItemHeight = 16
        Me.Lst_Turni.Location = New System.Drawing.Point(4, 1)
        Me.Lst_Turni.Name = "Lst_Turni"
        Me.Lst_Turni.Size = New System.Drawing.Size(215, 192)
        Me.Lst_Turni.TabIndex = 15
        '
        'b_Turno_Presentazione
        '
        Me.b_Turno_Presentazione.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Turno_Presentazione.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Turno_Presentazione.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Turno_Presentazione.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Turno_Presentazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Turno_Presentazione.Image = CType(resources.GetObject("b_Turno_Presentazione.Image"), System.Drawing.Image)
        Me.b_Turno_Presentazione.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.b_Turno_Presentazione.Location = New System.Drawing.Point(3, 199)
        Me.b_Turno_Presentazione.Name = "b_Turno_Presentazione"
        Me.b_Turno_Presentazione.Size = New System.Drawing.Size(66, 36)
        Me.b_Turno_Presentazione.TabIndex = 13
        Me.b_Turno_Presentazione.Text = "Pres. Turno"
        Me.b_Turno_Presentazione.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Turno_Presentazione.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Turno_Presentazione.UseVisualStyleBackColor = True
        '
        'b_Turno_Risultato
        '
        Me.b_Turno_Risultato.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Turno_Risultato.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Turno_Risultato.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Turno_Risultato.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Turno_Risultato.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Turno_Risultato.Image = CType(resources.GetObject("b_Turno_Risultato.Image"), System.Drawing.Image)
        Me.b_Turno_Risultato.Location = New System.Drawing.Point(146, 199)
        Me.b_Turno_Risultato.Name = "b_Turno_Risultato"
        Me.b_Turno_Risultato.Size = New System.Drawing.Size(72, 36)
        Me.b_Turno_Risultato.TabIndex = 14
        Me.b_Turno_Risultato.Text = "Risultato Turno"
        Me.b_Turno_Risultato.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.b_Turno_Risultato.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Turno_Risultato.UseVisualStyleBackColor = True
        '
        'tmr
        '
        Me.tmr.Interval = 60000
        '
        'Records
        '
        Me.Records.Controls.Add(Me.ClearVideo)
        Me.Records.Controls.Add(Me.Ck_RK)
        Me.Records.Controls.Add(Me.lbl_RK3)
        Me.Records.Controls.Add(Me.lbl_RK2)
        Me.Records.Controls.Add(Me.b_Turno_RecordBattuto)
        Me.Records.Controls.Add(Me.lbl_RK1)
        Me.Records.Controls.Add(Me.CK_RK3)
        Me.Records.Controls.Add(Me.CK_RK2)
        Me.Records.Controls.Add(Me.ck_RK1)
        Me.Records.Controls.Add(Me.lbl_3)
        Me.Records.Controls.Add(Me.lbl_2)
        Me.Records.Controls.Add(Me.lbl_1)
        Me.Records.Location = New System.Drawing.Point(4, 403)
        Me.Records.Name = "Records"
        Me.Records.Size = New System.Drawing.Size(223, 88)
        Me.Records.TabIndex = 11
        Me.Records.TabStop = False
        Me.Records.Text = "Records"
        '
        'ClearVideo
        '
        Me.ClearVideo.Image = CType(resources.GetObject("ClearVideo.Image"), System.Drawing.Image)
        Me.ClearVideo.Location = New System.Drawing.Point(0, 37)
        Me.ClearVideo.Name = "ClearVideo"
        Me.ClearVideo.Size = New System.Drawing.Size(68, 24)
        Me.ClearVideo.TabIndex = 28
        Me.ClearVideo.Text = "&Clear"
        Me.ClearVideo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ClearVideo.UseVisualStyleBackColor = True
        '
        'Ck_RK
        '
        Me.Ck_RK.Appearance = System.Windows.Forms.Appearance.Button
        Me.Ck_RK.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Ck_RK.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Ck_RK.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Ck_RK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ck_RK.Location = New System.Drawing.Point(1, 15)
        Me.Ck_RK.Name = "Ck_RK"
        Me.Ck_RK.Size = New System.Drawing.Size(65, 22)
        Me.Ck_RK.TabIndex = 27
        Me.Ck_RK.Text = "RK ALL"
        Me.Ck_RK.UseVisualStyleBackColor = True
        '
        'lbl_RK3
        '
        Me.lbl_RK3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lbl_RK3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_RK3.ForeColor = System.Drawing.Color.Black
        Me.lbl_RK3.Location = New System.Drawing.Point(130, 45)
        Me.lbl_RK3.Name = "lbl_RK3"
        Me.lbl_RK3.Size = New System.Drawing.Size(54, 16)
        Me.lbl_RK3.TabIndex = 5
        '
        'lbl_RK2
        '
        Me.lbl_RK2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lbl_RK2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_RK2.ForeColor = System.Drawing.Color.Black
        Me.lbl_RK2.Location = New System.Drawing.Point(130, 27)
        Me.lbl_RK2.Name = "lbl_RK2"
        Me.lbl_RK2.Size = New System.Drawing.Size(54, 16)
        Me.lbl_RK2.TabIndex = 4
        '
        'lbl_RK1
        '
        Me.lbl_RK1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lbl_RK1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_RK1.ForeColor = System.Drawing.Color.Black
        Me.lbl_RK1.Location = New System.Drawing.Point(130, 9)
        Me.lbl_RK1.Name = "lbl_RK1"
        Me.lbl_RK1.Size = New System.Drawing.Size(54, 16)
        Me.lbl_RK1.TabIndex = 3
        '
        'CK_RK3
        '
        Me.CK_RK3.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_RK3.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_RK3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_RK3.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_RK3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_RK3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_RK3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CK_RK3.Location = New System.Drawing.Point(182, 44)
        Me.CK_RK3.Name = "CK_RK3"
        Me.CK_RK3.Size = New System.Drawing.Size(32, 17)
        Me.CK_RK3.TabIndex = 26
        Me.CK_RK3.Text = "View"
        Me.CK_RK3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CK_RK3.UseVisualStyleBackColor = True
        '
        'CK_RK2
        '
        Me.CK_RK2.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_RK2.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_RK2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_RK2.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_RK2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_RK2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_RK2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CK_RK2.Location = New System.Drawing.Point(182, 26)
        Me.CK_RK2.Name = "CK_RK2"
        Me.CK_RK2.Size = New System.Drawing.Size(32, 17)
        Me.CK_RK2.TabIndex = 25
        Me.CK_RK2.Text = "View"
        Me.CK_RK2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CK_RK2.UseVisualStyleBackColor = True
        '
        'ck_RK1
        '
        Me.ck_RK1.Appearance = System.Windows.Forms.Appearance.Button
        Me.ck_RK1.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.ck_RK1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.ck_RK1.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ck_RK1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ck_RK1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ck_RK1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ck_RK1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ck_RK1.Location = New System.Drawing.Point(182, 8)
        Me.ck_RK1.Name = "ck_RK1"
        Me.ck_RK1.Size = New System.Drawing.Size(32, 17)
        Me.ck_RK1.TabIndex = 24
        Me.ck_RK1.Text = "View"
        Me.ck_RK1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ck_RK1.UseVisualStyleBackColor = True
        '
        'lbl_3
        '
        Me.lbl_3.ForeColor = System.Drawing.Color.Black
        Me.lbl_3.Location = New System.Drawing.Point(81, 48)
        Me.lbl_3.Name = "lbl_3"
        Me.lbl_3.Size = New System.Drawing.Size(44, 16)
        Me.lbl_3.TabIndex = 2
        Me.lbl_3.Text = "WRMM"
        '
        'lbl_2
        '
        Me.lbl_2.ForeColor = System.Drawing.Color.Black
        Me.lbl_2.Location = New System.Drawing.Point(81, 30)
        Me.lbl_2.Name = "lbl_2"
        Me.lbl_2.Size = New System.Drawing.Size(44, 16)
        Me.lbl_2.TabIndex = 1
        Me.lbl_2.Text = "WRMM"
        '
        'lbl_1
        '
        Me.lbl_1.ForeColor = System.Drawing.Color.Black
        Me.lbl_1.Location = New System.Drawing.Point(81, 12)
        Me.lbl_1.Name = "lbl_1"
        Me.lbl_1.Size = New System.Drawing.Size(44, 16)
        Me.lbl_1.TabIndex = 0
        Me.lbl_1.Text = "WRMM"
        '
        'TabGaraBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.p_Left)
        Me.Controls.Add(Me.P_GrigliaAtleti)
        Me.Controls.Add(Me.P_Gara)
        Me.Controls.Add(Me.Records)
        Me.Name = "TabGaraBase"
        Me.Size = New System.Drawing.Size(850, 498)
        Me.P_Gara.ResumeLayout(False)
        Me.P_Gara.PerformLayout()
        Me.P_Podio.ResumeLayout(False)
        Me.P_Podio.PerformLayout()
        CType(Me.Grd_Podio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P_GrigliaAtleti.ResumeLayout(False)
        CType(Me.Grd_Atleti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.p_Left.ResumeLayout(False)
        Me.P_Turno.ResumeLayout(False)
        Me.Records.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents P_Gara As System.Windows.Forms.Panel
    Friend WithEvents lbl_Gara As System.Windows.Forms.Label
    Friend WithEvents P_GrigliaAtleti As System.Windows.Forms.Panel
    Friend WithEvents Lbl_Gara_2 As System.Windows.Forms.Label
    Friend WithEvents b_Gara_Risultato As System.Windows.Forms.CheckBox
    Friend WithEvents b_Gara_P As System.Windows.Forms.CheckBox
    Friend WithEvents Grd_Atleti As System.Windows.Forms.DataGridView
    Friend WithEvents p_Left As System.Windows.Forms.Panel
    Friend WithEvents P_Turno As System.Windows.Forms.Panel
    Friend WithEvents b_Turno_Risultato As System.Windows.Forms.CheckBox
    Friend WithEvents b_Turno_Presentazione As System.Windows.Forms.CheckBox
    Friend WithEvents b_Turno_RecordBattuto As System.Windows.Forms.CheckBox
    Friend WithEvents Lst_Turni As System.Windows.Forms.ListBox
    Friend WithEvents P_Podio As System.Windows.Forms.Panel
    Friend WithEvents lbl_Premiati As System.Windows.Forms.Label
    Friend WithEvents Numero_Premiati As System.Windows.Forms.TextBox
    Friend WithEvents b_GARA_Podio As System.Windows.Forms.CheckBox
    Friend WithEvents Grd_Podio As System.Windows.Forms.DataGridView
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents Agg_Automatico As System.Windows.Forms.CheckBox
    Friend WithEvents tmr As System.Windows.Forms.Timer
    Friend WithEvents Tmr_Interval As System.Windows.Forms.DomainUpDown
    Friend WithEvents ck_Inno As System.Windows.Forms.CheckBox
    Friend WithEvents b_Gara_A As System.Windows.Forms.CheckBox
    Friend WithEvents Podio_Posizione As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Podio_Atleta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Podio_Risultati As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPettorale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pettorale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Grd_Atleti_Posizione As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Atleta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Grd_Atleti_Squadra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Risultati As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Classifica As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Records As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_RK1 As System.Windows.Forms.Label
    Friend WithEvents lbl_3 As System.Windows.Forms.Label
    Friend WithEvents lbl_2 As System.Windows.Forms.Label
    Friend WithEvents lbl_1 As System.Windows.Forms.Label
    Friend WithEvents lbl_RK3 As System.Windows.Forms.Label
    Friend WithEvents lbl_RK2 As System.Windows.Forms.Label
    Friend WithEvents CK_RK3 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_RK2 As System.Windows.Forms.CheckBox
    Friend WithEvents ck_RK1 As System.Windows.Forms.CheckBox
    Friend WithEvents Ck_RK As System.Windows.Forms.CheckBox
    Friend WithEvents ClearVideo As System.Windows.Forms.Button
    Friend WithEvents b_Turno_Box_Presentazione As System.Windows.Forms.CheckBox
    Friend WithEvents b_Gara_Pres As System.Windows.Forms.CheckBox

End Class

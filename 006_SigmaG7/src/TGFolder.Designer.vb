<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TGFolder
    Inherits Sigma_G7.TGBase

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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TGFolder))
        Me.Tab_NAthlon = New CtlTabEx()
        Me.lbl_Premiati = New System.Windows.Forms.Label()
        Me.Numero_Premiati = New System.Windows.Forms.TextBox()
        Me.b_GARA_Podio = New System.Windows.Forms.CheckBox()
        Me.Grd_Podio = New System.Windows.Forms.DataGridView()
        Me.Podio_Pettorale = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Podio_Posizione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Podio_Atleta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Podio_Squadra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Podio_Risultati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.P_Gara = New System.Windows.Forms.Panel()
        Me.P_Podio = New System.Windows.Forms.Panel()
        Me.ck_inno = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Grd_Podio_P = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.partecipante = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.b_Turno_RecordBattuto = New System.Windows.Forms.CheckBox()
        Me.b_Gara_Risultato = New System.Windows.Forms.CheckBox()
        Me.b_Gara_P = New System.Windows.Forms.CheckBox()
        Me.Lbl_Gara_2 = New System.Windows.Forms.Label()
        Me.lbl_Gara = New System.Windows.Forms.Label()
        CType(Me.Grd_Podio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P_Gara.SuspendLayout()
        Me.P_Podio.SuspendLayout()
        CType(Me.Grd_Podio_P, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tab_NAthlon
        '
        Me.Tab_NAthlon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Tab_NAthlon.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.Tab_NAthlon.ItemSize = New System.Drawing.Size(150, 25)
        Me.Tab_NAthlon.Location = New System.Drawing.Point(0, 108)
        Me.Tab_NAthlon.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Tab_NAthlon.Multiline = True
        Me.Tab_NAthlon.Name = "Tab_NAthlon"
        Me.Tab_NAthlon.SelectedIndex = 0
        Me.Tab_NAthlon.Size = New System.Drawing.Size(1524, 749)
        Me.Tab_NAthlon.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.Tab_NAthlon.TabIndex = 2
        '
        'lbl_Premiati
        '
        Me.lbl_Premiati.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_Premiati.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Premiati.Location = New System.Drawing.Point(6, 36)
        Me.lbl_Premiati.Name = "lbl_Premiati"
        Me.lbl_Premiati.Size = New System.Drawing.Size(55, 20)
        Me.lbl_Premiati.TabIndex = 22
        Me.lbl_Premiati.Text = "Premiati"
        '
        'Numero_Premiati
        '
        Me.Numero_Premiati.BackColor = System.Drawing.SystemColors.Info
        Me.Numero_Premiati.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Numero_Premiati.Location = New System.Drawing.Point(61, 36)
        Me.Numero_Premiati.MaxLength = 1
        Me.Numero_Premiati.Name = "Numero_Premiati"
        Me.Numero_Premiati.Size = New System.Drawing.Size(16, 26)
        Me.Numero_Premiati.TabIndex = 21
        Me.Numero_Premiati.Text = "3"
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
        Me.b_GARA_Podio.Location = New System.Drawing.Point(5, 57)
        Me.b_GARA_Podio.Name = "b_GARA_Podio"
        Me.b_GARA_Podio.Size = New System.Drawing.Size(71, 22)
        Me.b_GARA_Podio.TabIndex = 20
        Me.b_GARA_Podio.Text = "Podio"
        Me.b_GARA_Podio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_GARA_Podio.UseVisualStyleBackColor = True
        '
        'Grd_Podio
        '
        Me.Grd_Podio.AllowUserToAddRows = False
        Me.Grd_Podio.AllowUserToDeleteRows = False
        Me.Grd_Podio.AllowUserToResizeRows = False
        Me.Grd_Podio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd_Podio.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.Grd_Podio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grd_Podio.ColumnHeadersVisible = False
        Me.Grd_Podio.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Podio_Pettorale, Me.Podio_Posizione, Me.Podio_Atleta, Me.Podio_Squadra, Me.Podio_Risultati})
        Me.Grd_Podio.Location = New System.Drawing.Point(80, 3)
        Me.Grd_Podio.Name = "Grd_Podio"
        Me.Grd_Podio.RowHeadersWidth = 62
        Me.Grd_Podio.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.Grd_Podio.Size = New System.Drawing.Size(373, 76)
        Me.Grd_Podio.TabIndex = 19
        '
        'Podio_Pettorale
        '
        Me.Podio_Pettorale.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Podio_Pettorale.DividerWidth = 1
        Me.Podio_Pettorale.HeaderText = "Pettorale"
        Me.Podio_Pettorale.MinimumWidth = 8
        Me.Podio_Pettorale.Name = "Podio_Pettorale"
        Me.Podio_Pettorale.Width = 55
        '
        'Podio_Posizione
        '
        Me.Podio_Posizione.HeaderText = "Posizione"
        Me.Podio_Posizione.MinimumWidth = 8
        Me.Podio_Posizione.Name = "Podio_Posizione"
        Me.Podio_Posizione.Width = 55
        '
        'Podio_Atleta
        '
        Me.Podio_Atleta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Podio_Atleta.FillWeight = 60.0!
        Me.Podio_Atleta.HeaderText = "Atleta"
        Me.Podio_Atleta.MinimumWidth = 8
        Me.Podio_Atleta.Name = "Podio_Atleta"
        Me.Podio_Atleta.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Podio_Atleta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Podio_Squadra
        '
        Me.Podio_Squadra.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Podio_Squadra.FillWeight = 40.0!
        Me.Podio_Squadra.HeaderText = "Squadra"
        Me.Podio_Squadra.MinimumWidth = 8
        Me.Podio_Squadra.Name = "Podio_Squadra"
        Me.Podio_Squadra.ReadOnly = True
        '
        'Podio_Risultati
        '
        Me.Podio_Risultati.HeaderText = "Risultati"
        Me.Podio_Risultati.MinimumWidth = 8
        Me.Podio_Risultati.Name = "Podio_Risultati"
        Me.Podio_Risultati.ReadOnly = True
        Me.Podio_Risultati.Width = 55
        '
        'P_Gara
        '
        Me.P_Gara.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Gara.BackColor = System.Drawing.Color.Bisque
        Me.P_Gara.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Gara.Controls.Add(Me.P_Podio)
        Me.P_Gara.Controls.Add(Me.b_Turno_RecordBattuto)
        Me.P_Gara.Controls.Add(Me.b_Gara_Risultato)
        Me.P_Gara.Controls.Add(Me.b_Gara_P)
        Me.P_Gara.Controls.Add(Me.Lbl_Gara_2)
        Me.P_Gara.Controls.Add(Me.lbl_Gara)
        Me.P_Gara.Location = New System.Drawing.Point(0, 0)
        Me.P_Gara.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.P_Gara.Name = "P_Gara"
        Me.P_Gara.Size = New System.Drawing.Size(1523, 108)
        Me.P_Gara.TabIndex = 8
        '
        'P_Podio
        '
        Me.P_Podio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Podio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Podio.Controls.Add(Me.ck_inno)
        Me.P_Podio.Controls.Add(Me.Label1)
        Me.P_Podio.Controls.Add(Me.TextBox1)
        Me.P_Podio.Controls.Add(Me.CheckBox1)
        Me.P_Podio.Controls.Add(Me.Grd_Podio_P)
        Me.P_Podio.Location = New System.Drawing.Point(687, -2)
        Me.P_Podio.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.P_Podio.Name = "P_Podio"
        Me.P_Podio.Size = New System.Drawing.Size(833, 104)
        Me.P_Podio.TabIndex = 19
        '
        'ck_inno
        '
        Me.ck_inno.Appearance = System.Windows.Forms.Appearance.Button
        Me.ck_inno.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ck_inno.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.ck_inno.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ck_inno.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ck_inno.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.ck_inno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ck_inno.Image = My.Resources.Resources.note
        Me.ck_inno.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ck_inno.Location = New System.Drawing.Point(8, 3)
        Me.ck_inno.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ck_inno.Name = "ck_inno"
        Me.ck_inno.Size = New System.Drawing.Size(106, 32)
        Me.ck_inno.TabIndex = 23
        Me.ck_inno.Text = "Inno"
        Me.ck_inno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ck_inno.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(8, 37)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 30)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Premiati"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Info
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(90, 37)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox1.MaxLength = 1
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(23, 26)
        Me.TextBox1.TabIndex = 21
        Me.TextBox1.Text = "3"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckBox1
        '
        Me.CheckBox1.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox1.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CheckBox1.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CheckBox1.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CheckBox1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox1.Image = My.Resources.Resources.podio
        Me.CheckBox1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox1.Location = New System.Drawing.Point(8, 66)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(106, 34)
        Me.CheckBox1.TabIndex = 20
        Me.CheckBox1.Tag = ""
        Me.CheckBox1.Text = "Podio"
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Grd_Podio_P
        '
        Me.Grd_Podio_P.AllowUserToAddRows = False
        Me.Grd_Podio_P.AllowUserToDeleteRows = False
        Me.Grd_Podio_P.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightYellow
        Me.Grd_Podio_P.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.Grd_Podio_P.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd_Podio_P.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader
        Me.Grd_Podio_P.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.Grd_Podio_P.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd_Podio_P.CausesValidation = False
        Me.Grd_Podio_P.ColumnHeadersHeight = 17
        Me.Grd_Podio_P.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grd_Podio_P.ColumnHeadersVisible = False
        Me.Grd_Podio_P.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn5, Me.partecipante})
        Me.Grd_Podio_P.Location = New System.Drawing.Point(120, 0)
        Me.Grd_Podio_P.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grd_Podio_P.Name = "Grd_Podio_P"
        Me.Grd_Podio_P.RowHeadersVisible = False
        Me.Grd_Podio_P.RowHeadersWidth = 62
        Me.Grd_Podio_P.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Grd_Podio_P.Size = New System.Drawing.Size(720, 108)
        Me.Grd_Podio_P.TabIndex = 19
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.FillWeight = 12.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Posizione"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Atleta"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn5.FillWeight = 27.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Risultati"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'partecipante
        '
        Me.partecipante.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.partecipante.FillWeight = 1.0!
        Me.partecipante.HeaderText = "Column1"
        Me.partecipante.MinimumWidth = 8
        Me.partecipante.Name = "partecipante"
        Me.partecipante.Visible = False
        '
        'b_Turno_RecordBattuto
        '
        Me.b_Turno_RecordBattuto.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Turno_RecordBattuto.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Turno_RecordBattuto.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Turno_RecordBattuto.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Turno_RecordBattuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Turno_RecordBattuto.Location = New System.Drawing.Point(336, 46)
        Me.b_Turno_RecordBattuto.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.b_Turno_RecordBattuto.Name = "b_Turno_RecordBattuto"
        Me.b_Turno_RecordBattuto.Size = New System.Drawing.Size(159, 55)
        Me.b_Turno_RecordBattuto.TabIndex = 16
        Me.b_Turno_RecordBattuto.Tag = ""
        Me.b_Turno_RecordBattuto.Text = "RECORD Battuto"
        Me.b_Turno_RecordBattuto.UseVisualStyleBackColor = True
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
        Me.b_Gara_Risultato.Location = New System.Drawing.Point(168, 46)
        Me.b_Gara_Risultato.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.b_Gara_Risultato.Name = "b_Gara_Risultato"
        Me.b_Gara_Risultato.Size = New System.Drawing.Size(159, 55)
        Me.b_Gara_Risultato.TabIndex = 13
        Me.b_Gara_Risultato.Tag = ""
        Me.b_Gara_Risultato.Text = "Classifica"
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
        Me.b_Gara_P.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.b_Gara_P.Location = New System.Drawing.Point(3, 46)
        Me.b_Gara_P.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.b_Gara_P.Name = "b_Gara_P"
        Me.b_Gara_P.Size = New System.Drawing.Size(159, 55)
        Me.b_Gara_P.TabIndex = 12
        Me.b_Gara_P.Tag = ""
        Me.b_Gara_P.Text = "Presentazione GARA"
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
        Me.Lbl_Gara_2.Location = New System.Drawing.Point(2, 3)
        Me.Lbl_Gara_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Gara_2.Name = "Lbl_Gara_2"
        Me.Lbl_Gara_2.Size = New System.Drawing.Size(101, 37)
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
        Me.lbl_Gara.Location = New System.Drawing.Point(106, 3)
        Me.lbl_Gara.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Gara.Name = "lbl_Gara"
        Me.lbl_Gara.Size = New System.Drawing.Size(575, 37)
        Me.lbl_Gara.TabIndex = 0
        Me.lbl_Gara.Text = "Corsa :  100 Metri Maschile"
        '
        'TGFolder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Desktop
        Me.Controls.Add(Me.P_Gara)
        Me.Controls.Add(Me.Tab_NAthlon)
        Me.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.Name = "TGFolder"
        Me.Size = New System.Drawing.Size(1524, 857)
        CType(Me.Grd_Podio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P_Gara.ResumeLayout(False)
        Me.P_Podio.ResumeLayout(False)
        Me.P_Podio.PerformLayout()
        CType(Me.Grd_Podio_P, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tab_NAthlon As CtlTabEx
    Friend WithEvents lbl_Premiati As System.Windows.Forms.Label
    Friend WithEvents Numero_Premiati As System.Windows.Forms.TextBox
    Friend WithEvents b_GARA_Podio As System.Windows.Forms.CheckBox
    Friend WithEvents Grd_Podio As System.Windows.Forms.DataGridView
    Friend WithEvents Podio_Pettorale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Podio_Posizione As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Podio_Atleta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Podio_Squadra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Podio_Risultati As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents P_Gara As System.Windows.Forms.Panel
    Friend WithEvents P_Podio As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Grd_Podio_P As System.Windows.Forms.DataGridView
    Friend WithEvents b_Turno_RecordBattuto As System.Windows.Forms.CheckBox
    Friend WithEvents b_Gara_Risultato As System.Windows.Forms.CheckBox
    Friend WithEvents b_Gara_P As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_Gara_2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Gara As System.Windows.Forms.Label
    Friend WithEvents ck_inno As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents partecipante As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

Partial Public Class MainForm
    Inherits Form
#Region "Designer"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.P_Bottom_Cmds = New System.Windows.Forms.Panel()
        Me.PagePrev = New System.Windows.Forms.Button()
        Me.ClearVideo = New System.Windows.Forms.Button()
        Me.PageNext = New System.Windows.Forms.Button()
        Me.P_CustomButtons = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CK_Free00 = New System.Windows.Forms.CheckBox()
        Me.CK_Free09 = New System.Windows.Forms.CheckBox()
        Me.CK_Free08 = New System.Windows.Forms.CheckBox()
        Me.CK_Free07 = New System.Windows.Forms.CheckBox()
        Me.CK_Free06 = New System.Windows.Forms.CheckBox()
        Me.CK_Free05 = New System.Windows.Forms.CheckBox()
        Me.CK_Free04 = New System.Windows.Forms.CheckBox()
        Me.CK_Free03 = New System.Windows.Forms.CheckBox()
        Me.CK_Free02 = New System.Windows.Forms.CheckBox()
        Me.CK_Free01 = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.CK_Free10 = New System.Windows.Forms.CheckBox()
        Me.CK_Free19 = New System.Windows.Forms.CheckBox()
        Me.CK_Free18 = New System.Windows.Forms.CheckBox()
        Me.CK_Free17 = New System.Windows.Forms.CheckBox()
        Me.CK_Free16 = New System.Windows.Forms.CheckBox()
        Me.CK_Free15 = New System.Windows.Forms.CheckBox()
        Me.CK_Free14 = New System.Windows.Forms.CheckBox()
        Me.CK_Free13 = New System.Windows.Forms.CheckBox()
        Me.CK_Free12 = New System.Windows.Forms.CheckBox()
        Me.CK_Free11 = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.CK_Free20 = New System.Windows.Forms.CheckBox()
        Me.CK_Free29 = New System.Windows.Forms.CheckBox()
        Me.CK_Free28 = New System.Windows.Forms.CheckBox()
        Me.CK_Free27 = New System.Windows.Forms.CheckBox()
        Me.CK_Free26 = New System.Windows.Forms.CheckBox()
        Me.CK_Free25 = New System.Windows.Forms.CheckBox()
        Me.CK_Free24 = New System.Windows.Forms.CheckBox()
        Me.CK_Free23 = New System.Windows.Forms.CheckBox()
        Me.CK_Free22 = New System.Windows.Forms.CheckBox()
        Me.CK_Free21 = New System.Windows.Forms.CheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.CK_Free30 = New System.Windows.Forms.CheckBox()
        Me.CK_Free39 = New System.Windows.Forms.CheckBox()
        Me.CK_Free38 = New System.Windows.Forms.CheckBox()
        Me.CK_Free37 = New System.Windows.Forms.CheckBox()
        Me.CK_Free36 = New System.Windows.Forms.CheckBox()
        Me.CK_Free35 = New System.Windows.Forms.CheckBox()
        Me.CK_Free34 = New System.Windows.Forms.CheckBox()
        Me.CK_Free33 = New System.Windows.Forms.CheckBox()
        Me.CK_Free32 = New System.Windows.Forms.CheckBox()
        Me.CK_Free31 = New System.Windows.Forms.CheckBox()
        Me.btn_text_next = New System.Windows.Forms.Button()
        Me.btn_Text_Prec = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmb_TemplateName_Immediate = New System.Windows.Forms.ComboBox()
        Me.Text_Immediate = New System.Windows.Forms.TextBox()
        Me.CK_Show_Immediate = New System.Windows.Forms.CheckBox()
        Me.P_VideoCtrl = New System.Windows.Forms.Panel()
        Me.ck_ShowGiro = New System.Windows.Forms.CheckBox()
        Me.lblCalcolo = New System.Windows.Forms.Label()
        Me.lblDistanza = New System.Windows.Forms.Label()
        Me.LblMillisec = New System.Windows.Forms.Label()
        Me.B_capture_properties = New System.Windows.Forms.Button()
        Me.lb_CronGara = New System.Windows.Forms.Label()
        Me.CK_MostraBIGCron = New System.Windows.Forms.CheckBox()
        Me.ShowhideCron = New System.Windows.Forms.CheckBox()
        Me.CK_Enable_Capture = New System.Windows.Forms.CheckBox()
        Me.Enable_Confirm = New System.Windows.Forms.CheckBox()
        Me.p_TabGare = New System.Windows.Forms.Panel()
        Me.btn_refreshManifestazione = New System.Windows.Forms.Button()
        Me.ck_Inno = New System.Windows.Forms.CheckBox()
        Me.ck_Manifestazione_Podio = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Reset_Cron = New System.Windows.Forms.Button()
        Me.Cron_Timer = New System.Windows.Forms.Label()
        Me.Cron_RawData = New System.Windows.Forms.Label()
        Me.LinkCron = New System.Windows.Forms.CheckBox()
        Me.cmbTipoClassifica = New System.Windows.Forms.ComboBox()
        Me.RicaricaListaGare = New System.Windows.Forms.Button()
        Me.b_MANIFESTAZIONE_Medagliere = New System.Windows.Forms.CheckBox()
        Me.b_MANIFESTAZIONE_Risultato = New System.Windows.Forms.CheckBox()
        Me.b_MANIFESTAZIONE_Presentazione = New System.Windows.Forms.CheckBox()
        Me.P_Programma_Gare = New System.Windows.Forms.Panel()
        Me.CK_ProgrammaGare = New System.Windows.Forms.CheckBox()
        Me.IsPomeridiane = New System.Windows.Forms.CheckBox()
        Me.ListaGare = New System.Windows.Forms.DataGridView()
        Me.ListaGare_ck = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ListaGare_Ora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ListaGare_Gara = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsSmartList = New System.Windows.Forms.CheckBox()
        Me.l6 = New System.Windows.Forms.Label()
        Me.ComboGiornoGara = New System.Windows.Forms.ComboBox()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SlaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EXitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu_Opzioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.SigmaDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu_Opzioni_Video = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PosizioneEGrandezzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrasparenzaEColoreChiaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeyFillOptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CronometraggioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mainmenu_Opzioni_Preferenze = New System.Windows.Forms.ToolStripMenuItem()
        Me.TastiProgrammabiliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NumeroPremiatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinguaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzazioneRecordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PercorsoTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhotoFinishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinestreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinestraDiControlloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeyFillControlsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AiutoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GetMainCronTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabGare = New CtlTabEx()
        Me.CorsaSuStradaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_Bottom_Cmds.SuspendLayout()
        Me.P_CustomButtons.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.P_VideoCtrl.SuspendLayout()
        Me.p_TabGare.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.P_Programma_Gare.SuspendLayout()
        CType(Me.ListaGare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'P_Bottom_Cmds
        '
        Me.P_Bottom_Cmds.Controls.Add(Me.PagePrev)
        Me.P_Bottom_Cmds.Controls.Add(Me.ClearVideo)
        Me.P_Bottom_Cmds.Controls.Add(Me.PageNext)
        Me.P_Bottom_Cmds.Controls.Add(Me.P_CustomButtons)
        Me.P_Bottom_Cmds.Controls.Add(Me.P_VideoCtrl)
        Me.P_Bottom_Cmds.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_Bottom_Cmds.Location = New System.Drawing.Point(0, 593)
        Me.P_Bottom_Cmds.Name = "P_Bottom_Cmds"
        Me.P_Bottom_Cmds.Size = New System.Drawing.Size(992, 140)
        Me.P_Bottom_Cmds.TabIndex = 10
        '
        'PagePrev
        '
        Me.PagePrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PagePrev.Image = CType(resources.GetObject("PagePrev.Image"), System.Drawing.Image)
        Me.PagePrev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.PagePrev.Location = New System.Drawing.Point(753, 1)
        Me.PagePrev.Name = "PagePrev"
        Me.PagePrev.Size = New System.Drawing.Size(90, 34)
        Me.PagePrev.TabIndex = 22
        Me.PagePrev.Text = "Precedente"
        Me.PagePrev.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PagePrev.UseVisualStyleBackColor = True
        '
        'ClearVideo
        '
        Me.ClearVideo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClearVideo.Image = CType(resources.GetObject("ClearVideo.Image"), System.Drawing.Image)
        Me.ClearVideo.Location = New System.Drawing.Point(753, 68)
        Me.ClearVideo.Name = "ClearVideo"
        Me.ClearVideo.Size = New System.Drawing.Size(90, 70)
        Me.ClearVideo.TabIndex = 21
        Me.ClearVideo.Text = "&Clear Video"
        Me.ClearVideo.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ClearVideo.UseVisualStyleBackColor = True
        '
        'PageNext
        '
        Me.PageNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PageNext.Image = CType(resources.GetObject("PageNext.Image"), System.Drawing.Image)
        Me.PageNext.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.PageNext.Location = New System.Drawing.Point(753, 33)
        Me.PageNext.Name = "PageNext"
        Me.PageNext.Size = New System.Drawing.Size(90, 34)
        Me.PageNext.TabIndex = 23
        Me.PageNext.Text = "Successivo"
        Me.PageNext.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PageNext.UseVisualStyleBackColor = True
        '
        'P_CustomButtons
        '
        Me.P_CustomButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_CustomButtons.Controls.Add(Me.TabControl1)
        Me.P_CustomButtons.Controls.Add(Me.btn_text_next)
        Me.P_CustomButtons.Controls.Add(Me.btn_Text_Prec)
        Me.P_CustomButtons.Controls.Add(Me.Button1)
        Me.P_CustomButtons.Controls.Add(Me.cmb_TemplateName_Immediate)
        Me.P_CustomButtons.Controls.Add(Me.Text_Immediate)
        Me.P_CustomButtons.Controls.Add(Me.CK_Show_Immediate)
        Me.P_CustomButtons.Location = New System.Drawing.Point(0, 0)
        Me.P_CustomButtons.Name = "P_CustomButtons"
        Me.P_CustomButtons.Size = New System.Drawing.Size(751, 140)
        Me.P_CustomButtons.TabIndex = 20
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(-1, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(444, 140)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CK_Free00)
        Me.TabPage3.Controls.Add(Me.CK_Free09)
        Me.TabPage3.Controls.Add(Me.CK_Free08)
        Me.TabPage3.Controls.Add(Me.CK_Free07)
        Me.TabPage3.Controls.Add(Me.CK_Free06)
        Me.TabPage3.Controls.Add(Me.CK_Free05)
        Me.TabPage3.Controls.Add(Me.CK_Free04)
        Me.TabPage3.Controls.Add(Me.CK_Free03)
        Me.TabPage3.Controls.Add(Me.CK_Free02)
        Me.TabPage3.Controls.Add(Me.CK_Free01)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(436, 114)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "1"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CK_Free00
        '
        Me.CK_Free00.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free00.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free00.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free00.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free00.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free00.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free00.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free00.Location = New System.Drawing.Point(2, 2)
        Me.CK_Free00.Name = "CK_Free00"
        Me.CK_Free00.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free00.TabIndex = 17
        Me.CK_Free00.Text = "CheckBox0"
        Me.CK_Free00.UseVisualStyleBackColor = False
        '
        'CK_Free09
        '
        Me.CK_Free09.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free09.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free09.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free09.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free09.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free09.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free09.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free09.Location = New System.Drawing.Point(223, 94)
        Me.CK_Free09.Name = "CK_Free09"
        Me.CK_Free09.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free09.TabIndex = 16
        Me.CK_Free09.Text = "CheckBox9"
        Me.CK_Free09.UseVisualStyleBackColor = False
        '
        'CK_Free08
        '
        Me.CK_Free08.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free08.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free08.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free08.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free08.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free08.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free08.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free08.Location = New System.Drawing.Point(223, 71)
        Me.CK_Free08.Name = "CK_Free08"
        Me.CK_Free08.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free08.TabIndex = 15
        Me.CK_Free08.Text = "CheckBox8"
        Me.CK_Free08.UseVisualStyleBackColor = False
        '
        'CK_Free07
        '
        Me.CK_Free07.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free07.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free07.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free07.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free07.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free07.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free07.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free07.Location = New System.Drawing.Point(223, 48)
        Me.CK_Free07.Name = "CK_Free07"
        Me.CK_Free07.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free07.TabIndex = 14
        Me.CK_Free07.Text = "CheckBox7"
        Me.CK_Free07.UseVisualStyleBackColor = False
        '
        'CK_Free06
        '
        Me.CK_Free06.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free06.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free06.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free06.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free06.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free06.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free06.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free06.Location = New System.Drawing.Point(223, 25)
        Me.CK_Free06.Name = "CK_Free06"
        Me.CK_Free06.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free06.TabIndex = 13
        Me.CK_Free06.Text = "CheckBox6"
        Me.CK_Free06.UseVisualStyleBackColor = False
        '
        'CK_Free05
        '
        Me.CK_Free05.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free05.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free05.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free05.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free05.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free05.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free05.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free05.Location = New System.Drawing.Point(223, 2)
        Me.CK_Free05.Name = "CK_Free05"
        Me.CK_Free05.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free05.TabIndex = 12
        Me.CK_Free05.Text = "CheckBox5"
        Me.CK_Free05.UseVisualStyleBackColor = False
        '
        'CK_Free04
        '
        Me.CK_Free04.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free04.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free04.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free04.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free04.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free04.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free04.Location = New System.Drawing.Point(1, 94)
        Me.CK_Free04.Name = "CK_Free04"
        Me.CK_Free04.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free04.TabIndex = 11
        Me.CK_Free04.Text = "CheckBox4"
        Me.CK_Free04.UseVisualStyleBackColor = False
        '
        'CK_Free03
        '
        Me.CK_Free03.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free03.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free03.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free03.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free03.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free03.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free03.Location = New System.Drawing.Point(1, 71)
        Me.CK_Free03.Name = "CK_Free03"
        Me.CK_Free03.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free03.TabIndex = 10
        Me.CK_Free03.Text = "CheckBox3"
        Me.CK_Free03.UseVisualStyleBackColor = False
        '
        'CK_Free02
        '
        Me.CK_Free02.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free02.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free02.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free02.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free02.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free02.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free02.Location = New System.Drawing.Point(1, 48)
        Me.CK_Free02.Name = "CK_Free02"
        Me.CK_Free02.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free02.TabIndex = 9
        Me.CK_Free02.Text = "CheckBox2"
        Me.CK_Free02.UseVisualStyleBackColor = False
        '
        'CK_Free01
        '
        Me.CK_Free01.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free01.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free01.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free01.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free01.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free01.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free01.Location = New System.Drawing.Point(1, 25)
        Me.CK_Free01.Name = "CK_Free01"
        Me.CK_Free01.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free01.TabIndex = 8
        Me.CK_Free01.Text = "CheckBox1"
        Me.CK_Free01.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.CK_Free10)
        Me.TabPage4.Controls.Add(Me.CK_Free19)
        Me.TabPage4.Controls.Add(Me.CK_Free18)
        Me.TabPage4.Controls.Add(Me.CK_Free17)
        Me.TabPage4.Controls.Add(Me.CK_Free16)
        Me.TabPage4.Controls.Add(Me.CK_Free15)
        Me.TabPage4.Controls.Add(Me.CK_Free14)
        Me.TabPage4.Controls.Add(Me.CK_Free13)
        Me.TabPage4.Controls.Add(Me.CK_Free12)
        Me.TabPage4.Controls.Add(Me.CK_Free11)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(436, 114)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "2"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'CK_Free10
        '
        Me.CK_Free10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free10.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free10.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free10.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free10.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free10.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free10.Location = New System.Drawing.Point(1, 2)
        Me.CK_Free10.Name = "CK_Free10"
        Me.CK_Free10.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free10.TabIndex = 27
        Me.CK_Free10.Text = "CheckBox0"
        Me.CK_Free10.UseVisualStyleBackColor = False
        '
        'CK_Free19
        '
        Me.CK_Free19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free19.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free19.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free19.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free19.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free19.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free19.Location = New System.Drawing.Point(223, 92)
        Me.CK_Free19.Name = "CK_Free19"
        Me.CK_Free19.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free19.TabIndex = 26
        Me.CK_Free19.Text = "CheckBox9"
        Me.CK_Free19.UseVisualStyleBackColor = False
        '
        'CK_Free18
        '
        Me.CK_Free18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free18.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free18.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free18.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free18.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free18.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free18.Location = New System.Drawing.Point(223, 70)
        Me.CK_Free18.Name = "CK_Free18"
        Me.CK_Free18.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free18.TabIndex = 25
        Me.CK_Free18.Text = "CheckBox8"
        Me.CK_Free18.UseVisualStyleBackColor = False
        '
        'CK_Free17
        '
        Me.CK_Free17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free17.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free17.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free17.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free17.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free17.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free17.Location = New System.Drawing.Point(223, 48)
        Me.CK_Free17.Name = "CK_Free17"
        Me.CK_Free17.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free17.TabIndex = 24
        Me.CK_Free17.Text = "CheckBox7"
        Me.CK_Free17.UseVisualStyleBackColor = False
        '
        'CK_Free16
        '
        Me.CK_Free16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free16.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free16.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free16.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free16.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free16.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free16.Location = New System.Drawing.Point(223, 25)
        Me.CK_Free16.Name = "CK_Free16"
        Me.CK_Free16.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free16.TabIndex = 23
        Me.CK_Free16.Text = "CheckBox6"
        Me.CK_Free16.UseVisualStyleBackColor = False
        '
        'CK_Free15
        '
        Me.CK_Free15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free15.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free15.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free15.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free15.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free15.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free15.Location = New System.Drawing.Point(223, 2)
        Me.CK_Free15.Name = "CK_Free15"
        Me.CK_Free15.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free15.TabIndex = 22
        Me.CK_Free15.Text = "CheckBox5"
        Me.CK_Free15.UseVisualStyleBackColor = False
        '
        'CK_Free14
        '
        Me.CK_Free14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free14.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free14.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free14.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free14.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free14.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free14.Location = New System.Drawing.Point(1, 92)
        Me.CK_Free14.Name = "CK_Free14"
        Me.CK_Free14.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free14.TabIndex = 21
        Me.CK_Free14.Text = "CheckBox4"
        Me.CK_Free14.UseVisualStyleBackColor = False
        '
        'CK_Free13
        '
        Me.CK_Free13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free13.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free13.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free13.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free13.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free13.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free13.Location = New System.Drawing.Point(1, 70)
        Me.CK_Free13.Name = "CK_Free13"
        Me.CK_Free13.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free13.TabIndex = 20
        Me.CK_Free13.Text = "CheckBox3"
        Me.CK_Free13.UseVisualStyleBackColor = False
        '
        'CK_Free12
        '
        Me.CK_Free12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free12.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free12.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free12.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free12.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free12.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free12.Location = New System.Drawing.Point(1, 48)
        Me.CK_Free12.Name = "CK_Free12"
        Me.CK_Free12.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free12.TabIndex = 19
        Me.CK_Free12.Text = "CheckBox2"
        Me.CK_Free12.UseVisualStyleBackColor = False
        '
        'CK_Free11
        '
        Me.CK_Free11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free11.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free11.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free11.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free11.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free11.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free11.Location = New System.Drawing.Point(1, 25)
        Me.CK_Free11.Name = "CK_Free11"
        Me.CK_Free11.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free11.TabIndex = 18
        Me.CK_Free11.Text = "CheckBox1"
        Me.CK_Free11.UseVisualStyleBackColor = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.CK_Free20)
        Me.TabPage5.Controls.Add(Me.CK_Free29)
        Me.TabPage5.Controls.Add(Me.CK_Free28)
        Me.TabPage5.Controls.Add(Me.CK_Free27)
        Me.TabPage5.Controls.Add(Me.CK_Free26)
        Me.TabPage5.Controls.Add(Me.CK_Free25)
        Me.TabPage5.Controls.Add(Me.CK_Free24)
        Me.TabPage5.Controls.Add(Me.CK_Free23)
        Me.TabPage5.Controls.Add(Me.CK_Free22)
        Me.TabPage5.Controls.Add(Me.CK_Free21)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(436, 114)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "3"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'CK_Free20
        '
        Me.CK_Free20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free20.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free20.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free20.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free20.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free20.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free20.Location = New System.Drawing.Point(2, 2)
        Me.CK_Free20.Name = "CK_Free20"
        Me.CK_Free20.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free20.TabIndex = 27
        Me.CK_Free20.Text = "CheckBox0"
        Me.CK_Free20.UseVisualStyleBackColor = False
        '
        'CK_Free29
        '
        Me.CK_Free29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free29.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free29.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free29.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free29.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free29.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free29.Location = New System.Drawing.Point(223, 91)
        Me.CK_Free29.Name = "CK_Free29"
        Me.CK_Free29.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free29.TabIndex = 26
        Me.CK_Free29.Text = "CheckBox9"
        Me.CK_Free29.UseVisualStyleBackColor = False
        '
        'CK_Free28
        '
        Me.CK_Free28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free28.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free28.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free28.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free28.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free28.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free28.Location = New System.Drawing.Point(223, 69)
        Me.CK_Free28.Name = "CK_Free28"
        Me.CK_Free28.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free28.TabIndex = 25
        Me.CK_Free28.Text = "CheckBox8"
        Me.CK_Free28.UseVisualStyleBackColor = False
        '
        'CK_Free27
        '
        Me.CK_Free27.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free27.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free27.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free27.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free27.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free27.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free27.Location = New System.Drawing.Point(223, 47)
        Me.CK_Free27.Name = "CK_Free27"
        Me.CK_Free27.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free27.TabIndex = 24
        Me.CK_Free27.Text = "CheckBox7"
        Me.CK_Free27.UseVisualStyleBackColor = False
        '
        'CK_Free26
        '
        Me.CK_Free26.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free26.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free26.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free26.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free26.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free26.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free26.Location = New System.Drawing.Point(223, 25)
        Me.CK_Free26.Name = "CK_Free26"
        Me.CK_Free26.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free26.TabIndex = 23
        Me.CK_Free26.Text = "CheckBox6"
        Me.CK_Free26.UseVisualStyleBackColor = False
        '
        'CK_Free25
        '
        Me.CK_Free25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free25.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free25.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free25.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free25.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free25.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free25.Location = New System.Drawing.Point(224, 3)
        Me.CK_Free25.Name = "CK_Free25"
        Me.CK_Free25.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free25.TabIndex = 22
        Me.CK_Free25.Text = "CheckBox5"
        Me.CK_Free25.UseVisualStyleBackColor = False
        '
        'CK_Free24
        '
        Me.CK_Free24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free24.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free24.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free24.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free24.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free24.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free24.Location = New System.Drawing.Point(1, 90)
        Me.CK_Free24.Name = "CK_Free24"
        Me.CK_Free24.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free24.TabIndex = 21
        Me.CK_Free24.Text = "CheckBox4"
        Me.CK_Free24.UseVisualStyleBackColor = False
        '
        'CK_Free23
        '
        Me.CK_Free23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free23.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free23.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free23.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free23.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free23.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free23.Location = New System.Drawing.Point(1, 68)
        Me.CK_Free23.Name = "CK_Free23"
        Me.CK_Free23.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free23.TabIndex = 20
        Me.CK_Free23.Text = "CheckBox3"
        Me.CK_Free23.UseVisualStyleBackColor = False
        '
        'CK_Free22
        '
        Me.CK_Free22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free22.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free22.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free22.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free22.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free22.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free22.Location = New System.Drawing.Point(1, 46)
        Me.CK_Free22.Name = "CK_Free22"
        Me.CK_Free22.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free22.TabIndex = 19
        Me.CK_Free22.Text = "CheckBox2"
        Me.CK_Free22.UseVisualStyleBackColor = False
        '
        'CK_Free21
        '
        Me.CK_Free21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free21.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free21.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free21.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free21.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free21.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free21.Location = New System.Drawing.Point(1, 24)
        Me.CK_Free21.Name = "CK_Free21"
        Me.CK_Free21.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free21.TabIndex = 18
        Me.CK_Free21.Text = "CheckBox1"
        Me.CK_Free21.UseVisualStyleBackColor = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.CK_Free30)
        Me.TabPage6.Controls.Add(Me.CK_Free39)
        Me.TabPage6.Controls.Add(Me.CK_Free38)
        Me.TabPage6.Controls.Add(Me.CK_Free37)
        Me.TabPage6.Controls.Add(Me.CK_Free36)
        Me.TabPage6.Controls.Add(Me.CK_Free35)
        Me.TabPage6.Controls.Add(Me.CK_Free34)
        Me.TabPage6.Controls.Add(Me.CK_Free33)
        Me.TabPage6.Controls.Add(Me.CK_Free32)
        Me.TabPage6.Controls.Add(Me.CK_Free31)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(436, 114)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "4"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'CK_Free30
        '
        Me.CK_Free30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free30.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free30.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free30.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free30.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free30.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free30.Location = New System.Drawing.Point(1, 2)
        Me.CK_Free30.Name = "CK_Free30"
        Me.CK_Free30.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free30.TabIndex = 27
        Me.CK_Free30.Text = "CheckBox0"
        Me.CK_Free30.UseVisualStyleBackColor = False
        '
        'CK_Free39
        '
        Me.CK_Free39.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free39.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free39.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free39.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free39.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free39.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free39.Location = New System.Drawing.Point(223, 90)
        Me.CK_Free39.Name = "CK_Free39"
        Me.CK_Free39.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free39.TabIndex = 26
        Me.CK_Free39.Text = "CheckBox9"
        Me.CK_Free39.UseVisualStyleBackColor = False
        '
        'CK_Free38
        '
        Me.CK_Free38.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free38.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free38.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free38.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free38.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free38.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free38.Location = New System.Drawing.Point(223, 68)
        Me.CK_Free38.Name = "CK_Free38"
        Me.CK_Free38.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free38.TabIndex = 25
        Me.CK_Free38.Text = "CheckBox8"
        Me.CK_Free38.UseVisualStyleBackColor = False
        '
        'CK_Free37
        '
        Me.CK_Free37.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free37.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free37.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free37.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free37.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free37.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free37.Location = New System.Drawing.Point(223, 46)
        Me.CK_Free37.Name = "CK_Free37"
        Me.CK_Free37.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free37.TabIndex = 24
        Me.CK_Free37.Text = "CheckBox7"
        Me.CK_Free37.UseVisualStyleBackColor = False
        '
        'CK_Free36
        '
        Me.CK_Free36.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free36.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free36.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free36.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free36.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free36.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free36.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free36.Location = New System.Drawing.Point(223, 24)
        Me.CK_Free36.Name = "CK_Free36"
        Me.CK_Free36.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free36.TabIndex = 23
        Me.CK_Free36.Text = "CheckBox6"
        Me.CK_Free36.UseVisualStyleBackColor = False
        '
        'CK_Free35
        '
        Me.CK_Free35.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free35.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free35.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free35.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free35.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free35.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free35.Location = New System.Drawing.Point(223, 2)
        Me.CK_Free35.Name = "CK_Free35"
        Me.CK_Free35.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free35.TabIndex = 22
        Me.CK_Free35.Text = "CheckBox5"
        Me.CK_Free35.UseVisualStyleBackColor = False
        '
        'CK_Free34
        '
        Me.CK_Free34.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free34.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free34.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free34.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free34.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free34.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free34.Location = New System.Drawing.Point(1, 91)
        Me.CK_Free34.Name = "CK_Free34"
        Me.CK_Free34.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free34.TabIndex = 21
        Me.CK_Free34.Text = "CheckBox4"
        Me.CK_Free34.UseVisualStyleBackColor = False
        '
        'CK_Free33
        '
        Me.CK_Free33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free33.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free33.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free33.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free33.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free33.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free33.Location = New System.Drawing.Point(1, 69)
        Me.CK_Free33.Name = "CK_Free33"
        Me.CK_Free33.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free33.TabIndex = 20
        Me.CK_Free33.Text = "CheckBox3"
        Me.CK_Free33.UseVisualStyleBackColor = False
        '
        'CK_Free32
        '
        Me.CK_Free32.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free32.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free32.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free32.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free32.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free32.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free32.Location = New System.Drawing.Point(1, 47)
        Me.CK_Free32.Name = "CK_Free32"
        Me.CK_Free32.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free32.TabIndex = 19
        Me.CK_Free32.Text = "CheckBox2"
        Me.CK_Free32.UseVisualStyleBackColor = False
        '
        'CK_Free31
        '
        Me.CK_Free31.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Free31.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Free31.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Free31.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Free31.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Free31.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Free31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Free31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Free31.Location = New System.Drawing.Point(1, 25)
        Me.CK_Free31.Name = "CK_Free31"
        Me.CK_Free31.Size = New System.Drawing.Size(220, 21)
        Me.CK_Free31.TabIndex = 18
        Me.CK_Free31.Text = "CheckBox1"
        Me.CK_Free31.UseVisualStyleBackColor = False
        '
        'btn_text_next
        '
        Me.btn_text_next.Image = CType(resources.GetObject("btn_text_next.Image"), System.Drawing.Image)
        Me.btn_text_next.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_text_next.Location = New System.Drawing.Point(444, 25)
        Me.btn_text_next.Name = "btn_text_next"
        Me.btn_text_next.Size = New System.Drawing.Size(79, 21)
        Me.btn_text_next.TabIndex = 24
        Me.btn_text_next.Text = "      Succ."
        Me.btn_text_next.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_text_next.UseVisualStyleBackColor = True
        '
        'btn_Text_Prec
        '
        Me.btn_Text_Prec.Image = CType(resources.GetObject("btn_Text_Prec.Image"), System.Drawing.Image)
        Me.btn_Text_Prec.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Text_Prec.Location = New System.Drawing.Point(444, 2)
        Me.btn_Text_Prec.Name = "btn_Text_Prec"
        Me.btn_Text_Prec.Size = New System.Drawing.Size(79, 23)
        Me.btn_Text_Prec.TabIndex = 23
        Me.btn_Text_Prec.Text = "    Prec."
        Me.btn_Text_Prec.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(442, 47)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(81, 37)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Clear  &Text"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmb_TemplateName_Immediate
        '
        Me.cmb_TemplateName_Immediate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_TemplateName_Immediate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_TemplateName_Immediate.FormattingEnabled = True
        Me.cmb_TemplateName_Immediate.Items.AddRange(New Object() {"Custom", "Centrale", "Sottopancia", "Linea Fondo Scrolling", "Centrale Scrolling"})
        Me.cmb_TemplateName_Immediate.Location = New System.Drawing.Point(525, 117)
        Me.cmb_TemplateName_Immediate.Name = "cmb_TemplateName_Immediate"
        Me.cmb_TemplateName_Immediate.Size = New System.Drawing.Size(223, 21)
        Me.cmb_TemplateName_Immediate.TabIndex = 9
        '
        'Text_Immediate
        '
        Me.Text_Immediate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Text_Immediate.Location = New System.Drawing.Point(524, 2)
        Me.Text_Immediate.Multiline = True
        Me.Text_Immediate.Name = "Text_Immediate"
        Me.Text_Immediate.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Text_Immediate.Size = New System.Drawing.Size(224, 111)
        Me.Text_Immediate.TabIndex = 10
        '
        'CK_Show_Immediate
        '
        Me.CK_Show_Immediate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Show_Immediate.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Show_Immediate.BackColor = System.Drawing.SystemColors.Control
        Me.CK_Show_Immediate.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Show_Immediate.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Show_Immediate.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Show_Immediate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Show_Immediate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Show_Immediate.Location = New System.Drawing.Point(444, 86)
        Me.CK_Show_Immediate.Name = "CK_Show_Immediate"
        Me.CK_Show_Immediate.Size = New System.Drawing.Size(79, 52)
        Me.CK_Show_Immediate.TabIndex = 8
        Me.CK_Show_Immediate.Text = "Mostra Testo"
        Me.CK_Show_Immediate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CK_Show_Immediate.UseVisualStyleBackColor = False
        '
        'P_VideoCtrl
        '
        Me.P_VideoCtrl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_VideoCtrl.Controls.Add(Me.ck_ShowGiro)
        Me.P_VideoCtrl.Controls.Add(Me.lblCalcolo)
        Me.P_VideoCtrl.Controls.Add(Me.lblDistanza)
        Me.P_VideoCtrl.Controls.Add(Me.LblMillisec)
        Me.P_VideoCtrl.Controls.Add(Me.B_capture_properties)
        Me.P_VideoCtrl.Controls.Add(Me.lb_CronGara)
        Me.P_VideoCtrl.Controls.Add(Me.CK_MostraBIGCron)
        Me.P_VideoCtrl.Controls.Add(Me.ShowhideCron)
        Me.P_VideoCtrl.Controls.Add(Me.CK_Enable_Capture)
        Me.P_VideoCtrl.Controls.Add(Me.Enable_Confirm)
        Me.P_VideoCtrl.Location = New System.Drawing.Point(846, 0)
        Me.P_VideoCtrl.Name = "P_VideoCtrl"
        Me.P_VideoCtrl.Size = New System.Drawing.Size(143, 140)
        Me.P_VideoCtrl.TabIndex = 19
        '
        'ck_ShowGiro
        '
        Me.ck_ShowGiro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ck_ShowGiro.Appearance = System.Windows.Forms.Appearance.Button
        Me.ck_ShowGiro.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.ck_ShowGiro.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.ck_ShowGiro.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ck_ShowGiro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ck_ShowGiro.Location = New System.Drawing.Point(3, 36)
        Me.ck_ShowGiro.Name = "ck_ShowGiro"
        Me.ck_ShowGiro.Size = New System.Drawing.Size(100, 25)
        Me.ck_ShowGiro.TabIndex = 35
        Me.ck_ShowGiro.Text = "Show LAP"
        Me.ck_ShowGiro.UseVisualStyleBackColor = True
        '
        'lblCalcolo
        '
        Me.lblCalcolo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCalcolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCalcolo.Location = New System.Drawing.Point(3, 124)
        Me.lblCalcolo.Name = "lblCalcolo"
        Me.lblCalcolo.Size = New System.Drawing.Size(44, 13)
        Me.lblCalcolo.TabIndex = 34
        Me.lblCalcolo.Text = "0"
        '
        'lblDistanza
        '
        Me.lblDistanza.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDistanza.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDistanza.Location = New System.Drawing.Point(97, 124)
        Me.lblDistanza.Name = "lblDistanza"
        Me.lblDistanza.Size = New System.Drawing.Size(45, 13)
        Me.lblDistanza.TabIndex = 33
        Me.lblDistanza.Text = "0"
        '
        'LblMillisec
        '
        Me.LblMillisec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblMillisec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMillisec.Location = New System.Drawing.Point(51, 124)
        Me.LblMillisec.Name = "LblMillisec"
        Me.LblMillisec.Size = New System.Drawing.Size(44, 13)
        Me.LblMillisec.TabIndex = 32
        Me.LblMillisec.Text = "0"
        '
        'B_capture_properties
        '
        Me.B_capture_properties.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.B_capture_properties.Image = CType(resources.GetObject("B_capture_properties.Image"), System.Drawing.Image)
        Me.B_capture_properties.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_capture_properties.Location = New System.Drawing.Point(100, 0)
        Me.B_capture_properties.Name = "B_capture_properties"
        Me.B_capture_properties.Size = New System.Drawing.Size(41, 33)
        Me.B_capture_properties.TabIndex = 31
        Me.B_capture_properties.Text = "Prop"
        Me.B_capture_properties.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_capture_properties.UseVisualStyleBackColor = True
        '
        'lb_CronGara
        '
        Me.lb_CronGara.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lb_CronGara.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_CronGara.Location = New System.Drawing.Point(2, 110)
        Me.lb_CronGara.Name = "lb_CronGara"
        Me.lb_CronGara.Size = New System.Drawing.Size(139, 13)
        Me.lb_CronGara.TabIndex = 30
        Me.lb_CronGara.Text = "0"
        '
        'CK_MostraBIGCron
        '
        Me.CK_MostraBIGCron.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_MostraBIGCron.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_MostraBIGCron.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_MostraBIGCron.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_MostraBIGCron.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_MostraBIGCron.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_MostraBIGCron.Image = CType(resources.GetObject("CK_MostraBIGCron.Image"), System.Drawing.Image)
        Me.CK_MostraBIGCron.Location = New System.Drawing.Point(104, 66)
        Me.CK_MostraBIGCron.Name = "CK_MostraBIGCron"
        Me.CK_MostraBIGCron.Size = New System.Drawing.Size(36, 42)
        Me.CK_MostraBIGCron.TabIndex = 23
        Me.CK_MostraBIGCron.Text = "Big"
        Me.CK_MostraBIGCron.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CK_MostraBIGCron.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.CK_MostraBIGCron.UseVisualStyleBackColor = True
        Me.CK_MostraBIGCron.Visible = False
        '
        'ShowhideCron
        '
        Me.ShowhideCron.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ShowhideCron.Appearance = System.Windows.Forms.Appearance.Button
        Me.ShowhideCron.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.ShowhideCron.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.ShowhideCron.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ShowhideCron.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShowhideCron.Image = CType(resources.GetObject("ShowhideCron.Image"), System.Drawing.Image)
        Me.ShowhideCron.Location = New System.Drawing.Point(3, 67)
        Me.ShowhideCron.Name = "ShowhideCron"
        Me.ShowhideCron.Size = New System.Drawing.Size(100, 40)
        Me.ShowhideCron.TabIndex = 22
        Me.ShowhideCron.Text = " Cron"
        Me.ShowhideCron.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ShowhideCron.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ShowhideCron.UseVisualStyleBackColor = True
        '
        'CK_Enable_Capture
        '
        Me.CK_Enable_Capture.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CK_Enable_Capture.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_Enable_Capture.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_Enable_Capture.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_Enable_Capture.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_Enable_Capture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_Enable_Capture.Image = CType(resources.GetObject("CK_Enable_Capture.Image"), System.Drawing.Image)
        Me.CK_Enable_Capture.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CK_Enable_Capture.Location = New System.Drawing.Point(3, 1)
        Me.CK_Enable_Capture.Name = "CK_Enable_Capture"
        Me.CK_Enable_Capture.Size = New System.Drawing.Size(100, 27)
        Me.CK_Enable_Capture.TabIndex = 21
        Me.CK_Enable_Capture.Text = "Cattura Video"
        Me.CK_Enable_Capture.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CK_Enable_Capture.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CK_Enable_Capture.UseVisualStyleBackColor = True
        '
        'Enable_Confirm
        '
        Me.Enable_Confirm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Enable_Confirm.Appearance = System.Windows.Forms.Appearance.Button
        Me.Enable_Confirm.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Enable_Confirm.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.Enable_Confirm.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.Enable_Confirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Enable_Confirm.Location = New System.Drawing.Point(98, 36)
        Me.Enable_Confirm.Name = "Enable_Confirm"
        Me.Enable_Confirm.Size = New System.Drawing.Size(44, 25)
        Me.Enable_Confirm.TabIndex = 19
        Me.Enable_Confirm.Text = "Confirm Required"
        Me.Enable_Confirm.UseVisualStyleBackColor = True
        Me.Enable_Confirm.Visible = False
        '
        'p_TabGare
        '
        Me.p_TabGare.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.p_TabGare.Controls.Add(Me.btn_refreshManifestazione)
        Me.p_TabGare.Controls.Add(Me.ck_Inno)
        Me.p_TabGare.Controls.Add(Me.ck_Manifestazione_Podio)
        Me.p_TabGare.Controls.Add(Me.Panel1)
        Me.p_TabGare.Controls.Add(Me.cmbTipoClassifica)
        Me.p_TabGare.Controls.Add(Me.RicaricaListaGare)
        Me.p_TabGare.Controls.Add(Me.b_MANIFESTAZIONE_Medagliere)
        Me.p_TabGare.Controls.Add(Me.b_MANIFESTAZIONE_Risultato)
        Me.p_TabGare.Controls.Add(Me.b_MANIFESTAZIONE_Presentazione)
        Me.p_TabGare.Dock = System.Windows.Forms.DockStyle.Top
        Me.p_TabGare.Location = New System.Drawing.Point(0, 24)
        Me.p_TabGare.Name = "p_TabGare"
        Me.p_TabGare.Size = New System.Drawing.Size(992, 46)
        Me.p_TabGare.TabIndex = 12
        '
        'btn_refreshManifestazione
        '
        Me.btn_refreshManifestazione.Image = CType(resources.GetObject("btn_refreshManifestazione.Image"), System.Drawing.Image)
        Me.btn_refreshManifestazione.Location = New System.Drawing.Point(0, 2)
        Me.btn_refreshManifestazione.Name = "btn_refreshManifestazione"
        Me.btn_refreshManifestazione.Size = New System.Drawing.Size(71, 41)
        Me.btn_refreshManifestazione.TabIndex = 25
        Me.btn_refreshManifestazione.Text = "Ricarica Manif."
        Me.btn_refreshManifestazione.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_refreshManifestazione.UseVisualStyleBackColor = True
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
        Me.ck_Inno.Location = New System.Drawing.Point(612, 3)
        Me.ck_Inno.Name = "ck_Inno"
        Me.ck_Inno.Size = New System.Drawing.Size(28, 38)
        Me.ck_Inno.TabIndex = 24
        Me.ck_Inno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ck_Inno.UseVisualStyleBackColor = True
        '
        'ck_Manifestazione_Podio
        '
        Me.ck_Manifestazione_Podio.Appearance = System.Windows.Forms.Appearance.Button
        Me.ck_Manifestazione_Podio.BackColor = System.Drawing.SystemColors.Control
        Me.ck_Manifestazione_Podio.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.ck_Manifestazione_Podio.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.ck_Manifestazione_Podio.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ck_Manifestazione_Podio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ck_Manifestazione_Podio.Image = CType(resources.GetObject("ck_Manifestazione_Podio.Image"), System.Drawing.Image)
        Me.ck_Manifestazione_Podio.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ck_Manifestazione_Podio.Location = New System.Drawing.Point(641, 3)
        Me.ck_Manifestazione_Podio.Name = "ck_Manifestazione_Podio"
        Me.ck_Manifestazione_Podio.Size = New System.Drawing.Size(61, 38)
        Me.ck_Manifestazione_Podio.TabIndex = 7
        Me.ck_Manifestazione_Podio.Text = "Podio"
        Me.ck_Manifestazione_Podio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ck_Manifestazione_Podio.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Reset_Cron)
        Me.Panel1.Controls.Add(Me.Cron_Timer)
        Me.Panel1.Controls.Add(Me.Cron_RawData)
        Me.Panel1.Controls.Add(Me.LinkCron)
        Me.Panel1.Location = New System.Drawing.Point(791, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(198, 46)
        Me.Panel1.TabIndex = 6
        '
        'Reset_Cron
        '
        Me.Reset_Cron.Location = New System.Drawing.Point(42, 20)
        Me.Reset_Cron.Name = "Reset_Cron"
        Me.Reset_Cron.Size = New System.Drawing.Size(75, 22)
        Me.Reset_Cron.TabIndex = 5
        Me.Reset_Cron.Text = "reset"
        Me.Reset_Cron.UseVisualStyleBackColor = True
        '
        'Cron_Timer
        '
        Me.Cron_Timer.BackColor = System.Drawing.Color.LightYellow
        Me.Cron_Timer.Location = New System.Drawing.Point(42, 4)
        Me.Cron_Timer.Name = "Cron_Timer"
        Me.Cron_Timer.Size = New System.Drawing.Size(72, 17)
        Me.Cron_Timer.TabIndex = 4
        Me.Cron_Timer.Text = "00:00:00:000"
        '
        'Cron_RawData
        '
        Me.Cron_RawData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cron_RawData.Font = New System.Drawing.Font("Rockwell Condensed", 5.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cron_RawData.Location = New System.Drawing.Point(121, 3)
        Me.Cron_RawData.Name = "Cron_RawData"
        Me.Cron_RawData.Size = New System.Drawing.Size(68, 15)
        Me.Cron_RawData.TabIndex = 3
        Me.Cron_RawData.Text = "..."
        '
        'LinkCron
        '
        Me.LinkCron.Appearance = System.Windows.Forms.Appearance.Button
        Me.LinkCron.BackColor = System.Drawing.SystemColors.Control
        Me.LinkCron.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.LinkCron.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.LinkCron.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.LinkCron.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LinkCron.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LinkCron.Location = New System.Drawing.Point(0, 4)
        Me.LinkCron.Name = "LinkCron"
        Me.LinkCron.Size = New System.Drawing.Size(41, 38)
        Me.LinkCron.TabIndex = 2
        Me.LinkCron.Text = "Link Cron"
        Me.LinkCron.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkCron.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.LinkCron.UseVisualStyleBackColor = False
        '
        'cmbTipoClassifica
        '
        Me.cmbTipoClassifica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoClassifica.FormattingEnabled = True
        Me.cmbTipoClassifica.Location = New System.Drawing.Point(432, 3)
        Me.cmbTipoClassifica.Name = "cmbTipoClassifica"
        Me.cmbTipoClassifica.Size = New System.Drawing.Size(178, 21)
        Me.cmbTipoClassifica.TabIndex = 5
        '
        'RicaricaListaGare
        '
        Me.RicaricaListaGare.Image = CType(resources.GetObject("RicaricaListaGare.Image"), System.Drawing.Image)
        Me.RicaricaListaGare.Location = New System.Drawing.Point(71, 2)
        Me.RicaricaListaGare.Name = "RicaricaListaGare"
        Me.RicaricaListaGare.Size = New System.Drawing.Size(176, 41)
        Me.RicaricaListaGare.TabIndex = 4
        Me.RicaricaListaGare.Text = "Ricarica Lista Gare"
        Me.RicaricaListaGare.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RicaricaListaGare.UseVisualStyleBackColor = True
        '
        'b_MANIFESTAZIONE_Medagliere
        '
        Me.b_MANIFESTAZIONE_Medagliere.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_MANIFESTAZIONE_Medagliere.BackColor = System.Drawing.SystemColors.Control
        Me.b_MANIFESTAZIONE_Medagliere.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_MANIFESTAZIONE_Medagliere.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_MANIFESTAZIONE_Medagliere.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_MANIFESTAZIONE_Medagliere.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_MANIFESTAZIONE_Medagliere.Image = CType(resources.GetObject("b_MANIFESTAZIONE_Medagliere.Image"), System.Drawing.Image)
        Me.b_MANIFESTAZIONE_Medagliere.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.b_MANIFESTAZIONE_Medagliere.Location = New System.Drawing.Point(703, 3)
        Me.b_MANIFESTAZIONE_Medagliere.Name = "b_MANIFESTAZIONE_Medagliere"
        Me.b_MANIFESTAZIONE_Medagliere.Size = New System.Drawing.Size(85, 38)
        Me.b_MANIFESTAZIONE_Medagliere.TabIndex = 3
        Me.b_MANIFESTAZIONE_Medagliere.Text = "Medagliere"
        Me.b_MANIFESTAZIONE_Medagliere.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_MANIFESTAZIONE_Medagliere.UseVisualStyleBackColor = False
        '
        'b_MANIFESTAZIONE_Risultato
        '
        Me.b_MANIFESTAZIONE_Risultato.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_MANIFESTAZIONE_Risultato.BackColor = System.Drawing.SystemColors.Control
        Me.b_MANIFESTAZIONE_Risultato.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_MANIFESTAZIONE_Risultato.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_MANIFESTAZIONE_Risultato.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_MANIFESTAZIONE_Risultato.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_MANIFESTAZIONE_Risultato.Image = CType(resources.GetObject("b_MANIFESTAZIONE_Risultato.Image"), System.Drawing.Image)
        Me.b_MANIFESTAZIONE_Risultato.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.b_MANIFESTAZIONE_Risultato.Location = New System.Drawing.Point(351, 3)
        Me.b_MANIFESTAZIONE_Risultato.Name = "b_MANIFESTAZIONE_Risultato"
        Me.b_MANIFESTAZIONE_Risultato.Size = New System.Drawing.Size(79, 38)
        Me.b_MANIFESTAZIONE_Risultato.TabIndex = 2
        Me.b_MANIFESTAZIONE_Risultato.Text = "Manif.  Classifica"
        Me.b_MANIFESTAZIONE_Risultato.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_MANIFESTAZIONE_Risultato.UseVisualStyleBackColor = False
        '
        'b_MANIFESTAZIONE_Presentazione
        '
        Me.b_MANIFESTAZIONE_Presentazione.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_MANIFESTAZIONE_Presentazione.BackColor = System.Drawing.SystemColors.Control
        Me.b_MANIFESTAZIONE_Presentazione.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_MANIFESTAZIONE_Presentazione.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_MANIFESTAZIONE_Presentazione.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_MANIFESTAZIONE_Presentazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_MANIFESTAZIONE_Presentazione.Image = CType(resources.GetObject("b_MANIFESTAZIONE_Presentazione.Image"), System.Drawing.Image)
        Me.b_MANIFESTAZIONE_Presentazione.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.b_MANIFESTAZIONE_Presentazione.Location = New System.Drawing.Point(249, 3)
        Me.b_MANIFESTAZIONE_Presentazione.Name = "b_MANIFESTAZIONE_Presentazione"
        Me.b_MANIFESTAZIONE_Presentazione.Size = New System.Drawing.Size(100, 38)
        Me.b_MANIFESTAZIONE_Presentazione.TabIndex = 1
        Me.b_MANIFESTAZIONE_Presentazione.Text = "Manif. Presentazione"
        Me.b_MANIFESTAZIONE_Presentazione.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_MANIFESTAZIONE_Presentazione.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_MANIFESTAZIONE_Presentazione.UseVisualStyleBackColor = False
        '
        'P_Programma_Gare
        '
        Me.P_Programma_Gare.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Programma_Gare.Controls.Add(Me.CK_ProgrammaGare)
        Me.P_Programma_Gare.Controls.Add(Me.IsPomeridiane)
        Me.P_Programma_Gare.Controls.Add(Me.ListaGare)
        Me.P_Programma_Gare.Controls.Add(Me.IsSmartList)
        Me.P_Programma_Gare.Controls.Add(Me.l6)
        Me.P_Programma_Gare.Controls.Add(Me.ComboGiornoGara)
        Me.P_Programma_Gare.Dock = System.Windows.Forms.DockStyle.Left
        Me.P_Programma_Gare.Location = New System.Drawing.Point(0, 70)
        Me.P_Programma_Gare.Name = "P_Programma_Gare"
        Me.P_Programma_Gare.Size = New System.Drawing.Size(249, 523)
        Me.P_Programma_Gare.TabIndex = 13
        '
        'CK_ProgrammaGare
        '
        Me.CK_ProgrammaGare.Appearance = System.Windows.Forms.Appearance.Button
        Me.CK_ProgrammaGare.BackColor = System.Drawing.SystemColors.Control
        Me.CK_ProgrammaGare.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CK_ProgrammaGare.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CK_ProgrammaGare.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.CK_ProgrammaGare.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CK_ProgrammaGare.Image = CType(resources.GetObject("CK_ProgrammaGare.Image"), System.Drawing.Image)
        Me.CK_ProgrammaGare.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CK_ProgrammaGare.Location = New System.Drawing.Point(118, 26)
        Me.CK_ProgrammaGare.Name = "CK_ProgrammaGare"
        Me.CK_ProgrammaGare.Size = New System.Drawing.Size(125, 35)
        Me.CK_ProgrammaGare.TabIndex = 22
        Me.CK_ProgrammaGare.Text = "Programma Gare"
        Me.CK_ProgrammaGare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CK_ProgrammaGare.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CK_ProgrammaGare.UseVisualStyleBackColor = False
        '
        'IsPomeridiane
        '
        Me.IsPomeridiane.AutoSize = True
        Me.IsPomeridiane.Location = New System.Drawing.Point(3, 45)
        Me.IsPomeridiane.Name = "IsPomeridiane"
        Me.IsPomeridiane.Size = New System.Drawing.Size(84, 17)
        Me.IsPomeridiane.TabIndex = 21
        Me.IsPomeridiane.Text = "Pomeridiane"
        Me.IsPomeridiane.UseVisualStyleBackColor = True
        '
        'ListaGare
        '
        Me.ListaGare.AllowUserToAddRows = False
        Me.ListaGare.AllowUserToDeleteRows = False
        Me.ListaGare.AllowUserToOrderColumns = True
        Me.ListaGare.AllowUserToResizeColumns = False
        Me.ListaGare.AllowUserToResizeRows = False
        Me.ListaGare.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListaGare.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.ListaGare.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.ListaGare.CausesValidation = False
        Me.ListaGare.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightYellow
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ListaGare.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ListaGare.ColumnHeadersHeight = 20
        Me.ListaGare.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ListaGare.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ListaGare_ck, Me.ListaGare_Ora, Me.ListaGare_Gara})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ListaGare.DefaultCellStyle = DataGridViewCellStyle2
        Me.ListaGare.Location = New System.Drawing.Point(0, 64)
        Me.ListaGare.MultiSelect = False
        Me.ListaGare.Name = "ListaGare"
        Me.ListaGare.RowHeadersVisible = False
        Me.ListaGare.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ListaGare.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ListaGare.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ListaGare.ShowCellErrors = False
        Me.ListaGare.ShowCellToolTips = False
        Me.ListaGare.ShowEditingIcon = False
        Me.ListaGare.ShowRowErrors = False
        Me.ListaGare.Size = New System.Drawing.Size(247, 457)
        Me.ListaGare.TabIndex = 20
        '
        'ListaGare_ck
        '
        Me.ListaGare_ck.Frozen = True
        Me.ListaGare_ck.HeaderText = "*"
        Me.ListaGare_ck.Name = "ListaGare_ck"
        Me.ListaGare_ck.ReadOnly = True
        Me.ListaGare_ck.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ListaGare_ck.Width = 15
        '
        'ListaGare_Ora
        '
        Me.ListaGare_Ora.Frozen = True
        Me.ListaGare_Ora.HeaderText = "Ora"
        Me.ListaGare_Ora.Name = "ListaGare_Ora"
        Me.ListaGare_Ora.ReadOnly = True
        Me.ListaGare_Ora.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ListaGare_Ora.Width = 30
        '
        'ListaGare_Gara
        '
        Me.ListaGare_Gara.HeaderText = "Gara"
        Me.ListaGare_Gara.Name = "ListaGare_Gara"
        Me.ListaGare_Gara.ReadOnly = True
        Me.ListaGare_Gara.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ListaGare_Gara.Width = 500
        '
        'IsSmartList
        '
        Me.IsSmartList.AutoSize = True
        Me.IsSmartList.Location = New System.Drawing.Point(3, 27)
        Me.IsSmartList.Name = "IsSmartList"
        Me.IsSmartList.Size = New System.Drawing.Size(69, 17)
        Me.IsSmartList.TabIndex = 17
        Me.IsSmartList.Text = "SmartList"
        Me.IsSmartList.UseVisualStyleBackColor = True
        '
        'l6
        '
        Me.l6.AutoSize = True
        Me.l6.Location = New System.Drawing.Point(20, 4)
        Me.l6.Name = "l6"
        Me.l6.Size = New System.Drawing.Size(30, 13)
        Me.l6.TabIndex = 1
        Me.l6.Text = "Data"
        '
        'ComboGiornoGara
        '
        Me.ComboGiornoGara.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGiornoGara.FormattingEnabled = True
        Me.ComboGiornoGara.Items.AddRange(New Object() {"Tutte le gara", "Gare Odierne"})
        Me.ComboGiornoGara.Location = New System.Drawing.Point(70, 2)
        Me.ComboGiornoGara.Name = "ComboGiornoGara"
        Me.ComboGiornoGara.Size = New System.Drawing.Size(175, 21)
        Me.ComboGiornoGara.TabIndex = 0
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.MainMenu_Opzioni, Me.FinestreToolStripMenuItem, Me.AiutoToolStripMenuItem})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(992, 24)
        Me.MainMenu.TabIndex = 14
        Me.MainMenu.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem, Me.SlaveToolStripMenuItem, Me.ToolStripMenuItem2, Me.EXitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(101, 22)
        Me.SaveToolStripMenuItem.Text = "&Apri"
        '
        'SlaveToolStripMenuItem
        '
        Me.SlaveToolStripMenuItem.Name = "SlaveToolStripMenuItem"
        Me.SlaveToolStripMenuItem.Size = New System.Drawing.Size(101, 22)
        Me.SlaveToolStripMenuItem.Text = "&Salva"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(98, 6)
        '
        'EXitToolStripMenuItem
        '
        Me.EXitToolStripMenuItem.Name = "EXitToolStripMenuItem"
        Me.EXitToolStripMenuItem.Size = New System.Drawing.Size(101, 22)
        Me.EXitToolStripMenuItem.Text = "e&Xit"
        '
        'MainMenu_Opzioni
        '
        Me.MainMenu_Opzioni.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SigmaDatabaseToolStripMenuItem, Me.MainMenu_Opzioni_Video, Me.CronometraggioToolStripMenuItem, Me.Mainmenu_Opzioni_Preferenze, Me.TemplatesToolStripMenuItem, Me.PhotoFinishToolStripMenuItem, Me.CorsaSuStradaToolStripMenuItem})
        Me.MainMenu_Opzioni.Name = "MainMenu_Opzioni"
        Me.MainMenu_Opzioni.Size = New System.Drawing.Size(60, 20)
        Me.MainMenu_Opzioni.Text = "&Opzioni"
        '
        'SigmaDatabaseToolStripMenuItem
        '
        Me.SigmaDatabaseToolStripMenuItem.Name = "SigmaDatabaseToolStripMenuItem"
        Me.SigmaDatabaseToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.SigmaDatabaseToolStripMenuItem.Text = "Sigma Database"
        '
        'MainMenu_Opzioni_Video
        '
        Me.MainMenu_Opzioni_Video.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeviceToolStripMenuItem, Me.PosizioneEGrandezzaToolStripMenuItem, Me.TrasparenzaEColoreChiaveToolStripMenuItem, Me.KeyFillOptionToolStripMenuItem})
        Me.MainMenu_Opzioni_Video.Name = "MainMenu_Opzioni_Video"
        Me.MainMenu_Opzioni_Video.Size = New System.Drawing.Size(162, 22)
        Me.MainMenu_Opzioni_Video.Text = "&Video"
        '
        'DeviceToolStripMenuItem
        '
        Me.DeviceToolStripMenuItem.Name = "DeviceToolStripMenuItem"
        Me.DeviceToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.DeviceToolStripMenuItem.Text = "Selezione input Video"
        '
        'PosizioneEGrandezzaToolStripMenuItem
        '
        Me.PosizioneEGrandezzaToolStripMenuItem.Name = "PosizioneEGrandezzaToolStripMenuItem"
        Me.PosizioneEGrandezzaToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.PosizioneEGrandezzaToolStripMenuItem.Text = "Posizione e Grandezza"
        '
        'TrasparenzaEColoreChiaveToolStripMenuItem
        '
        Me.TrasparenzaEColoreChiaveToolStripMenuItem.Name = "TrasparenzaEColoreChiaveToolStripMenuItem"
        Me.TrasparenzaEColoreChiaveToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.TrasparenzaEColoreChiaveToolStripMenuItem.Text = "Trasparenza e Colore Chiave"
        '
        'KeyFillOptionToolStripMenuItem
        '
        Me.KeyFillOptionToolStripMenuItem.Name = "KeyFillOptionToolStripMenuItem"
        Me.KeyFillOptionToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.KeyFillOptionToolStripMenuItem.Text = "Key_Fill_Option"
        '
        'CronometraggioToolStripMenuItem
        '
        Me.CronometraggioToolStripMenuItem.Name = "CronometraggioToolStripMenuItem"
        Me.CronometraggioToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.CronometraggioToolStripMenuItem.Text = "Cronometraggio"
        '
        'Mainmenu_Opzioni_Preferenze
        '
        Me.Mainmenu_Opzioni_Preferenze.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TastiProgrammabiliToolStripMenuItem, Me.NumeroPremiatiToolStripMenuItem, Me.LinguaToolStripMenuItem, Me.VisualizzazioneRecordToolStripMenuItem})
        Me.Mainmenu_Opzioni_Preferenze.Name = "Mainmenu_Opzioni_Preferenze"
        Me.Mainmenu_Opzioni_Preferenze.Size = New System.Drawing.Size(162, 22)
        Me.Mainmenu_Opzioni_Preferenze.Text = "&Preferenze"
        '
        'TastiProgrammabiliToolStripMenuItem
        '
        Me.TastiProgrammabiliToolStripMenuItem.Name = "TastiProgrammabiliToolStripMenuItem"
        Me.TastiProgrammabiliToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.TastiProgrammabiliToolStripMenuItem.Text = "&Tasti Programmabili"
        '
        'NumeroPremiatiToolStripMenuItem
        '
        Me.NumeroPremiatiToolStripMenuItem.Name = "NumeroPremiatiToolStripMenuItem"
        Me.NumeroPremiatiToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.NumeroPremiatiToolStripMenuItem.Text = "Dati Generali"
        '
        'LinguaToolStripMenuItem
        '
        Me.LinguaToolStripMenuItem.Name = "LinguaToolStripMenuItem"
        Me.LinguaToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.LinguaToolStripMenuItem.Text = "Lingua"
        '
        'VisualizzazioneRecordToolStripMenuItem
        '
        Me.VisualizzazioneRecordToolStripMenuItem.Name = "VisualizzazioneRecordToolStripMenuItem"
        Me.VisualizzazioneRecordToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.VisualizzazioneRecordToolStripMenuItem.Text = "Visualizzazione Record"
        '
        'TemplatesToolStripMenuItem
        '
        Me.TemplatesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PercorsoTemplatesToolStripMenuItem})
        Me.TemplatesToolStripMenuItem.Name = "TemplatesToolStripMenuItem"
        Me.TemplatesToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TemplatesToolStripMenuItem.Text = "Templates"
        '
        'PercorsoTemplatesToolStripMenuItem
        '
        Me.PercorsoTemplatesToolStripMenuItem.Name = "PercorsoTemplatesToolStripMenuItem"
        Me.PercorsoTemplatesToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.PercorsoTemplatesToolStripMenuItem.Text = "Percorso Templates"
        '
        'PhotoFinishToolStripMenuItem
        '
        Me.PhotoFinishToolStripMenuItem.Name = "PhotoFinishToolStripMenuItem"
        Me.PhotoFinishToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.PhotoFinishToolStripMenuItem.Text = "PhotoFinish"
        '
        'FinestreToolStripMenuItem
        '
        Me.FinestreToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FinestraDiControlloToolStripMenuItem, Me.KeyFillControlsToolStripMenuItem})
        Me.FinestreToolStripMenuItem.Name = "FinestreToolStripMenuItem"
        Me.FinestreToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.FinestreToolStripMenuItem.Text = "&Finestre"
        '
        'FinestraDiControlloToolStripMenuItem
        '
        Me.FinestraDiControlloToolStripMenuItem.Name = "FinestraDiControlloToolStripMenuItem"
        Me.FinestraDiControlloToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.FinestraDiControlloToolStripMenuItem.Text = "Finestra di Controllo"
        '
        'KeyFillControlsToolStripMenuItem
        '
        Me.KeyFillControlsToolStripMenuItem.Name = "KeyFillControlsToolStripMenuItem"
        Me.KeyFillControlsToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.KeyFillControlsToolStripMenuItem.Text = "Key_Fill Controls"
        '
        'AiutoToolStripMenuItem
        '
        Me.AiutoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.ToolStripMenuItem1, Me.AboutToolStripMenuItem1})
        Me.AiutoToolStripMenuItem.Name = "AiutoToolStripMenuItem"
        Me.AiutoToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.AiutoToolStripMenuItem.Text = "&Aiuto"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "&Help"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(104, 6)
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem1.Text = "&About"
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(764, 548)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(764, 548)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabGare
        '
        Me.TabGare.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabGare.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabGare.ItemSize = New System.Drawing.Size(150, 25)
        Me.TabGare.Location = New System.Drawing.Point(249, 71)
        Me.TabGare.Multiline = True
        Me.TabGare.Name = "TabGare"
        Me.TabGare.Padding = New System.Drawing.Point(3, 3)
        Me.TabGare.SelectedIndex = 0
        Me.TabGare.Size = New System.Drawing.Size(743, 522)
        Me.TabGare.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabGare.TabIndex = 15
        '
        'CorsaSuStradaToolStripMenuItem
        '
        Me.CorsaSuStradaToolStripMenuItem.Name = "CorsaSuStradaToolStripMenuItem"
        Me.CorsaSuStradaToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.CorsaSuStradaToolStripMenuItem.Text = "CorsaSuStrada"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 733)
        Me.Controls.Add(Me.TabGare)
        Me.Controls.Add(Me.P_Programma_Gare)
        Me.Controls.Add(Me.p_TabGare)
        Me.Controls.Add(Me.P_Bottom_Cmds)
        Me.Controls.Add(Me.MainMenu)
        Me.MainMenuStrip = Me.MainMenu
        Me.MinimumSize = New System.Drawing.Size(900, 766)
        Me.Name = "MainForm"
        Me.Tag = "MSSetupATAPIInfo.nfo"
        Me.Text = "MainForm"
        Me.P_Bottom_Cmds.ResumeLayout(False)
        Me.P_CustomButtons.ResumeLayout(False)
        Me.P_CustomButtons.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.P_VideoCtrl.ResumeLayout(False)
        Me.p_TabGare.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.P_Programma_Gare.ResumeLayout(False)
        Me.P_Programma_Gare.PerformLayout()
        CType(Me.ListaGare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class

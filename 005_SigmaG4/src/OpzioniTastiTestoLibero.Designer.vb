<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpzioniTastiTestoLibero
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
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.DlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.DlgOpenColor = New System.Windows.Forms.ColorDialog()
        Me.DlgOpenFont = New System.Windows.Forms.FontDialog()
        Me.TBTasti = New System.Windows.Forms.TabControl()
        Me.Tasti = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.IsTrasparent = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txt_Size = New System.Windows.Forms.NumericUpDown()
        Me.txt_BkColor = New System.Windows.Forms.Label()
        Me.DialogBkColor = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt_Color = New System.Windows.Forms.Label()
        Me.DialogColor = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt_Font = New System.Windows.Forms.Label()
        Me.DialogFontname = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_Testo = New System.Windows.Forms.TextBox()
        Me.Immagini = New System.Windows.Forms.TabPage()
        Me.Filepath_Immagini = New System.Windows.Forms.Label()
        Me.DialogFile_Immagini = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Video = New System.Windows.Forms.TabPage()
        Me.Filepath_Video = New System.Windows.Forms.Label()
        Me.DialogFile_Video = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Html = New System.Windows.Forms.TabPage()
        Me.FilePath_Html = New System.Windows.Forms.Label()
        Me.DialogFile_Html = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lbl_SceltaBottone = New System.Windows.Forms.Label()
        Me.Cmb_Tasti = New System.Windows.Forms.ComboBox()
        Me.b_Preview = New System.Windows.Forms.Button()
        Me.Grp_Scroll = New System.Windows.Forms.GroupBox()
        Me.Opt_Scroll_Left = New System.Windows.Forms.RadioButton()
        Me.Opt_Scroll_Up = New System.Windows.Forms.RadioButton()
        Me.Opt_Scroll_NoScroll = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Speed = New System.Windows.Forms.NumericUpDown()
        Me.Grp_BackGround = New System.Windows.Forms.GroupBox()
        Me.Txt_PanelHeight = New System.Windows.Forms.Label()
        Me.txt_PanelWidth = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.N_D = New System.Windows.Forms.NumericUpDown()
        Me.N_R = New System.Windows.Forms.NumericUpDown()
        Me.N_L = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.N_U = New System.Windows.Forms.NumericUpDown()
        Me.IsPanelTrasparent = New System.Windows.Forms.CheckBox()
        Me.txt_PanelColor = New System.Windows.Forms.Label()
        Me.DialogPanelColor = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_Modo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GRP_Text_Align = New System.Windows.Forms.GroupBox()
        Me.Opt_Align_Left = New System.Windows.Forms.RadioButton()
        Me.opt_Align_right = New System.Windows.Forms.RadioButton()
        Me.Opt_Align_Center = New System.Windows.Forms.RadioButton()
        Me.TBTasti.SuspendLayout()
        Me.Tasti.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txt_Size, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Immagini.SuspendLayout()
        Me.Video.SuspendLayout()
        Me.Html.SuspendLayout()
        Me.Grp_Scroll.SuspendLayout()
        CType(Me.txt_Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_BackGround.SuspendLayout()
        CType(Me.N_D, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N_R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N_L, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.N_U, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GRP_Text_Align.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Salva
        '
        Me.btn_Salva.Location = New System.Drawing.Point(3, 376)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Size = New System.Drawing.Size(125, 27)
        Me.btn_Salva.TabIndex = 10
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Salva.UseVisualStyleBackColor = True
        '
        'btn_Annulla
        '
        Me.btn_Annulla.Location = New System.Drawing.Point(144, 376)
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Size = New System.Drawing.Size(125, 27)
        Me.btn_Annulla.TabIndex = 9
        Me.btn_Annulla.Text = "Chiudi"
        Me.btn_Annulla.UseVisualStyleBackColor = True
        '
        'DlgOpenFile
        '
        Me.DlgOpenFile.FileName = "OpenFileDialog1"
        Me.DlgOpenFile.ReadOnlyChecked = True
        Me.DlgOpenFile.Title = "Seleziona File"
        '
        'TBTasti
        '
        Me.TBTasti.Controls.Add(Me.Tasti)
        Me.TBTasti.Controls.Add(Me.Immagini)
        Me.TBTasti.Controls.Add(Me.Video)
        Me.TBTasti.Controls.Add(Me.Html)
        Me.TBTasti.Location = New System.Drawing.Point(2, 31)
        Me.TBTasti.Name = "TBTasti"
        Me.TBTasti.SelectedIndex = 0
        Me.TBTasti.Size = New System.Drawing.Size(531, 196)
        Me.TBTasti.TabIndex = 11
        '
        'Tasti
        '
        Me.Tasti.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Tasti.Controls.Add(Me.GroupBox2)
        Me.Tasti.Controls.Add(Me.Label1)
        Me.Tasti.Controls.Add(Me.txt_Testo)
        Me.Tasti.Location = New System.Drawing.Point(4, 22)
        Me.Tasti.Name = "Tasti"
        Me.Tasti.Padding = New System.Windows.Forms.Padding(3)
        Me.Tasti.Size = New System.Drawing.Size(523, 170)
        Me.Tasti.TabIndex = 0
        Me.Tasti.Text = "Testo"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.IsTrasparent)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txt_Size)
        Me.GroupBox2.Controls.Add(Me.txt_BkColor)
        Me.GroupBox2.Controls.Add(Me.DialogBkColor)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txt_Color)
        Me.GroupBox2.Controls.Add(Me.DialogColor)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txt_Font)
        Me.GroupBox2.Controls.Add(Me.DialogFontname)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 11)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(235, 129)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Text Style"
        '
        'IsTrasparent
        '
        Me.IsTrasparent.AutoSize = True
        Me.IsTrasparent.Location = New System.Drawing.Point(79, 108)
        Me.IsTrasparent.Name = "IsTrasparent"
        Me.IsTrasparent.Size = New System.Drawing.Size(140, 17)
        Me.IsTrasparent.TabIndex = 26
        Me.IsTrasparent.Text = "Trasparent BackGround"
        Me.IsTrasparent.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Location = New System.Drawing.Point(6, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(27, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "Size"
        '
        'txt_Size
        '
        Me.txt_Size.Location = New System.Drawing.Point(80, 45)
        Me.txt_Size.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.txt_Size.Name = "txt_Size"
        Me.txt_Size.Size = New System.Drawing.Size(45, 20)
        Me.txt_Size.TabIndex = 34
        Me.txt_Size.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'txt_BkColor
        '
        Me.txt_BkColor.BackColor = System.Drawing.SystemColors.Window
        Me.txt_BkColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_BkColor.Location = New System.Drawing.Point(79, 87)
        Me.txt_BkColor.Name = "txt_BkColor"
        Me.txt_BkColor.Size = New System.Drawing.Size(125, 18)
        Me.txt_BkColor.TabIndex = 33
        Me.txt_BkColor.Text = "00FF00"
        '
        'DialogBkColor
        '
        Me.DialogBkColor.Location = New System.Drawing.Point(204, 87)
        Me.DialogBkColor.Name = "DialogBkColor"
        Me.DialogBkColor.Size = New System.Drawing.Size(23, 19)
        Me.DialogBkColor.TabIndex = 32
        Me.DialogBkColor.Text = "..."
        Me.DialogBkColor.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Location = New System.Drawing.Point(6, 89)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 13)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "TxtBkColor"
        '
        'txt_Color
        '
        Me.txt_Color.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Color.Location = New System.Drawing.Point(79, 66)
        Me.txt_Color.Name = "txt_Color"
        Me.txt_Color.Size = New System.Drawing.Size(125, 18)
        Me.txt_Color.TabIndex = 30
        Me.txt_Color.Text = "FFFFFF"
        '
        'DialogColor
        '
        Me.DialogColor.Location = New System.Drawing.Point(204, 66)
        Me.DialogColor.Name = "DialogColor"
        Me.DialogColor.Size = New System.Drawing.Size(23, 19)
        Me.DialogColor.TabIndex = 29
        Me.DialogColor.Text = "..."
        Me.DialogColor.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Location = New System.Drawing.Point(6, 68)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Color"
        '
        'txt_Font
        '
        Me.txt_Font.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Font.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Font.Location = New System.Drawing.Point(79, 25)
        Me.txt_Font.Name = "txt_Font"
        Me.txt_Font.Size = New System.Drawing.Size(125, 18)
        Me.txt_Font.TabIndex = 27
        Me.txt_Font.Text = "Courier New"
        '
        'DialogFontname
        '
        Me.DialogFontname.Location = New System.Drawing.Point(204, 25)
        Me.DialogFontname.Name = "DialogFontname"
        Me.DialogFontname.Size = New System.Drawing.Size(23, 19)
        Me.DialogFontname.TabIndex = 25
        Me.DialogFontname.Text = "..."
        Me.DialogFontname.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Location = New System.Drawing.Point(6, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "FontName"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(325, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Testo da Visualizzare"
        '
        'txt_Testo
        '
        Me.txt_Testo.Location = New System.Drawing.Point(245, 18)
        Me.txt_Testo.Multiline = True
        Me.txt_Testo.Name = "txt_Testo"
        Me.txt_Testo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Testo.Size = New System.Drawing.Size(274, 123)
        Me.txt_Testo.TabIndex = 7
        '
        'Immagini
        '
        Me.Immagini.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Immagini.Controls.Add(Me.Filepath_Immagini)
        Me.Immagini.Controls.Add(Me.DialogFile_Immagini)
        Me.Immagini.Controls.Add(Me.Label6)
        Me.Immagini.Location = New System.Drawing.Point(4, 22)
        Me.Immagini.Name = "Immagini"
        Me.Immagini.Padding = New System.Windows.Forms.Padding(3)
        Me.Immagini.Size = New System.Drawing.Size(523, 170)
        Me.Immagini.TabIndex = 1
        Me.Immagini.Text = "Immagini"
        '
        'Filepath_Immagini
        '
        Me.Filepath_Immagini.BackColor = System.Drawing.SystemColors.Window
        Me.Filepath_Immagini.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Filepath_Immagini.Location = New System.Drawing.Point(7, 40)
        Me.Filepath_Immagini.Name = "Filepath_Immagini"
        Me.Filepath_Immagini.Size = New System.Drawing.Size(432, 20)
        Me.Filepath_Immagini.TabIndex = 23
        '
        'DialogFile_Immagini
        '
        Me.DialogFile_Immagini.Location = New System.Drawing.Point(440, 39)
        Me.DialogFile_Immagini.Name = "DialogFile_Immagini"
        Me.DialogFile_Immagini.Size = New System.Drawing.Size(27, 22)
        Me.DialogFile_Immagini.TabIndex = 15
        Me.DialogFile_Immagini.Text = "..."
        Me.DialogFile_Immagini.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Location = New System.Drawing.Point(6, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Percorso File"
        '
        'Video
        '
        Me.Video.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Video.Controls.Add(Me.Filepath_Video)
        Me.Video.Controls.Add(Me.DialogFile_Video)
        Me.Video.Controls.Add(Me.Label7)
        Me.Video.Location = New System.Drawing.Point(4, 22)
        Me.Video.Name = "Video"
        Me.Video.Size = New System.Drawing.Size(523, 170)
        Me.Video.TabIndex = 2
        Me.Video.Text = "Video"
        '
        'Filepath_Video
        '
        Me.Filepath_Video.BackColor = System.Drawing.SystemColors.Window
        Me.Filepath_Video.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Filepath_Video.Location = New System.Drawing.Point(6, 38)
        Me.Filepath_Video.Name = "Filepath_Video"
        Me.Filepath_Video.Size = New System.Drawing.Size(432, 20)
        Me.Filepath_Video.TabIndex = 23
        '
        'DialogFile_Video
        '
        Me.DialogFile_Video.Location = New System.Drawing.Point(439, 37)
        Me.DialogFile_Video.Name = "DialogFile_Video"
        Me.DialogFile_Video.Size = New System.Drawing.Size(29, 22)
        Me.DialogFile_Video.TabIndex = 17
        Me.DialogFile_Video.Text = "..."
        Me.DialogFile_Video.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label7.Location = New System.Drawing.Point(3, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Percorso File"
        '
        'Html
        '
        Me.Html.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Html.Controls.Add(Me.FilePath_Html)
        Me.Html.Controls.Add(Me.DialogFile_Html)
        Me.Html.Controls.Add(Me.Label15)
        Me.Html.Location = New System.Drawing.Point(4, 22)
        Me.Html.Name = "Html"
        Me.Html.Size = New System.Drawing.Size(523, 170)
        Me.Html.TabIndex = 3
        Me.Html.Text = "Html"
        '
        'FilePath_Html
        '
        Me.FilePath_Html.BackColor = System.Drawing.SystemColors.Window
        Me.FilePath_Html.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FilePath_Html.Location = New System.Drawing.Point(6, 38)
        Me.FilePath_Html.Name = "FilePath_Html"
        Me.FilePath_Html.Size = New System.Drawing.Size(432, 20)
        Me.FilePath_Html.TabIndex = 22
        '
        'DialogFile_Html
        '
        Me.DialogFile_Html.Location = New System.Drawing.Point(439, 37)
        Me.DialogFile_Html.Name = "DialogFile_Html"
        Me.DialogFile_Html.Size = New System.Drawing.Size(29, 22)
        Me.DialogFile_Html.TabIndex = 20
        Me.DialogFile_Html.Text = "..."
        Me.DialogFile_Html.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label15.Location = New System.Drawing.Point(3, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Percorso File"
        '
        'lbl_SceltaBottone
        '
        Me.lbl_SceltaBottone.AutoSize = True
        Me.lbl_SceltaBottone.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SceltaBottone.Location = New System.Drawing.Point(1, 9)
        Me.lbl_SceltaBottone.Name = "lbl_SceltaBottone"
        Me.lbl_SceltaBottone.Size = New System.Drawing.Size(106, 13)
        Me.lbl_SceltaBottone.TabIndex = 13
        Me.lbl_SceltaBottone.Text = "Tasto Programmabile"
        '
        'Cmb_Tasti
        '
        Me.Cmb_Tasti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Tasti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmb_Tasti.FormattingEnabled = True
        Me.Cmb_Tasti.Items.AddRange(New Object() {"Pag 1  -  Tasto   1", "Pag 1  -  Tasto   2", "Pag 1  -  Tasto   3", "Pag 1  -  Tasto   4", "Pag 1  -  Tasto   5", "Pag 1  -  Tasto   6", "Pag 1  -  Tasto   7", "Pag 1  -  Tasto   8", "Pag 1  -  Testo   9", "Pag 1  -  Testo 10", "Pag 2  -  Tasto   1", "Pag 2  -  Tasto   2", "Pag 2  -  Tasto   3", "Pag 2  -  Tasto   4", "Pag 2  -  Tasto   5", "Pag 2  -  Tasto   6", "Pag 2  -  Tasto   7", "Pag 2  -  Tasto   8", "Pag 2  -  Testo   9", "Pag 2  -  Testo 10", "Pag 3  -  Tasto   1", "Pag 3  -  Tasto   2", "Pag 3  -  Tasto   3", "Pag 3  -  Tasto   4", "Pag 3  -  Tasto   5", "Pag 3  -  Tasto   6", "Pag 3  -  Tasto   7", "Pag 3  -  Tasto   8", "Pag 3  -  Testo   9", "Pag 3  -  Testo 10", "Pag 4  -  Tasto   1", "Pag 4  -  Tasto   2", "Pag 4  -  Tasto   3", "Pag 4  -  Tasto   4", "Pag 4  -  Tasto   5", "Pag 4  -  Tasto   6", "Pag 4  -  Tasto   7", "Pag 4  -  Tasto   8", "Pag 4  -  Testo   9", "Pag 4  -  Testo 10"})
        Me.Cmb_Tasti.Location = New System.Drawing.Point(113, 4)
        Me.Cmb_Tasti.Name = "Cmb_Tasti"
        Me.Cmb_Tasti.Size = New System.Drawing.Size(425, 21)
        Me.Cmb_Tasti.TabIndex = 12
        '
        'b_Preview
        '
        Me.b_Preview.Location = New System.Drawing.Point(416, 376)
        Me.b_Preview.Name = "b_Preview"
        Me.b_Preview.Size = New System.Drawing.Size(113, 27)
        Me.b_Preview.TabIndex = 14
        Me.b_Preview.Text = "Preview"
        Me.b_Preview.UseVisualStyleBackColor = True
        Me.b_Preview.Visible = False
        '
        'Grp_Scroll
        '
        Me.Grp_Scroll.Controls.Add(Me.Opt_Scroll_Left)
        Me.Grp_Scroll.Controls.Add(Me.Opt_Scroll_Up)
        Me.Grp_Scroll.Controls.Add(Me.Opt_Scroll_NoScroll)
        Me.Grp_Scroll.Controls.Add(Me.Label3)
        Me.Grp_Scroll.Controls.Add(Me.txt_Speed)
        Me.Grp_Scroll.Location = New System.Drawing.Point(249, 267)
        Me.Grp_Scroll.Name = "Grp_Scroll"
        Me.Grp_Scroll.Size = New System.Drawing.Size(274, 63)
        Me.Grp_Scroll.TabIndex = 31
        Me.Grp_Scroll.TabStop = False
        Me.Grp_Scroll.Text = "Scrolling Parameter"
        '
        'Opt_Scroll_Left
        '
        Me.Opt_Scroll_Left.Location = New System.Drawing.Point(34, 40)
        Me.Opt_Scroll_Left.Name = "Opt_Scroll_Left"
        Me.Opt_Scroll_Left.Size = New System.Drawing.Size(75, 17)
        Me.Opt_Scroll_Left.TabIndex = 17
        Me.Opt_Scroll_Left.Text = "Scroll Left"
        Me.Opt_Scroll_Left.UseVisualStyleBackColor = True
        '
        'Opt_Scroll_Up
        '
        Me.Opt_Scroll_Up.Location = New System.Drawing.Point(115, 21)
        Me.Opt_Scroll_Up.Name = "Opt_Scroll_Up"
        Me.Opt_Scroll_Up.Size = New System.Drawing.Size(69, 17)
        Me.Opt_Scroll_Up.TabIndex = 16
        Me.Opt_Scroll_Up.Text = "Scroll Up"
        Me.Opt_Scroll_Up.UseVisualStyleBackColor = True
        '
        'Opt_Scroll_NoScroll
        '
        Me.Opt_Scroll_NoScroll.Checked = True
        Me.Opt_Scroll_NoScroll.Location = New System.Drawing.Point(115, 36)
        Me.Opt_Scroll_NoScroll.Name = "Opt_Scroll_NoScroll"
        Me.Opt_Scroll_NoScroll.Size = New System.Drawing.Size(72, 24)
        Me.Opt_Scroll_NoScroll.TabIndex = 15
        Me.Opt_Scroll_NoScroll.TabStop = True
        Me.Opt_Scroll_NoScroll.Text = "No Scroll"
        Me.Opt_Scroll_NoScroll.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(224, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Velocità"
        '
        'txt_Speed
        '
        Me.txt_Speed.Location = New System.Drawing.Point(226, 37)
        Me.txt_Speed.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txt_Speed.Name = "txt_Speed"
        Me.txt_Speed.Size = New System.Drawing.Size(48, 20)
        Me.txt_Speed.TabIndex = 13
        Me.txt_Speed.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Grp_BackGround
        '
        Me.Grp_BackGround.Controls.Add(Me.Txt_PanelHeight)
        Me.Grp_BackGround.Controls.Add(Me.txt_PanelWidth)
        Me.Grp_BackGround.Controls.Add(Me.Label17)
        Me.Grp_BackGround.Controls.Add(Me.N_D)
        Me.Grp_BackGround.Controls.Add(Me.N_R)
        Me.Grp_BackGround.Controls.Add(Me.N_L)
        Me.Grp_BackGround.Controls.Add(Me.Label16)
        Me.Grp_BackGround.Controls.Add(Me.Label12)
        Me.Grp_BackGround.Controls.Add(Me.N_U)
        Me.Grp_BackGround.Controls.Add(Me.IsPanelTrasparent)
        Me.Grp_BackGround.Controls.Add(Me.txt_PanelColor)
        Me.Grp_BackGround.Controls.Add(Me.DialogPanelColor)
        Me.Grp_BackGround.Controls.Add(Me.Label10)
        Me.Grp_BackGround.Location = New System.Drawing.Point(7, 228)
        Me.Grp_BackGround.Name = "Grp_BackGround"
        Me.Grp_BackGround.Size = New System.Drawing.Size(235, 145)
        Me.Grp_BackGround.TabIndex = 30
        Me.Grp_BackGround.TabStop = False
        Me.Grp_BackGround.Text = "BackGround Size and Color"
        '
        'Txt_PanelHeight
        '
        Me.Txt_PanelHeight.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Txt_PanelHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt_PanelHeight.Location = New System.Drawing.Point(80, 77)
        Me.Txt_PanelHeight.Name = "Txt_PanelHeight"
        Me.Txt_PanelHeight.Size = New System.Drawing.Size(29, 16)
        Me.Txt_PanelHeight.TabIndex = 42
        Me.Txt_PanelHeight.Text = "70"
        Me.Txt_PanelHeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_PanelWidth
        '
        Me.txt_PanelWidth.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txt_PanelWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_PanelWidth.Location = New System.Drawing.Point(80, 59)
        Me.txt_PanelWidth.Name = "txt_PanelWidth"
        Me.txt_PanelWidth.Size = New System.Drawing.Size(29, 16)
        Me.txt_PanelWidth.TabIndex = 41
        Me.txt_PanelWidth.Text = "70"
        Me.txt_PanelWidth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Location = New System.Drawing.Point(126, 79)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 13)
        Me.Label17.TabIndex = 40
        Me.Label17.Text = "Positioning"
        '
        'N_D
        '
        Me.N_D.Location = New System.Drawing.Point(132, 120)
        Me.N_D.Name = "N_D"
        Me.N_D.Size = New System.Drawing.Size(42, 20)
        Me.N_D.TabIndex = 39
        Me.N_D.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'N_R
        '
        Me.N_R.Location = New System.Drawing.Point(185, 106)
        Me.N_R.Name = "N_R"
        Me.N_R.Size = New System.Drawing.Size(42, 20)
        Me.N_R.TabIndex = 38
        Me.N_R.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'N_L
        '
        Me.N_L.Location = New System.Drawing.Point(79, 106)
        Me.N_L.Name = "N_L"
        Me.N_L.Size = New System.Drawing.Size(42, 20)
        Me.N_L.TabIndex = 36
        Me.N_L.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Location = New System.Drawing.Point(6, 80)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 35
        Me.Label16.Text = "Height"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Location = New System.Drawing.Point(7, 61)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Width"
        '
        'N_U
        '
        Me.N_U.Location = New System.Drawing.Point(133, 95)
        Me.N_U.Name = "N_U"
        Me.N_U.Size = New System.Drawing.Size(42, 20)
        Me.N_U.TabIndex = 33
        Me.N_U.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'IsPanelTrasparent
        '
        Me.IsPanelTrasparent.AutoSize = True
        Me.IsPanelTrasparent.Location = New System.Drawing.Point(81, 42)
        Me.IsPanelTrasparent.Name = "IsPanelTrasparent"
        Me.IsPanelTrasparent.Size = New System.Drawing.Size(140, 17)
        Me.IsPanelTrasparent.TabIndex = 28
        Me.IsPanelTrasparent.Text = "Trasparent BackGround"
        Me.IsPanelTrasparent.UseVisualStyleBackColor = True
        '
        'txt_PanelColor
        '
        Me.txt_PanelColor.BackColor = System.Drawing.SystemColors.Window
        Me.txt_PanelColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_PanelColor.Location = New System.Drawing.Point(80, 21)
        Me.txt_PanelColor.Name = "txt_PanelColor"
        Me.txt_PanelColor.Size = New System.Drawing.Size(125, 18)
        Me.txt_PanelColor.TabIndex = 31
        Me.txt_PanelColor.Text = "0000FF"
        '
        'DialogPanelColor
        '
        Me.DialogPanelColor.Location = New System.Drawing.Point(205, 21)
        Me.DialogPanelColor.Name = "DialogPanelColor"
        Me.DialogPanelColor.Size = New System.Drawing.Size(23, 19)
        Me.DialogPanelColor.TabIndex = 30
        Me.DialogPanelColor.Text = "..."
        Me.DialogPanelColor.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Location = New System.Drawing.Point(6, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "BkColor"
        '
        'txt_Modo
        '
        Me.txt_Modo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txt_Modo.FormattingEnabled = True
        Me.txt_Modo.Items.AddRange(New Object() {"Custom ", "Visualizzazione Statica Basso", "Visualizzazione Statica Centro", "Visualizzazione Statica Alto", "Testo Scroll Basso Alto", "Testo Scroll Sinistra Destra", "Sottopancia", "Titoli di Coda", "Sottopancia html"})
        Me.txt_Modo.Location = New System.Drawing.Point(253, 348)
        Me.txt_Modo.Name = "txt_Modo"
        Me.txt_Modo.Size = New System.Drawing.Size(272, 21)
        Me.txt_Modo.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Location = New System.Drawing.Point(331, 332)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Template Visualizzazione"
        '
        'GRP_Text_Align
        '
        Me.GRP_Text_Align.Controls.Add(Me.Opt_Align_Left)
        Me.GRP_Text_Align.Controls.Add(Me.opt_Align_right)
        Me.GRP_Text_Align.Controls.Add(Me.Opt_Align_Center)
        Me.GRP_Text_Align.Location = New System.Drawing.Point(249, 229)
        Me.GRP_Text_Align.Name = "GRP_Text_Align"
        Me.GRP_Text_Align.Size = New System.Drawing.Size(274, 33)
        Me.GRP_Text_Align.TabIndex = 34
        Me.GRP_Text_Align.TabStop = False
        Me.GRP_Text_Align.Text = "Text Align"
        '
        'Opt_Align_Left
        '
        Me.Opt_Align_Left.Location = New System.Drawing.Point(33, 14)
        Me.Opt_Align_Left.Name = "Opt_Align_Left"
        Me.Opt_Align_Left.Size = New System.Drawing.Size(75, 17)
        Me.Opt_Align_Left.TabIndex = 17
        Me.Opt_Align_Left.Text = "Left"
        Me.Opt_Align_Left.UseVisualStyleBackColor = True
        '
        'opt_Align_right
        '
        Me.opt_Align_right.Location = New System.Drawing.Point(218, 13)
        Me.opt_Align_right.Name = "opt_Align_right"
        Me.opt_Align_right.Size = New System.Drawing.Size(69, 17)
        Me.opt_Align_right.TabIndex = 16
        Me.opt_Align_right.Text = "Right"
        Me.opt_Align_right.UseVisualStyleBackColor = True
        '
        'Opt_Align_Center
        '
        Me.Opt_Align_Center.Checked = True
        Me.Opt_Align_Center.Location = New System.Drawing.Point(116, 13)
        Me.Opt_Align_Center.Name = "Opt_Align_Center"
        Me.Opt_Align_Center.Size = New System.Drawing.Size(72, 19)
        Me.Opt_Align_Center.TabIndex = 15
        Me.Opt_Align_Center.TabStop = True
        Me.Opt_Align_Center.Text = "Center"
        Me.Opt_Align_Center.UseVisualStyleBackColor = True
        '
        'OpzioniTastiTestoLibero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 405)
        Me.Controls.Add(Me.GRP_Text_Align)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Modo)
        Me.Controls.Add(Me.Grp_Scroll)
        Me.Controls.Add(Me.Grp_BackGround)
        Me.Controls.Add(Me.b_Preview)
        Me.Controls.Add(Me.lbl_SceltaBottone)
        Me.Controls.Add(Me.Cmb_Tasti)
        Me.Controls.Add(Me.TBTasti)
        Me.Controls.Add(Me.btn_Salva)
        Me.Controls.Add(Me.btn_Annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "OpzioniTastiTestoLibero"
        Me.Text = "Tasti Programmabili"
        Me.TBTasti.ResumeLayout(False)
        Me.Tasti.ResumeLayout(False)
        Me.Tasti.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txt_Size, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Immagini.ResumeLayout(False)
        Me.Immagini.PerformLayout()
        Me.Video.ResumeLayout(False)
        Me.Video.PerformLayout()
        Me.Html.ResumeLayout(False)
        Me.Html.PerformLayout()
        Me.Grp_Scroll.ResumeLayout(False)
        Me.Grp_Scroll.PerformLayout()
        CType(Me.txt_Speed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_BackGround.ResumeLayout(False)
        Me.Grp_BackGround.PerformLayout()
        CType(Me.N_D, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N_R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N_L, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.N_U, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GRP_Text_Align.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
    Friend WithEvents DlgOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DlgOpenColor As System.Windows.Forms.ColorDialog
    Friend WithEvents DlgOpenFont As System.Windows.Forms.FontDialog
    Friend WithEvents TBTasti As System.Windows.Forms.TabControl
    Friend WithEvents Tasti As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_Testo As System.Windows.Forms.TextBox
    Friend WithEvents Immagini As System.Windows.Forms.TabPage
    Friend WithEvents lbl_SceltaBottone As System.Windows.Forms.Label
    Friend WithEvents Cmb_Tasti As System.Windows.Forms.ComboBox
    Friend WithEvents Video As System.Windows.Forms.TabPage
    Friend WithEvents Html As System.Windows.Forms.TabPage
    Friend WithEvents b_Preview As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DialogFile_Immagini As System.Windows.Forms.Button
    Friend WithEvents DialogFile_Video As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DialogFile_Html As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Filepath_Immagini As System.Windows.Forms.Label
    Friend WithEvents Filepath_Video As System.Windows.Forms.Label
    Friend WithEvents FilePath_Html As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents IsTrasparent As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txt_Size As System.Windows.Forms.NumericUpDown
    Friend WithEvents txt_BkColor As System.Windows.Forms.Label
    Friend WithEvents DialogBkColor As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txt_Color As System.Windows.Forms.Label
    Friend WithEvents DialogColor As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txt_Font As System.Windows.Forms.Label
    Friend WithEvents DialogFontname As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Grp_Scroll As System.Windows.Forms.GroupBox
    Friend WithEvents Opt_Scroll_Left As System.Windows.Forms.RadioButton
    Friend WithEvents Opt_Scroll_Up As System.Windows.Forms.RadioButton
    Friend WithEvents Opt_Scroll_NoScroll As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_Speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Grp_BackGround As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_PanelHeight As System.Windows.Forms.Label
    Friend WithEvents txt_PanelWidth As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents N_D As System.Windows.Forms.NumericUpDown
    Friend WithEvents N_R As System.Windows.Forms.NumericUpDown
    Friend WithEvents N_L As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents N_U As System.Windows.Forms.NumericUpDown
    Friend WithEvents IsPanelTrasparent As System.Windows.Forms.CheckBox
    Friend WithEvents txt_PanelColor As System.Windows.Forms.Label
    Friend WithEvents DialogPanelColor As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt_Modo As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GRP_Text_Align As System.Windows.Forms.GroupBox
    Friend WithEvents Opt_Align_Left As System.Windows.Forms.RadioButton
    Friend WithEvents opt_Align_right As System.Windows.Forms.RadioButton
    Friend WithEvents Opt_Align_Center As System.Windows.Forms.RadioButton
End Class

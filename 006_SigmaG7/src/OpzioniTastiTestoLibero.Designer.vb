<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpzioniTastiTestoLibero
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

    'NOTE: the Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.DlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.DlgOpenColor = New System.Windows.Forms.ColorDialog()
        Me.DlgOpenFont = New System.Windows.Forms.FontDialog()
        Me.IsTrasparent = New System.Windows.Forms.CheckBox()
        Me.lbl_SceltaBottone = New System.Windows.Forms.Label()
        Me.Cmb_Tasti = New System.Windows.Forms.ComboBox()
        Me.Audio = New System.Windows.Forms.TabPage()
        Me.Filepath_Audio = New System.Windows.Forms.Label()
        Me.Dialog_Audio = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Html = New System.Windows.Forms.TabPage()
        Me.cmb_httpLinkType = New System.Windows.Forms.ComboBox()
        Me.FilePath_Html = New System.Windows.Forms.Label()
        Me.DialogFile_Html = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Video = New System.Windows.Forms.TabPage()
        Me.Filepath_Video = New System.Windows.Forms.Label()
        Me.DialogFile_Video = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Immagini = New System.Windows.Forms.TabPage()
        Me.Filepath_Immagini = New System.Windows.Forms.Label()
        Me.DialogFile_Immagini = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Tasti = New System.Windows.Forms.TabPage()
        Me.tp = New System.Windows.Forms.Label()
        Me.bp = New System.Windows.Forms.Button()
        Me.lp = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_Modo = New System.Windows.Forms.ComboBox()
        Me.txt_Testo = New System.Windows.Forms.TextBox()
        Me.TBTasti = New System.Windows.Forms.TabControl()
        Me.t_Url = New System.Windows.Forms.TextBox()
        Me.Audio.SuspendLayout()
        Me.Html.SuspendLayout()
        Me.Video.SuspendLayout()
        Me.Immagini.SuspendLayout()
        Me.Tasti.SuspendLayout()
        Me.TBTasti.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Salva
        '
        Me.btn_Salva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Salva.Location = New System.Drawing.Point(0, 522)
        Me.btn_Salva.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Size = New System.Drawing.Size(188, 42)
        Me.btn_Salva.TabIndex = 10
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Salva.UseVisualStyleBackColor = True
        '
        'btn_Annulla
        '
        Me.btn_Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Annulla.Location = New System.Drawing.Point(212, 522)
        Me.btn_Annulla.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Size = New System.Drawing.Size(188, 42)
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
        'IsTrasparent
        '
        Me.IsTrasparent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.IsTrasparent.AutoSize = True
        Me.IsTrasparent.Location = New System.Drawing.Point(422, 533)
        Me.IsTrasparent.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.IsTrasparent.Name = "IsTrasparent"
        Me.IsTrasparent.Size = New System.Drawing.Size(206, 24)
        Me.IsTrasparent.TabIndex = 26
        Me.IsTrasparent.Text = "Trasparent BackGround"
        Me.IsTrasparent.UseVisualStyleBackColor = True
        '
        'lbl_SceltaBottone
        '
        Me.lbl_SceltaBottone.AutoSize = True
        Me.lbl_SceltaBottone.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SceltaBottone.Location = New System.Drawing.Point(2, 14)
        Me.lbl_SceltaBottone.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_SceltaBottone.Name = "lbl_SceltaBottone"
        Me.lbl_SceltaBottone.Size = New System.Drawing.Size(159, 20)
        Me.lbl_SceltaBottone.TabIndex = 13
        Me.lbl_SceltaBottone.Text = "Tasto Programmabile"
        '
        'Cmb_Tasti
        '
        Me.Cmb_Tasti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Tasti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmb_Tasti.FormattingEnabled = True
        Me.Cmb_Tasti.Items.AddRange(New Object() {"Pag 1  -  Tasto   1", "Pag 1  -  Tasto   2", "Pag 1  -  Tasto   3", "Pag 1  -  Tasto   4", "Pag 1  -  Tasto   5", "Pag 1  -  Tasto   6", "Pag 1  -  Tasto   7", "Pag 1  -  Tasto   8", "Pag 1  -  Testo   9", "Pag 1  -  Testo 10", "Pag 2  -  Tasto   1", "Pag 2  -  Tasto   2", "Pag 2  -  Tasto   3", "Pag 2  -  Tasto   4", "Pag 2  -  Tasto   5", "Pag 2  -  Tasto   6", "Pag 2  -  Tasto   7", "Pag 2  -  Tasto   8", "Pag 2  -  Testo   9", "Pag 2  -  Testo 10", "Pag 3  -  Tasto   1", "Pag 3  -  Tasto   2", "Pag 3  -  Tasto   3", "Pag 3  -  Tasto   4", "Pag 3  -  Tasto   5", "Pag 3  -  Tasto   6", "Pag 3  -  Tasto   7", "Pag 3  -  Tasto   8", "Pag 3  -  Testo   9", "Pag 3  -  Testo 10", "Pag 4  -  Tasto   1", "Pag 4  -  Tasto   2", "Pag 4  -  Tasto   3", "Pag 4  -  Tasto   4", "Pag 4  -  Tasto   5", "Pag 4  -  Tasto   6", "Pag 4  -  Tasto   7", "Pag 4  -  Tasto   8", "Pag 4  -  Testo   9", "Pag 4  -  Testo 10"})
        Me.Cmb_Tasti.Location = New System.Drawing.Point(170, 6)
        Me.Cmb_Tasti.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Cmb_Tasti.Name = "Cmb_Tasti"
        Me.Cmb_Tasti.Size = New System.Drawing.Size(636, 28)
        Me.Cmb_Tasti.TabIndex = 12
        '
        'Audio
        '
        Me.Audio.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Audio.Controls.Add(Me.Filepath_Audio)
        Me.Audio.Controls.Add(Me.Dialog_Audio)
        Me.Audio.Controls.Add(Me.Label4)
        Me.Audio.Location = New System.Drawing.Point(4, 29)
        Me.Audio.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Audio.Name = "Audio"
        Me.Audio.Size = New System.Drawing.Size(1032, 432)
        Me.Audio.TabIndex = 5
        Me.Audio.Text = "Audio"
        '
        'Filepath_Audio
        '
        Me.Filepath_Audio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filepath_Audio.BackColor = System.Drawing.SystemColors.Window
        Me.Filepath_Audio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Filepath_Audio.Location = New System.Drawing.Point(9, 58)
        Me.Filepath_Audio.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Filepath_Audio.Name = "Filepath_Audio"
        Me.Filepath_Audio.Size = New System.Drawing.Size(966, 30)
        Me.Filepath_Audio.TabIndex = 22
        '
        'Dialog_Audio
        '
        Me.Dialog_Audio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Dialog_Audio.Location = New System.Drawing.Point(978, 57)
        Me.Dialog_Audio.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Dialog_Audio.Name = "Dialog_Audio"
        Me.Dialog_Audio.Size = New System.Drawing.Size(44, 34)
        Me.Dialog_Audio.TabIndex = 20
        Me.Dialog_Audio.Text = "..."
        Me.Dialog_Audio.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label4.Location = New System.Drawing.Point(4, 28)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 20)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Percorso File"
        '
        'Html
        '
        Me.Html.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Html.Controls.Add(Me.t_Url)
        Me.Html.Controls.Add(Me.cmb_httpLinkType)
        Me.Html.Controls.Add(Me.FilePath_Html)
        Me.Html.Controls.Add(Me.DialogFile_Html)
        Me.Html.Controls.Add(Me.Label15)
        Me.Html.Location = New System.Drawing.Point(4, 29)
        Me.Html.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Html.Name = "Html"
        Me.Html.Size = New System.Drawing.Size(1034, 432)
        Me.Html.TabIndex = 3
        Me.Html.Text = "Html"
        '
        'cmb_httpLinkType
        '
        Me.cmb_httpLinkType.FormattingEnabled = True
        Me.cmb_httpLinkType.Items.AddRange(New Object() {"File://", "http://", "https://"})
        Me.cmb_httpLinkType.Location = New System.Drawing.Point(8, 60)
        Me.cmb_httpLinkType.Name = "cmb_httpLinkType"
        Me.cmb_httpLinkType.Size = New System.Drawing.Size(146, 28)
        Me.cmb_httpLinkType.TabIndex = 23
        '
        'FilePath_Html
        '
        Me.FilePath_Html.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilePath_Html.BackColor = System.Drawing.SystemColors.Window
        Me.FilePath_Html.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FilePath_Html.Location = New System.Drawing.Point(163, 58)
        Me.FilePath_Html.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FilePath_Html.Name = "FilePath_Html"
        Me.FilePath_Html.Size = New System.Drawing.Size(814, 30)
        Me.FilePath_Html.TabIndex = 22
        '
        'DialogFile_Html
        '
        Me.DialogFile_Html.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DialogFile_Html.Location = New System.Drawing.Point(980, 57)
        Me.DialogFile_Html.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DialogFile_Html.Name = "DialogFile_Html"
        Me.DialogFile_Html.Size = New System.Drawing.Size(44, 34)
        Me.DialogFile_Html.TabIndex = 20
        Me.DialogFile_Html.Text = "..."
        Me.DialogFile_Html.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label15.Location = New System.Drawing.Point(4, 28)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(101, 20)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Percorso File"
        '
        'Video
        '
        Me.Video.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Video.Controls.Add(Me.Filepath_Video)
        Me.Video.Controls.Add(Me.DialogFile_Video)
        Me.Video.Controls.Add(Me.Label7)
        Me.Video.Location = New System.Drawing.Point(4, 29)
        Me.Video.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Video.Name = "Video"
        Me.Video.Size = New System.Drawing.Size(1032, 432)
        Me.Video.TabIndex = 2
        Me.Video.Text = "Video"
        '
        'Filepath_Video
        '
        Me.Filepath_Video.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filepath_Video.BackColor = System.Drawing.SystemColors.Window
        Me.Filepath_Video.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Filepath_Video.Location = New System.Drawing.Point(9, 58)
        Me.Filepath_Video.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Filepath_Video.Name = "Filepath_Video"
        Me.Filepath_Video.Size = New System.Drawing.Size(966, 30)
        Me.Filepath_Video.TabIndex = 23
        '
        'DialogFile_Video
        '
        Me.DialogFile_Video.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DialogFile_Video.Location = New System.Drawing.Point(978, 57)
        Me.DialogFile_Video.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DialogFile_Video.Name = "DialogFile_Video"
        Me.DialogFile_Video.Size = New System.Drawing.Size(44, 34)
        Me.DialogFile_Video.TabIndex = 17
        Me.DialogFile_Video.Text = "..."
        Me.DialogFile_Video.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label7.Location = New System.Drawing.Point(4, 28)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 20)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Percorso File"
        '
        'Immagini
        '
        Me.Immagini.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Immagini.Controls.Add(Me.Filepath_Immagini)
        Me.Immagini.Controls.Add(Me.DialogFile_Immagini)
        Me.Immagini.Controls.Add(Me.Label6)
        Me.Immagini.Location = New System.Drawing.Point(4, 29)
        Me.Immagini.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Immagini.Name = "Immagini"
        Me.Immagini.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Immagini.Size = New System.Drawing.Size(1032, 432)
        Me.Immagini.TabIndex = 1
        Me.Immagini.Text = "Immagini"
        '
        'Filepath_Immagini
        '
        Me.Filepath_Immagini.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filepath_Immagini.BackColor = System.Drawing.SystemColors.Window
        Me.Filepath_Immagini.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Filepath_Immagini.Location = New System.Drawing.Point(10, 58)
        Me.Filepath_Immagini.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Filepath_Immagini.Name = "Filepath_Immagini"
        Me.Filepath_Immagini.Size = New System.Drawing.Size(965, 30)
        Me.Filepath_Immagini.TabIndex = 23
        '
        'DialogFile_Immagini
        '
        Me.DialogFile_Immagini.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DialogFile_Immagini.Location = New System.Drawing.Point(978, 57)
        Me.DialogFile_Immagini.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DialogFile_Immagini.Name = "DialogFile_Immagini"
        Me.DialogFile_Immagini.Size = New System.Drawing.Size(42, 34)
        Me.DialogFile_Immagini.TabIndex = 15
        Me.DialogFile_Immagini.Text = "..."
        Me.DialogFile_Immagini.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Location = New System.Drawing.Point(9, 31)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 20)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Percorso File"
        '
        'Tasti
        '
        Me.Tasti.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Tasti.Controls.Add(Me.tp)
        Me.Tasti.Controls.Add(Me.bp)
        Me.Tasti.Controls.Add(Me.lp)
        Me.Tasti.Controls.Add(Me.Label2)
        Me.Tasti.Controls.Add(Me.Label1)
        Me.Tasti.Controls.Add(Me.txt_Modo)
        Me.Tasti.Controls.Add(Me.txt_Testo)
        Me.Tasti.Location = New System.Drawing.Point(4, 29)
        Me.Tasti.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Tasti.Name = "Tasti"
        Me.Tasti.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Tasti.Size = New System.Drawing.Size(1032, 432)
        Me.Tasti.TabIndex = 0
        Me.Tasti.Text = "Testo"
        '
        'tp
        '
        Me.tp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tp.BackColor = System.Drawing.SystemColors.Window
        Me.tp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tp.Location = New System.Drawing.Point(123, 366)
        Me.tp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.tp.Name = "tp"
        Me.tp.Size = New System.Drawing.Size(832, 30)
        Me.tp.TabIndex = 36
        '
        'bp
        '
        Me.bp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bp.Location = New System.Drawing.Point(958, 365)
        Me.bp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.bp.Name = "bp"
        Me.bp.Size = New System.Drawing.Size(62, 34)
        Me.bp.TabIndex = 34
        Me.bp.Text = "..."
        Me.bp.UseVisualStyleBackColor = True
        '
        'lp
        '
        Me.lp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lp.AutoSize = True
        Me.lp.BackColor = System.Drawing.SystemColors.Control
        Me.lp.Location = New System.Drawing.Point(12, 371)
        Me.lp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lp.Name = "lp"
        Me.lp.Size = New System.Drawing.Size(101, 20)
        Me.lp.TabIndex = 35
        Me.lp.Text = "Percorso File"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label2.Location = New System.Drawing.Point(9, 329)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 20)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Template File"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(488, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Testo da Visualizzare"
        '
        'txt_Modo
        '
        Me.txt_Modo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Modo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txt_Modo.FormattingEnabled = True
        Me.txt_Modo.Items.AddRange(New Object() {"Custom", "Centrale", "Sottopancia", "Linea Fondo Scrolling", "Centrale Scrolling"})
        Me.txt_Modo.Location = New System.Drawing.Point(123, 326)
        Me.txt_Modo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txt_Modo.Name = "txt_Modo"
        Me.txt_Modo.Size = New System.Drawing.Size(894, 28)
        Me.txt_Modo.TabIndex = 32
        '
        'txt_Testo
        '
        Me.txt_Testo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Testo.Location = New System.Drawing.Point(9, 28)
        Me.txt_Testo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txt_Testo.Multiline = True
        Me.txt_Testo.Name = "txt_Testo"
        Me.txt_Testo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Testo.Size = New System.Drawing.Size(1008, 289)
        Me.txt_Testo.TabIndex = 7
        '
        'TBTasti
        '
        Me.TBTasti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TBTasti.Controls.Add(Me.Tasti)
        Me.TBTasti.Controls.Add(Me.Immagini)
        Me.TBTasti.Controls.Add(Me.Video)
        Me.TBTasti.Controls.Add(Me.Html)
        Me.TBTasti.Controls.Add(Me.Audio)
        Me.TBTasti.Location = New System.Drawing.Point(0, 47)
        Me.TBTasti.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TBTasti.Name = "TBTasti"
        Me.TBTasti.SelectedIndex = 0
        Me.TBTasti.Size = New System.Drawing.Size(1042, 465)
        Me.TBTasti.TabIndex = 11
        '
        't_Url
        '
        Me.t_Url.Location = New System.Drawing.Point(163, 60)
        Me.t_Url.Name = "t_Url"
        Me.t_Url.Size = New System.Drawing.Size(861, 26)
        Me.t_Url.TabIndex = 24
        '
        'OpzioniTastiTestoLibero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1043, 568)
        Me.Controls.Add(Me.lbl_SceltaBottone)
        Me.Controls.Add(Me.IsTrasparent)
        Me.Controls.Add(Me.Cmb_Tasti)
        Me.Controls.Add(Me.TBTasti)
        Me.Controls.Add(Me.btn_Salva)
        Me.Controls.Add(Me.btn_Annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "OpzioniTastiTestoLibero"
        Me.Text = "Tasti Programmabili"
        Me.Audio.ResumeLayout(False)
        Me.Audio.PerformLayout()
        Me.Html.ResumeLayout(False)
        Me.Html.PerformLayout()
        Me.Video.ResumeLayout(False)
        Me.Video.PerformLayout()
        Me.Immagini.ResumeLayout(False)
        Me.Immagini.PerformLayout()
        Me.Tasti.ResumeLayout(False)
        Me.Tasti.PerformLayout()
        Me.TBTasti.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
    Friend WithEvents DlgOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DlgOpenColor As System.Windows.Forms.ColorDialog
    Friend WithEvents DlgOpenFont As System.Windows.Forms.FontDialog
    Friend WithEvents lbl_SceltaBottone As System.Windows.Forms.Label
    Friend WithEvents Cmb_Tasti As System.Windows.Forms.ComboBox
    Friend WithEvents IsTrasparent As System.Windows.Forms.CheckBox
    Friend WithEvents Audio As System.Windows.Forms.TabPage
    Friend WithEvents Filepath_Audio As System.Windows.Forms.Label
    Friend WithEvents Dialog_Audio As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Html As System.Windows.Forms.TabPage
    Friend WithEvents FilePath_Html As System.Windows.Forms.Label
    Friend WithEvents DialogFile_Html As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Video As System.Windows.Forms.TabPage
    Friend WithEvents Filepath_Video As System.Windows.Forms.Label
    Friend WithEvents DialogFile_Video As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Immagini As System.Windows.Forms.TabPage
    Friend WithEvents Filepath_Immagini As System.Windows.Forms.Label
    Friend WithEvents DialogFile_Immagini As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Tasti As System.Windows.Forms.TabPage
    Friend WithEvents tp As System.Windows.Forms.Label
    Friend WithEvents bp As System.Windows.Forms.Button
    Friend WithEvents lp As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_Modo As System.Windows.Forms.ComboBox
    Friend WithEvents txt_Testo As System.Windows.Forms.TextBox
    Friend WithEvents TBTasti As System.Windows.Forms.TabControl
    Friend WithEvents cmb_httpLinkType As System.Windows.Forms.ComboBox
    Friend WithEvents t_Url As System.Windows.Forms.TextBox
End Class

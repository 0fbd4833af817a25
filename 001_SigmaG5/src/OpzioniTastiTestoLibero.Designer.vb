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

    ' NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    ' Può essere modificata in Progettazione Windows Form.  
    ' Non modificare con l'editor del codice.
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Dialog_Audio = New System.Windows.Forms.Button()
        Me.Filepath_Audio = New System.Windows.Forms.Label()
        Me.Html = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DialogFile_Html = New System.Windows.Forms.Button()
        Me.FilePath_Html = New System.Windows.Forms.Label()
        Me.Video = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DialogFile_Video = New System.Windows.Forms.Button()
        Me.Filepath_Video = New System.Windows.Forms.Label()
        Me.Immagini = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DialogFile_Immagini = New System.Windows.Forms.Button()
        Me.Filepath_Immagini = New System.Windows.Forms.Label()
        Me.Tasti = New System.Windows.Forms.TabPage()
        Me.txt_Testo = New System.Windows.Forms.TextBox()
        Me.txt_Modo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lp = New System.Windows.Forms.Label()
        Me.bp = New System.Windows.Forms.Button()
        Me.tp = New System.Windows.Forms.Label()
        Me.TBTasti = New System.Windows.Forms.TabControl()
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
        Me.btn_Salva.Location = New System.Drawing.Point(0, 339)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Size = New System.Drawing.Size(125, 27)
        Me.btn_Salva.TabIndex = 10
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Salva.UseVisualStyleBackColor = True
        '
        'btn_Annulla
        '
        Me.btn_Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Annulla.Location = New System.Drawing.Point(141, 339)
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
        'IsTrasparent
        '
        Me.IsTrasparent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.IsTrasparent.AutoSize = True
        Me.IsTrasparent.Location = New System.Drawing.Point(281, 345)
        Me.IsTrasparent.Name = "IsTrasparent"
        Me.IsTrasparent.Size = New System.Drawing.Size(140, 17)
        Me.IsTrasparent.TabIndex = 26
        Me.IsTrasparent.Text = "Trasparent BackGround"
        Me.IsTrasparent.UseVisualStyleBackColor = True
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
        'Audio
        '
        Me.Audio.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Audio.Controls.Add(Me.Filepath_Audio)
        Me.Audio.Controls.Add(Me.Dialog_Audio)
        Me.Audio.Controls.Add(Me.Label4)
        Me.Audio.Location = New System.Drawing.Point(4, 22)
        Me.Audio.Name = "Audio"
        Me.Audio.Size = New System.Drawing.Size(685, 276)
        Me.Audio.TabIndex = 5
        Me.Audio.Text = "Audio"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label4.Location = New System.Drawing.Point(3, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Percorso File"
        '
        'Dialog_Audio
        '
        Me.Dialog_Audio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Dialog_Audio.Location = New System.Drawing.Point(652, 37)
        Me.Dialog_Audio.Name = "Dialog_Audio"
        Me.Dialog_Audio.Size = New System.Drawing.Size(29, 22)
        Me.Dialog_Audio.TabIndex = 20
        Me.Dialog_Audio.Text = "..."
        Me.Dialog_Audio.UseVisualStyleBackColor = True
        '
        'Filepath_Audio
        '
        Me.Filepath_Audio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filepath_Audio.BackColor = System.Drawing.SystemColors.Window
        Me.Filepath_Audio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Filepath_Audio.Location = New System.Drawing.Point(6, 38)
        Me.Filepath_Audio.Name = "Filepath_Audio"
        Me.Filepath_Audio.Size = New System.Drawing.Size(645, 20)
        Me.Filepath_Audio.TabIndex = 22
        '
        'Html
        '
        Me.Html.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Html.Controls.Add(Me.FilePath_Html)
        Me.Html.Controls.Add(Me.DialogFile_Html)
        Me.Html.Controls.Add(Me.Label15)
        Me.Html.Location = New System.Drawing.Point(4, 22)
        Me.Html.Name = "Html"
        Me.Html.Size = New System.Drawing.Size(685, 276)
        Me.Html.TabIndex = 3
        Me.Html.Text = "Html"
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
        'DialogFile_Html
        '
        Me.DialogFile_Html.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DialogFile_Html.Location = New System.Drawing.Point(652, 37)
        Me.DialogFile_Html.Name = "DialogFile_Html"
        Me.DialogFile_Html.Size = New System.Drawing.Size(29, 22)
        Me.DialogFile_Html.TabIndex = 20
        Me.DialogFile_Html.Text = "..."
        Me.DialogFile_Html.UseVisualStyleBackColor = True
        '
        'FilePath_Html
        '
        Me.FilePath_Html.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilePath_Html.BackColor = System.Drawing.SystemColors.Window
        Me.FilePath_Html.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FilePath_Html.Location = New System.Drawing.Point(6, 38)
        Me.FilePath_Html.Name = "FilePath_Html"
        Me.FilePath_Html.Size = New System.Drawing.Size(645, 20)
        Me.FilePath_Html.TabIndex = 22
        '
        'Video
        '
        Me.Video.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Video.Controls.Add(Me.Filepath_Video)
        Me.Video.Controls.Add(Me.DialogFile_Video)
        Me.Video.Controls.Add(Me.Label7)
        Me.Video.Location = New System.Drawing.Point(4, 22)
        Me.Video.Name = "Video"
        Me.Video.Size = New System.Drawing.Size(685, 276)
        Me.Video.TabIndex = 2
        Me.Video.Text = "Video"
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
        'DialogFile_Video
        '
        Me.DialogFile_Video.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DialogFile_Video.Location = New System.Drawing.Point(652, 37)
        Me.DialogFile_Video.Name = "DialogFile_Video"
        Me.DialogFile_Video.Size = New System.Drawing.Size(29, 22)
        Me.DialogFile_Video.TabIndex = 17
        Me.DialogFile_Video.Text = "..."
        Me.DialogFile_Video.UseVisualStyleBackColor = True
        '
        'Filepath_Video
        '
        Me.Filepath_Video.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filepath_Video.BackColor = System.Drawing.SystemColors.Window
        Me.Filepath_Video.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Filepath_Video.Location = New System.Drawing.Point(6, 38)
        Me.Filepath_Video.Name = "Filepath_Video"
        Me.Filepath_Video.Size = New System.Drawing.Size(645, 20)
        Me.Filepath_Video.TabIndex = 23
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
        Me.Immagini.Size = New System.Drawing.Size(685, 276)
        Me.Immagini.TabIndex = 1
        Me.Immagini.Text = "Immagini"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Location = New System.Drawing.Point(6, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Percorso File"
        '
        'DialogFile_Immagini
        '
        Me.DialogFile_Immagini.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DialogFile_Immagini.Location = New System.Drawing.Point(652, 37)
        Me.DialogFile_Immagini.Name = "DialogFile_Immagini"
        Me.DialogFile_Immagini.Size = New System.Drawing.Size(28, 22)
        Me.DialogFile_Immagini.TabIndex = 15
        Me.DialogFile_Immagini.Text = "..."
        Me.DialogFile_Immagini.UseVisualStyleBackColor = True
        '
        'Filepath_Immagini
        '
        Me.Filepath_Immagini.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filepath_Immagini.BackColor = System.Drawing.SystemColors.Window
        Me.Filepath_Immagini.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Filepath_Immagini.Location = New System.Drawing.Point(7, 38)
        Me.Filepath_Immagini.Name = "Filepath_Immagini"
        Me.Filepath_Immagini.Size = New System.Drawing.Size(644, 20)
        Me.Filepath_Immagini.TabIndex = 23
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
        Me.Tasti.Location = New System.Drawing.Point(4, 22)
        Me.Tasti.Name = "Tasti"
        Me.Tasti.Padding = New System.Windows.Forms.Padding(3)
        Me.Tasti.Size = New System.Drawing.Size(685, 276)
        Me.Tasti.TabIndex = 0
        Me.Tasti.Text = "Testo"
        '
        'txt_Testo
        '
        Me.txt_Testo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Testo.Location = New System.Drawing.Point(6, 18)
        Me.txt_Testo.Multiline = True
        Me.txt_Testo.Name = "txt_Testo"
        Me.txt_Testo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Testo.Size = New System.Drawing.Size(673, 189)
        Me.txt_Testo.TabIndex = 7
        '
        'txt_Modo
        '
        Me.txt_Modo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Modo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txt_Modo.FormattingEnabled = True
        Me.txt_Modo.Items.AddRange(New Object() {"Custom", "Centrale", "Sottopancia", "Linea Fondo Scrolling", "Centrale Scrolling"})
        Me.txt_Modo.Location = New System.Drawing.Point(82, 212)
        Me.txt_Modo.Name = "txt_Modo"
        Me.txt_Modo.Size = New System.Drawing.Size(597, 21)
        Me.txt_Modo.TabIndex = 32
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
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label2.Location = New System.Drawing.Point(6, 214)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Template File"
        '
        'lp
        '
        Me.lp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lp.AutoSize = True
        Me.lp.BackColor = System.Drawing.SystemColors.Control
        Me.lp.Location = New System.Drawing.Point(8, 241)
        Me.lp.Name = "lp"
        Me.lp.Size = New System.Drawing.Size(68, 13)
        Me.lp.TabIndex = 35
        Me.lp.Text = "Percorso File"
        '
        'bp
        '
        Me.bp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bp.Location = New System.Drawing.Point(639, 237)
        Me.bp.Name = "bp"
        Me.bp.Size = New System.Drawing.Size(41, 22)
        Me.bp.TabIndex = 34
        Me.bp.Text = "..."
        Me.bp.UseVisualStyleBackColor = True
        '
        'tp
        '
        Me.tp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tp.BackColor = System.Drawing.SystemColors.Window
        Me.tp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tp.Location = New System.Drawing.Point(82, 238)
        Me.tp.Name = "tp"
        Me.tp.Size = New System.Drawing.Size(555, 20)
        Me.tp.TabIndex = 36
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
        Me.TBTasti.Location = New System.Drawing.Point(2, 31)
        Me.TBTasti.Name = "TBTasti"
        Me.TBTasti.SelectedIndex = 0
        Me.TBTasti.Size = New System.Drawing.Size(693, 302)
        Me.TBTasti.TabIndex = 11
        '
        'OpzioniTastiTestoLibero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 369)
        Me.Controls.Add(Me.lbl_SceltaBottone)
        Me.Controls.Add(Me.IsTrasparent)
        Me.Controls.Add(Me.Cmb_Tasti)
        Me.Controls.Add(Me.TBTasti)
        Me.Controls.Add(Me.btn_Salva)
        Me.Controls.Add(Me.btn_Annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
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
End Class

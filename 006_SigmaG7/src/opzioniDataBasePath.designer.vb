<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class opzioniDataBasePath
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
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnl_SetDB = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mssqlProvider = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ck_IsIntegrated = New System.Windows.Forms.CheckBox()
        Me.l_DBName = New System.Windows.Forms.Label()
        Me.txt_DBName = New System.Windows.Forms.TextBox()
        Me.btn_NOSET = New System.Windows.Forms.Button()
        Me.Txt_Password = New System.Windows.Forms.TextBox()
        Me.l_Password = New System.Windows.Forms.Label()
        Me.btn_SET = New System.Windows.Forms.Button()
        Me.txt_UserId = New System.Windows.Forms.TextBox()
        Me.l_Userid = New System.Windows.Forms.Label()
        Me.l_Server = New System.Windows.Forms.Label()
        Me.txt_Server = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        Me.btn_Salva = New System.Windows.Forms.Button()
        Me.l_Manifestazione = New System.Windows.Forms.Label()
        Me.l_RK = New System.Windows.Forms.Label()
        Me.cmb_Manifestazione_ID = New System.Windows.Forms.ComboBox()
        Me.btn_DBRecords = New System.Windows.Forms.Button()
        Me.cmbDBType = New System.Windows.Forms.ComboBox()
        Me.Btn_DB = New System.Windows.Forms.Button()
        Me.txt_DBRecords = New System.Windows.Forms.TextBox()
        Me.Txt_File = New System.Windows.Forms.TextBox()
        Me.lbl_File = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.pnl_SetDB.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnl_SetDB)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btn_Annulla)
        Me.Panel1.Controls.Add(Me.btn_Salva)
        Me.Panel1.Controls.Add(Me.l_Manifestazione)
        Me.Panel1.Controls.Add(Me.l_RK)
        Me.Panel1.Controls.Add(Me.cmb_Manifestazione_ID)
        Me.Panel1.Controls.Add(Me.btn_DBRecords)
        Me.Panel1.Controls.Add(Me.cmbDBType)
        Me.Panel1.Controls.Add(Me.Btn_DB)
        Me.Panel1.Controls.Add(Me.txt_DBRecords)
        Me.Panel1.Controls.Add(Me.Txt_File)
        Me.Panel1.Controls.Add(Me.lbl_File)
        Me.Panel1.Location = New System.Drawing.Point(13, 19)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1156, 277)
        Me.Panel1.TabIndex = 3
        '
        'pnl_SetDB
        '
        Me.pnl_SetDB.Controls.Add(Me.Label2)
        Me.pnl_SetDB.Controls.Add(Me.mssqlProvider)
        Me.pnl_SetDB.Controls.Add(Me.Label3)
        Me.pnl_SetDB.Controls.Add(Me.ck_IsIntegrated)
        Me.pnl_SetDB.Controls.Add(Me.l_DBName)
        Me.pnl_SetDB.Controls.Add(Me.txt_DBName)
        Me.pnl_SetDB.Controls.Add(Me.btn_NOSET)
        Me.pnl_SetDB.Controls.Add(Me.Txt_Password)
        Me.pnl_SetDB.Controls.Add(Me.l_Password)
        Me.pnl_SetDB.Controls.Add(Me.btn_SET)
        Me.pnl_SetDB.Controls.Add(Me.txt_UserId)
        Me.pnl_SetDB.Controls.Add(Me.l_Userid)
        Me.pnl_SetDB.Controls.Add(Me.l_Server)
        Me.pnl_SetDB.Controls.Add(Me.txt_Server)
        Me.pnl_SetDB.Location = New System.Drawing.Point(245, 11)
        Me.pnl_SetDB.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnl_SetDB.Name = "pnl_SetDB"
        Me.pnl_SetDB.Size = New System.Drawing.Size(907, 207)
        Me.pnl_SetDB.TabIndex = 6
        Me.pnl_SetDB.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(239, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 20)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "mssql provider:"
        '
        'mssqlProvider
        '
        Me.mssqlProvider.FormattingEnabled = True
        Me.mssqlProvider.Location = New System.Drawing.Point(359, 57)
        Me.mssqlProvider.Name = "mssqlProvider"
        Me.mssqlProvider.Size = New System.Drawing.Size(539, 28)
        Me.mssqlProvider.TabIndex = 22
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 20)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Security"
        '
        'ck_IsIntegrated
        '
        Me.ck_IsIntegrated.AutoSize = True
        Me.ck_IsIntegrated.Checked = True
        Me.ck_IsIntegrated.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck_IsIntegrated.Location = New System.Drawing.Point(98, 62)
        Me.ck_IsIntegrated.Name = "ck_IsIntegrated"
        Me.ck_IsIntegrated.Size = New System.Drawing.Size(100, 24)
        Me.ck_IsIntegrated.TabIndex = 20
        Me.ck_IsIntegrated.Text = "Integrata"
        Me.ck_IsIntegrated.UseVisualStyleBackColor = True
        '
        'l_DBName
        '
        Me.l_DBName.AutoSize = True
        Me.l_DBName.Location = New System.Drawing.Point(557, 21)
        Me.l_DBName.Name = "l_DBName"
        Me.l_DBName.Size = New System.Drawing.Size(72, 20)
        Me.l_DBName.TabIndex = 19
        Me.l_DBName.Text = "DbName"
        '
        'txt_DBName
        '
        Me.txt_DBName.Location = New System.Drawing.Point(635, 17)
        Me.txt_DBName.Name = "txt_DBName"
        Me.txt_DBName.Size = New System.Drawing.Size(263, 26)
        Me.txt_DBName.TabIndex = 18
        Me.txt_DBName.Text = "Sigma_Net_Start"
        '
        'btn_NOSET
        '
        Me.btn_NOSET.Location = New System.Drawing.Point(120, 165)
        Me.btn_NOSET.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_NOSET.Name = "btn_NOSET"
        Me.btn_NOSET.Size = New System.Drawing.Size(88, 35)
        Me.btn_NOSET.TabIndex = 17
        Me.btn_NOSET.Text = "Annulla"
        Me.btn_NOSET.UseVisualStyleBackColor = True
        '
        'Txt_Password
        '
        Me.Txt_Password.Location = New System.Drawing.Point(98, 130)
        Me.Txt_Password.Name = "Txt_Password"
        Me.Txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_Password.Size = New System.Drawing.Size(453, 26)
        Me.Txt_Password.TabIndex = 16
        Me.Txt_Password.Visible = False
        '
        'l_Password
        '
        Me.l_Password.AutoSize = True
        Me.l_Password.Location = New System.Drawing.Point(10, 133)
        Me.l_Password.Name = "l_Password"
        Me.l_Password.Size = New System.Drawing.Size(82, 20)
        Me.l_Password.TabIndex = 15
        Me.l_Password.Text = "Password:"
        Me.l_Password.Visible = False
        '
        'btn_SET
        '
        Me.btn_SET.Location = New System.Drawing.Point(14, 165)
        Me.btn_SET.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_SET.Name = "btn_SET"
        Me.btn_SET.Size = New System.Drawing.Size(88, 35)
        Me.btn_SET.TabIndex = 14
        Me.btn_SET.Text = "Set"
        Me.btn_SET.UseVisualStyleBackColor = True
        '
        'txt_UserId
        '
        Me.txt_UserId.Location = New System.Drawing.Point(98, 94)
        Me.txt_UserId.Name = "txt_UserId"
        Me.txt_UserId.Size = New System.Drawing.Size(453, 26)
        Me.txt_UserId.TabIndex = 13
        Me.txt_UserId.Visible = False
        '
        'l_Userid
        '
        Me.l_Userid.AutoSize = True
        Me.l_Userid.Location = New System.Drawing.Point(15, 97)
        Me.l_Userid.Name = "l_Userid"
        Me.l_Userid.Size = New System.Drawing.Size(61, 20)
        Me.l_Userid.TabIndex = 12
        Me.l_Userid.Text = "UserId:"
        Me.l_Userid.Visible = False
        '
        'l_Server
        '
        Me.l_Server.AutoSize = True
        Me.l_Server.Location = New System.Drawing.Point(10, 21)
        Me.l_Server.Name = "l_Server"
        Me.l_Server.Size = New System.Drawing.Size(59, 20)
        Me.l_Server.TabIndex = 11
        Me.l_Server.Text = "Server:"
        '
        'txt_Server
        '
        Me.txt_Server.Location = New System.Drawing.Point(98, 18)
        Me.txt_Server.Name = "txt_Server"
        Me.txt_Server.Size = New System.Drawing.Size(453, 26)
        Me.txt_Server.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(244, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 20)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Connection String"
        '
        'btn_Annulla
        '
        Me.btn_Annulla.Location = New System.Drawing.Point(215, 228)
        Me.btn_Annulla.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Size = New System.Drawing.Size(188, 42)
        Me.btn_Annulla.TabIndex = 4
        Me.btn_Annulla.Text = "Chiudi"
        Me.btn_Annulla.UseVisualStyleBackColor = True
        '
        'btn_Salva
        '
        Me.btn_Salva.Location = New System.Drawing.Point(19, 228)
        Me.btn_Salva.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Salva.Name = "btn_Salva"
        Me.btn_Salva.Size = New System.Drawing.Size(188, 42)
        Me.btn_Salva.TabIndex = 5
        Me.btn_Salva.Text = "&Salva"
        Me.btn_Salva.UseVisualStyleBackColor = True
        '
        'l_Manifestazione
        '
        Me.l_Manifestazione.AutoSize = True
        Me.l_Manifestazione.Location = New System.Drawing.Point(262, 72)
        Me.l_Manifestazione.Name = "l_Manifestazione"
        Me.l_Manifestazione.Size = New System.Drawing.Size(117, 20)
        Me.l_Manifestazione.TabIndex = 15
        Me.l_Manifestazione.Text = "Manifestazione"
        '
        'l_RK
        '
        Me.l_RK.AutoSize = True
        Me.l_RK.Location = New System.Drawing.Point(262, 108)
        Me.l_RK.Name = "l_RK"
        Me.l_RK.Size = New System.Drawing.Size(88, 20)
        Me.l_RK.TabIndex = 14
        Me.l_RK.Text = "Record DB"
        '
        'cmb_Manifestazione_ID
        '
        Me.cmb_Manifestazione_ID.FormattingEnabled = True
        Me.cmb_Manifestazione_ID.Location = New System.Drawing.Point(385, 69)
        Me.cmb_Manifestazione_ID.Name = "cmb_Manifestazione_ID"
        Me.cmb_Manifestazione_ID.Size = New System.Drawing.Size(760, 28)
        Me.cmb_Manifestazione_ID.TabIndex = 9
        '
        'btn_DBRecords
        '
        Me.btn_DBRecords.Location = New System.Drawing.Point(1109, 102)
        Me.btn_DBRecords.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_DBRecords.Name = "btn_DBRecords"
        Me.btn_DBRecords.Size = New System.Drawing.Size(36, 31)
        Me.btn_DBRecords.TabIndex = 5
        Me.btn_DBRecords.Text = "..."
        Me.btn_DBRecords.UseVisualStyleBackColor = True
        '
        'cmbDBType
        '
        Me.cmbDBType.FormattingEnabled = True
        Me.cmbDBType.Items.AddRange(New Object() {"Non Definito", "Access FilePath", "SQL Server ConnString", "MySQL ConnString"})
        Me.cmbDBType.Location = New System.Drawing.Point(9, 32)
        Me.cmbDBType.Name = "cmbDBType"
        Me.cmbDBType.Size = New System.Drawing.Size(229, 28)
        Me.cmbDBType.TabIndex = 8
        '
        'Btn_DB
        '
        Me.Btn_DB.Location = New System.Drawing.Point(1109, 29)
        Me.Btn_DB.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_DB.Name = "Btn_DB"
        Me.Btn_DB.Size = New System.Drawing.Size(36, 31)
        Me.Btn_DB.TabIndex = 5
        Me.Btn_DB.Text = "..."
        Me.Btn_DB.UseVisualStyleBackColor = True
        '
        'txt_DBRecords
        '
        Me.txt_DBRecords.Location = New System.Drawing.Point(385, 104)
        Me.txt_DBRecords.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txt_DBRecords.Name = "txt_DBRecords"
        Me.txt_DBRecords.Size = New System.Drawing.Size(723, 26)
        Me.txt_DBRecords.TabIndex = 4
        '
        'Txt_File
        '
        Me.Txt_File.Location = New System.Drawing.Point(245, 32)
        Me.Txt_File.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Txt_File.Name = "Txt_File"
        Me.Txt_File.Size = New System.Drawing.Size(863, 26)
        Me.Txt_File.TabIndex = 4
        '
        'lbl_File
        '
        Me.lbl_File.AutoSize = True
        Me.lbl_File.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_File.Location = New System.Drawing.Point(5, 9)
        Me.lbl_File.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_File.Name = "lbl_File"
        Me.lbl_File.Size = New System.Drawing.Size(153, 20)
        Me.lbl_File.TabIndex = 3
        Me.lbl_File.Text = "Database SIGMA"
        '
        'opzioniDataBasePath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1172, 304)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "opzioniDataBasePath"
        Me.Text = "DataBasePath"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnl_SetDB.ResumeLayout(False)
        Me.pnl_SetDB.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Btn_DB As System.Windows.Forms.Button
    Friend WithEvents Txt_File As System.Windows.Forms.TextBox
    Friend WithEvents lbl_File As System.Windows.Forms.Label
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
    Friend WithEvents btn_Salva As System.Windows.Forms.Button
    Friend WithEvents pnl_SetDB As System.Windows.Forms.Panel
    Friend WithEvents btn_DBRecords As System.Windows.Forms.Button
    Friend WithEvents txt_DBRecords As System.Windows.Forms.TextBox
    Friend WithEvents cmbDBType As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Manifestazione_ID As System.Windows.Forms.ComboBox
    Friend WithEvents txt_Server As System.Windows.Forms.TextBox
    Friend WithEvents l_Manifestazione As System.Windows.Forms.Label
    Friend WithEvents l_RK As System.Windows.Forms.Label
    Friend WithEvents txt_UserId As System.Windows.Forms.TextBox
    Friend WithEvents l_Userid As System.Windows.Forms.Label
    Friend WithEvents l_Server As System.Windows.Forms.Label
    Friend WithEvents btn_NOSET As System.Windows.Forms.Button
    Friend WithEvents Txt_Password As System.Windows.Forms.TextBox
    Friend WithEvents l_Password As System.Windows.Forms.Label
    Friend WithEvents btn_SET As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ck_IsIntegrated As System.Windows.Forms.CheckBox
    Friend WithEvents l_DBName As System.Windows.Forms.Label
    Friend WithEvents txt_DBName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents mssqlProvider As ComboBox
End Class

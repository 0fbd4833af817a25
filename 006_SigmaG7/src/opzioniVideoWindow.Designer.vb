<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class opzioniVideoWindow
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_H = New System.Windows.Forms.TextBox()
        Me.Txt_Y = New System.Windows.Forms.TextBox()
        Me.Txt_W = New System.Windows.Forms.TextBox()
        Me.txt_X = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_Muovi = New System.Windows.Forms.Button()
        Me.Btn_Salva = New System.Windows.Forms.Button()
        Me.Btn_Annulla = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Txt_H)
        Me.Panel1.Controls.Add(Me.Txt_Y)
        Me.Panel1.Controls.Add(Me.Txt_W)
        Me.Panel1.Controls.Add(Me.txt_X)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(8, 12)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(356, 77)
        Me.Panel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(201, 9)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Larghezza"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 48)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "PosizioneY"
        '
        'Txt_H
        '
        Me.Txt_H.Location = New System.Drawing.Point(292, 42)
        Me.Txt_H.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Txt_H.MaxLength = 4
        Me.Txt_H.Name = "Txt_H"
        Me.Txt_H.Size = New System.Drawing.Size(50, 26)
        Me.Txt_H.TabIndex = 4
        Me.Txt_H.Text = "1080"
        Me.Txt_H.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Y
        '
        Me.Txt_Y.Location = New System.Drawing.Point(110, 43)
        Me.Txt_Y.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Txt_Y.MaxLength = 4
        Me.Txt_Y.Name = "Txt_Y"
        Me.Txt_Y.Size = New System.Drawing.Size(50, 26)
        Me.Txt_Y.TabIndex = 2
        Me.Txt_Y.Text = "0"
        Me.Txt_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_W
        '
        Me.Txt_W.Location = New System.Drawing.Point(292, 3)
        Me.Txt_W.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Txt_W.MaxLength = 4
        Me.Txt_W.Name = "Txt_W"
        Me.Txt_W.Size = New System.Drawing.Size(50, 26)
        Me.Txt_W.TabIndex = 3
        Me.Txt_W.Text = "1920"
        Me.Txt_W.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_X
        '
        Me.txt_X.Location = New System.Drawing.Point(110, 2)
        Me.txt_X.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txt_X.MaxLength = 5
        Me.txt_X.Name = "txt_X"
        Me.txt_X.Size = New System.Drawing.Size(50, 26)
        Me.txt_X.TabIndex = 1
        Me.txt_X.Text = "0"
        Me.txt_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(201, 48)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Altezza"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PosizioneX"
        '
        'btn_Muovi
        '
        Me.btn_Muovi.Location = New System.Drawing.Point(8, 95)
        Me.btn_Muovi.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Muovi.Name = "btn_Muovi"
        Me.btn_Muovi.Size = New System.Drawing.Size(104, 38)
        Me.btn_Muovi.TabIndex = 5
        Me.btn_Muovi.Text = "&Muovi"
        Me.btn_Muovi.UseVisualStyleBackColor = True
        '
        'Btn_Salva
        '
        Me.Btn_Salva.Location = New System.Drawing.Point(120, 95)
        Me.Btn_Salva.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_Salva.Name = "Btn_Salva"
        Me.Btn_Salva.Size = New System.Drawing.Size(104, 38)
        Me.Btn_Salva.TabIndex = 6
        Me.Btn_Salva.Text = "&Salva"
        Me.Btn_Salva.UseVisualStyleBackColor = True
        '
        'Btn_Annulla
        '
        Me.Btn_Annulla.Location = New System.Drawing.Point(256, 95)
        Me.Btn_Annulla.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_Annulla.Name = "Btn_Annulla"
        Me.Btn_Annulla.Size = New System.Drawing.Size(104, 38)
        Me.Btn_Annulla.TabIndex = 7
        Me.Btn_Annulla.Text = "&Chiudi"
        Me.Btn_Annulla.UseVisualStyleBackColor = True
        '
        'opzioniVideoWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 138)
        Me.Controls.Add(Me.Btn_Annulla)
        Me.Controls.Add(Me.Btn_Salva)
        Me.Controls.Add(Me.btn_Muovi)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "opzioniVideoWindow"
        Me.Text = "opzioniVideoWindow"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Txt_H As TextBox
    Friend WithEvents Txt_Y As TextBox
    Friend WithEvents Txt_W As TextBox
    Friend WithEvents txt_X As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btn_Muovi As Button
    Friend WithEvents Btn_Salva As Button
    Friend WithEvents Btn_Annulla As Button
End Class

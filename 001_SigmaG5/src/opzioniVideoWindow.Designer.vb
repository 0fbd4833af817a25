<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class opzioniVideoWindow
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
        Me.Panel1.Location = New System.Drawing.Point(5, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(237, 50)
        Me.Panel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(134, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Larghezza"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "PosizioneY"
        '
        'Txt_H
        '
        Me.Txt_H.Location = New System.Drawing.Point(195, 27)
        Me.Txt_H.MaxLength = 4
        Me.Txt_H.Name = "Txt_H"
        Me.Txt_H.Size = New System.Drawing.Size(35, 20)
        Me.Txt_H.TabIndex = 4
        Me.Txt_H.Text = "600"
        Me.Txt_H.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Y
        '
        Me.Txt_Y.Location = New System.Drawing.Point(73, 28)
        Me.Txt_Y.MaxLength = 4
        Me.Txt_Y.Name = "Txt_Y"
        Me.Txt_Y.Size = New System.Drawing.Size(35, 20)
        Me.Txt_Y.TabIndex = 2
        Me.Txt_Y.Text = "0"
        Me.Txt_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_W
        '
        Me.Txt_W.Location = New System.Drawing.Point(195, 2)
        Me.Txt_W.MaxLength = 4
        Me.Txt_W.Name = "Txt_W"
        Me.Txt_W.Size = New System.Drawing.Size(35, 20)
        Me.Txt_W.TabIndex = 3
        Me.Txt_W.Text = "800"
        Me.Txt_W.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_X
        '
        Me.txt_X.Location = New System.Drawing.Point(73, 1)
        Me.txt_X.MaxLength = 4
        Me.txt_X.Name = "txt_X"
        Me.txt_X.Size = New System.Drawing.Size(35, 20)
        Me.txt_X.TabIndex = 1
        Me.txt_X.Text = "0"
        Me.txt_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(134, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Altezza"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PosizioneX"
        '
        'btn_Muovi
        '
        Me.btn_Muovi.Location = New System.Drawing.Point(5, 62)
        Me.btn_Muovi.Name = "btn_Muovi"
        Me.btn_Muovi.Size = New System.Drawing.Size(69, 25)
        Me.btn_Muovi.TabIndex = 5
        Me.btn_Muovi.Text = "&Muovi"
        Me.btn_Muovi.UseVisualStyleBackColor = True
        '
        'Btn_Salva
        '
        Me.Btn_Salva.Location = New System.Drawing.Point(80, 62)
        Me.Btn_Salva.Name = "Btn_Salva"
        Me.Btn_Salva.Size = New System.Drawing.Size(69, 25)
        Me.Btn_Salva.TabIndex = 6
        Me.Btn_Salva.Text = "&Salva"
        Me.Btn_Salva.UseVisualStyleBackColor = True
        '
        'Btn_Annulla
        '
        Me.Btn_Annulla.Location = New System.Drawing.Point(171, 62)
        Me.Btn_Annulla.Name = "Btn_Annulla"
        Me.Btn_Annulla.Size = New System.Drawing.Size(69, 25)
        Me.Btn_Annulla.TabIndex = 7
        Me.Btn_Annulla.Text = "&Chiudi"
        Me.Btn_Annulla.UseVisualStyleBackColor = True
        '
        'opzioniVideoWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(244, 90)
        Me.Controls.Add(Me.Btn_Annulla)
        Me.Controls.Add(Me.Btn_Salva)
        Me.Controls.Add(Me.btn_Muovi)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "opzioniVideoWindow"
        Me.Text = "opzioniVideoWindow"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_H As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Y As System.Windows.Forms.TextBox
    Friend WithEvents Txt_W As System.Windows.Forms.TextBox
    Friend WithEvents txt_X As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn_Muovi As System.Windows.Forms.Button
    Friend WithEvents Btn_Salva As System.Windows.Forms.Button
    Friend WithEvents Btn_Annulla As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TGLancio
    Inherits TG_BasePedana

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TGLancio))
        Me.b_Turno_Presentazione_U3 = New System.Windows.Forms.CheckBox()
        Me.ck_Finalisti = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'b_Turno_Presentazione_U3
        '
        Me.b_Turno_Presentazione_U3.Appearance = System.Windows.Forms.Appearance.Button
        Me.b_Turno_Presentazione_U3.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.b_Turno_Presentazione_U3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.b_Turno_Presentazione_U3.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.b_Turno_Presentazione_U3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_Turno_Presentazione_U3.Image = CType(resources.GetObject("b_Turno_Presentazione_U3.Image"), System.Drawing.Image)
        Me.b_Turno_Presentazione_U3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.b_Turno_Presentazione_U3.Location = New System.Drawing.Point(5, 316)
        Me.b_Turno_Presentazione_U3.Name = "b_Turno_Presentazione_U3"
        Me.b_Turno_Presentazione_U3.Size = New System.Drawing.Size(106, 36)
        Me.b_Turno_Presentazione_U3.TabIndex = 15
        Me.b_Turno_Presentazione_U3.Text = "Presentazione Finalisti"
        Me.b_Turno_Presentazione_U3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Turno_Presentazione_U3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Turno_Presentazione_U3.UseVisualStyleBackColor = True
        '
        'ck_Finalisti
        '
        Me.ck_Finalisti.AutoSize = True
        Me.ck_Finalisti.Location = New System.Drawing.Point(134, 327)
        Me.ck_Finalisti.Name = "ck_Finalisti"
        Me.ck_Finalisti.Size = New System.Drawing.Size(57, 17)
        Me.ck_Finalisti.TabIndex = 17
        Me.ck_Finalisti.Text = "Finale "
        Me.ck_Finalisti.UseVisualStyleBackColor = True
        '
        'TGLancio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.ck_Finalisti)
        Me.Controls.Add(Me.b_Turno_Presentazione_U3)
        Me.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.Name = "TGLancio"
        Me.Size = New System.Drawing.Size(1222, 620)
        Me.Controls.SetChildIndex(Me.b_Turno_Presentazione_U3, 0)
        Me.Controls.SetChildIndex(Me.ck_Finalisti, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents b_Turno_Presentazione_U3 As CheckBox
    Friend WithEvents ck_Finalisti As CheckBox
End Class

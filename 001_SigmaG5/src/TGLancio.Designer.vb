<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TGLancio
    Inherits Sigma_G5.TG_BasePedana

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Me.DisposeMe(disposing)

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TGLancio))
        Me.b_Turno_Presentazione_U3 = New System.Windows.Forms.CheckBox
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
        Me.b_Turno_Presentazione_U3.Location = New System.Drawing.Point(5, 361)
        Me.b_Turno_Presentazione_U3.Name = "b_Turno_Presentazione_U3"
        Me.b_Turno_Presentazione_U3.Size = New System.Drawing.Size(106, 36)
        Me.b_Turno_Presentazione_U3.TabIndex = 15
        Me.b_Turno_Presentazione_U3.Text = "Presentazione Finalisti"
        Me.b_Turno_Presentazione_U3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.b_Turno_Presentazione_U3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.b_Turno_Presentazione_U3.UseVisualStyleBackColor = True
        '
        'TGLancio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.b_Turno_Presentazione_U3)
        Me.Name = "TGLancio"
        Me.Size = New System.Drawing.Size(1222, 620)
        Me.Controls.SetChildIndex(Me.b_Turno_Presentazione_U3, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents b_Turno_Presentazione_U3 As System.Windows.Forms.CheckBox


End Class

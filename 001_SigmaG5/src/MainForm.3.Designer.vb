Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents CK_Free22 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free21 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free30 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free39 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free38 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free37 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free36 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free35 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free34 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free33 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free32 As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Free31 As System.Windows.Forms.CheckBox
    Friend WithEvents IsSmartList As System.Windows.Forms.CheckBox
    Friend WithEvents ListaGare As System.Windows.Forms.DataGridView
    Friend WithEvents btn_refreshManifestazione As System.Windows.Forms.Button
    Friend WithEvents ListaGare_ck As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ListaGare_Ora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ListaGare_Gara As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsPomeridiane As System.Windows.Forms.CheckBox
    Friend WithEvents VisualizzazioneRecordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CK_MostraBIGCron As System.Windows.Forms.CheckBox
    Friend WithEvents CK_ProgrammaGare As System.Windows.Forms.CheckBox
    Friend WithEvents lb_CronGara As System.Windows.Forms.Label
    Friend WithEvents B_capture_properties As System.Windows.Forms.Button
    Friend WithEvents lblCalcolo As System.Windows.Forms.Label
    Friend WithEvents lblDistanza As System.Windows.Forms.Label
    Friend WithEvents LblMillisec As System.Windows.Forms.Label
    Friend WithEvents ck_ShowGiro As System.Windows.Forms.CheckBox
    Friend WithEvents CorsaSuStradaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class

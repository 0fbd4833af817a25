' Declares the main form's checkboxes, buttons, labels, menu items and a data grid with its
' columns as WithEvents fields, so handlers can bind to them through Handles clauses; the file
' also defines two delegate types for tab-page callbacks.
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls, and because they
    ''' are WithEvents, assigning a new instance moves any Handles-bound handlers to it.
    ''' </summary>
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
    ''' <summary>
    ''' These fields use short type names, which compile only because System.Windows.Forms is
    ''' imported, unlike the fully qualified declarations above.
    ''' </summary>
    Friend WithEvents ListaGare_ck As DataGridViewTextBoxColumn
    Friend WithEvents Codice As DataGridViewTextBoxColumn
    Friend WithEvents ListaGare_Ora As DataGridViewTextBoxColumn
    Friend WithEvents ListaGare_Gara As DataGridViewTextBoxColumn
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Chk_Logo As CheckBox
End Class

''' <summary>
''' A method of this shape receives the tab page and an integer index and returns a Boolean result.
''' </summary>
Public Delegate Function PreRemoveTab(tabPage As CtlTabEx, idx As Integer) As Boolean
''' <summary>
''' The parameter is the base TabPage type rather than CtlTabEx, so any TabPage can be passed.
''' </summary>
Public Delegate Sub SelectedTabPageChanged(tabPage As System.Windows.Forms.TabPage)

Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents P_Bottom_Cmds As System.Windows.Forms.Panel
    Friend WithEvents p_TabGare As System.Windows.Forms.Panel
    Friend WithEvents P_Programma_Gare As System.Windows.Forms.Panel
    Friend WithEvents l6 As System.Windows.Forms.Label
    Friend WithEvents ComboGiornoGara As System.Windows.Forms.ComboBox
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenu_Opzioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AiutoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SlaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EXitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mainmenu_Opzioni_Preferenze As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenu_Opzioni_Video As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents b_MANIFESTAZIONE_Medagliere As System.Windows.Forms.CheckBox
    Friend WithEvents b_MANIFESTAZIONE_Risultato As System.Windows.Forms.CheckBox
    Friend WithEvents b_MANIFESTAZIONE_Presentazione As System.Windows.Forms.CheckBox
    Friend WithEvents TabGare As CtlTabEx
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents P_VideoCtrl As System.Windows.Forms.Panel
    Friend WithEvents CK_Enable_Capture As System.Windows.Forms.CheckBox
    Friend WithEvents Enable_Confirm As System.Windows.Forms.CheckBox
    Friend WithEvents P_CustomButtons As System.Windows.Forms.Panel
    Friend WithEvents PageNext As System.Windows.Forms.Button
    Friend WithEvents PagePrev As System.Windows.Forms.Button
    Friend WithEvents ClearVideo As System.Windows.Forms.Button
    Friend WithEvents RicaricaListaGare As System.Windows.Forms.Button
    Friend WithEvents PosizioneEGrandezzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrasparenzaEColoreChiaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SigmaDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FinestreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FinestraDiControlloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CronometraggioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbTipoClassifica As System.Windows.Forms.ComboBox
    Friend WithEvents TastiProgrammabiliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TemplatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PercorsoTemplatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CK_Show_Immediate As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_TemplateName_Immediate As System.Windows.Forms.ComboBox
    Friend WithEvents Text_Immediate As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LinkCron As System.Windows.Forms.CheckBox
    Friend WithEvents Cron_Timer As System.Windows.Forms.Label
    Friend WithEvents Cron_RawData As System.Windows.Forms.Label
    Friend WithEvents Reset_Cron As System.Windows.Forms.Button

End Class

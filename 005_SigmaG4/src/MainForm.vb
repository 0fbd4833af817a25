' Declares the designer half of the main window: a Dispose override that releases the components
' container, the controls whose events can be bound with Handles clauses, and form-wide fields
' holding file names, option objects, helper objects and flags for the rest of the form's code.
Imports Crono


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form is still disposed even if releasing the components
        ' container throws.
        Try
            ' components is touched only when disposing is True, meaning an explicit Dispose call
            ' rather than finalization. It stays Nothing when no component needed the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last, so base cleanup happens after the form's own components are released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control to one of these fields moves its Handles-bound
    ''' handlers to that control.
    ''' </summary>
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


    Private Const pgmVer As String = "RalneVo (ver 3.0.0.1 beta) -"

    ''' <summary>
    ''' Public constants, so other classes can read them as MainForm members. They hold bare file
    ''' names with no folder part.
    ''' </summary>
    Public Const PRM_TASTI_FILENAME As String = "Prm_Tasti.xml"
    Public Const PRM_RECORD_FILENAME As String = "Prm_Record.xml"

    ''' <summary>
    ''' Reference fields start as Nothing, so code that reads them must run after they are assigned.
    ''' </summary>
    Public Prm_Tasti As Prm_OpzioniTastiTestoLibero
    Public Prm_Record As Prm_OpzioniRecord


    Friend DbAccess As AccessDbInterface
    Friend VideoWin As VideoWindow
    Friend kf As KeyFillClass
    Friend DisplayHtmlDataMan As DisplayHtmlDataManager

    Friend Video_Ctl As Controller

    Friend CronActiveonGaraIdx As String
    Friend cron As Cronometraggio

    Friend NumeroPremiati As String

    Friend OfficialRecordsObj As OfficialRecordsInterface

    Friend _Manifestazione As Manifestazione



    Private IsLoadingComboGiornoGara As Boolean


    Private IsCronAvailable As Boolean


End Class

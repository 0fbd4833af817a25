' Keeps the main window's shared state: the XML option file names, the option objects read from
' them, the TV size from settings, and references to the database, video and display helpers.
' load_Opzioni_Cronometro fills the stopwatch options. load_OfficialRecordsObj builds the records
' interface from the current Manifestazione.
Imports System.Xml.Serialization
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Const pgmVer As String = "RalneVo (ver 5.6.1.7) -"

   Public Const PRM_TASTI_FILENAME As String = "Prm_Tasti.xml"
   Public Const PRM_RECORD_FILENAME As String = "Prm_Record.xml"

    Public Const PRM_CORSASUSTRADA_FILENAME As String = "Prm_CorsaSuStrada.xml"
    Public Const PRM_CRONOMETRO_FILENAME As String = "Prm_Cronometro.xml"

    Public Prm_Tasti As Prm_OpzioniTastiTestoLibero
   Public Prm_Record As commonObj.Prm_OpzioniRecord
   Public Prm_CorsaSuStrada As PRM_Corsa_su_Strada
   Public Prm_Cronometro As Prm_OpzioniCronometro

   ''' <summary>
   ''' Read from application settings once, when the form instance is constructed.
   ''' </summary>
   Public Pal_w As Integer = My.Settings.TV_Width
   Public pal_h As Integer = My.Settings.TV_Height

   Friend DbAccess As AccessDbInterface
   Friend VideoWin As VideoWindow
   Friend DisplayDataMan As DisplayDataManager

   Friend CronActiveonGaraIdx As String
   Friend f_Confirm As Frm_Confirm = New Frm_Confirm

    Friend NumeroPremiati As String
    Friend LastSocSquadra As String = ""


   Friend OfficialRecordsObj As OfficialRecordsInterface
   Friend _Manifestazione As Manifestazione
    Friend CronActiveGaraId As String = ""
    Friend recordActiveGaraId As String = ""

    Friend _ControlCheckedController As ControlCheckedController = New ControlCheckedController()
    Friend sigma_Controller As TelneRex.RALNEVO_OUTPUT_Controller

    Public Sub load_OfficialRecordsObj()
      ' _Manifestazione must be assigned before this call. When records are disabled,
      ' OfficialRecordsObj keeps whatever value it already had.
      if (_Manifestazione.RK_IsRecordEnabled) then
         OfficialRecordsObj = New OfficialRecordsInterface(My.Settings.SigmaDBRecord, _Manifestazione)
      end if

   End Sub
   Public Sub load_Opzioni_Cronometro()
      Try
         Prm_Cronometro = CType(g_Serializer.DeSerialize(PRM_CRONOMETRO_FILENAME, New Prm_OpzioniCronometro), Prm_OpzioniCronometro)
      Catch ex As System.Exception
         Trace.WriteLine(ex.Message)
      End Try

      ' Ensures Prm_Cronometro is never Nothing, even when deserialization throws or returns
      ' Nothing.
      If (Prm_Cronometro Is Nothing) Then
         Prm_Cronometro = New Prm_OpzioniCronometro()
      End If
   End Sub

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Dim IsLoadingComboGiornoGara As Boolean
    Dim IsCronAvailable As Boolean
    Private components As System.ComponentModel.IContainer

#End Region

End Class

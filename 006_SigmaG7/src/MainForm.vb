' Declares one part of the main form class: the names of the XML parameter files, a public field
' for each group of settings, and a database interface field. Each file-name constant lines up
' with a settings field of a matching type. This part of the class never reads or writes these
' files, so any code that does must use these exact names.
Imports System.Xml
Imports System.Xml.Serialization
Imports commonObj
Imports TelneRex
Imports CRONOMETERLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A private version label, so only this class can use it.
    ''' </summary>
    Private Const pgmVer As String = "RalneVo (ver 7.1.1.9) -"

    ''' <summary>
    ''' These names have no folder part, so the code that opens the files decides where they live.
    ''' </summary>
    Public Const PRM_TEMPLATEPATH_FILENAME As String = "Prm_TemplatePath.xml"

    Public Const PRM_PHOTOFINISHPATH_FILENAME As String = "Prm_PhotoFinishPath.xml"

    Public Const PRM_TV_FILENAME As String = "Prm_TV.xml"

    Public Const PRM_OUTWIN_FILENAME As String = "Prm_OutWin.xml"

    Public Const PRM_TRASPARENZA_FILENAME As String = "Prm_Trasparenza.xml"

    Public Const PRM_OPZIONILINGUA_FILENAME As String = "Prm_OpzioniLingua.xml"

    Public Const PRM_OPZIONIGENERALI_FILENAME As String = "Prm_OpzioniGenerali.xml"

    ''' <summary>
    ''' These fields are public, so other classes can read or replace a settings group directly.
    ''' </summary>
    Public Prm_Template As PRM_TemplatePath
    Public Prm_PhotoFinish As PRM_PhotoFinishPath

    Public Prm_TV As Prm_OpzioniTV
    Public Prm_Generali As PRM_OpzioniGenerali
    Public Prm_Lingua As PRM_OpzioniLingua
    Public Prm_OutWin As Prm_OpzioniOutWin
    Public Prm_Trasparenza As Prm_OpzioniTrasparenza

    ''' <summary>
    ''' This second set of constants follows the same pattern, one file name for each field declared
    ''' below it.
    ''' </summary>
    Public Const PRM_DATABASE_FILENAME As String = "Prm_DatabaseSettings.xml"
    Public Const PRM_TASTI_FILENAME As String = "Prm_Tasti.xml"
    Public Const PRM_RECORD_FILENAME As String = "Prm_Record.xml"
    Public Const PRM_CORSASUSTRADA_FILENAME As String = "Prm_CorsaSuStrada.xml"
    Public Const PRM_CRONOMETRO_FILENAME As String = "Prm_Cronometro.xml"

    Public Prm_Database As PRM_DatabaseSettings
    Public Prm_Tasti As Prm_OpzioniTastiTestoLibero
    Public Prm_Record As Prm_OpzioniRecord
    Public Prm_CorsaSuStrada As PRM_Corsa_su_Strada
    Public Prm_Cronometro As Prm_OpzioniCronometro

    ''' <summary>
    ''' Friend keeps the database interface visible only to code in the same assembly.
    ''' </summary>
    Friend DB_Sigma As DBInterface

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class

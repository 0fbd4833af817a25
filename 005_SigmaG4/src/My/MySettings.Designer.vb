Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "12.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property VideoRows() As Integer
            Get
                Return CType(Me("VideoRows"),Integer)
            End Get
            Set
                Me("VideoRows") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Lime")>  _
        Public Property TrasparencyKey() As Global.System.Drawing.Color
            Get
                Return CType(Me("TrasparencyKey"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TrasparencyKey") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property OutWin_Pos() As Global.System.Drawing.Point
            Get
                Return CType(Me("OutWin_Pos"),Global.System.Drawing.Point)
            End Get
            Set
                Me("OutWin_Pos") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property OutWin_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("OutWin_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("OutWin_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("90")>  _
        Public Property Layer0_TrasparencyValue() As Integer
            Get
                Return CType(Me("Layer0_TrasparencyValue"),Integer)
            End Get
            Set
                Me("Layer0_TrasparencyValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("90")>  _
        Public Property Layer1_TrasparencyValue() As Integer
            Get
                Return CType(Me("Layer1_TrasparencyValue"),Integer)
            End Get
            Set
                Me("Layer1_TrasparencyValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("90")>  _
        Public Property Layer2_TrasparencyValue() As Integer
            Get
                Return CType(Me("Layer2_TrasparencyValue"),Integer)
            End Get
            Set
                Me("Layer2_TrasparencyValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("90")>  _
        Public Property Layer3_TrasparencyValue() As Integer
            Get
                Return CType(Me("Layer3_TrasparencyValue"),Integer)
            End Get
            Set
                Me("Layer3_TrasparencyValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Tmp_Out.htm")>  _
        Public Property HTMLOUTFileName() As String
            Get
                Return CType(Me("HTMLOUTFileName"),String)
            End Get
            Set
                Me("HTMLOUTFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("db\sigma.mdb")>  _
        Public Property SigmaDB() As String
            Get
                Return CType(Me("SigmaDB"),String)
            End Get
            Set
                Me("SigmaDB") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("005_SigmaG4\templates\Html_Template_800x600")>  _
        Public Property HtmlTemplatePath() As String
            Get
                Return CType(Me("HtmlTemplatePath"),String)
            End Get
            Set
                Me("HtmlTemplatePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("COM1,9600,none,0,8")>  _
        Public Property Cron_ProviderSettings() As String
            Get
                Return CType(Me("Cron_ProviderSettings"),String)
            End Get
            Set
                Me("Cron_ProviderSettings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("TIMER")>  _
        Public Property Cron_ProvideName() As String
            Get
                Return CType(Me("Cron_ProvideName"),String)
            End Get
            Set
                Me("Cron_ProvideName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("005_SigmaG4\templates\photofinish")>  _
        Public Property PhotoFinishPath() As String
            Get
                Return CType(Me("PhotoFinishPath"),String)
            End Get
            Set
                Me("PhotoFinishPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property DefaultNumeroPremiati() As String
            Get
                Return CType(Me("DefaultNumeroPremiati"),String)
            End Get
            Set
                Me("DefaultNumeroPremiati") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property DefaultLanguage() As Integer
            Get
                Return CType(Me("DefaultLanguage"),Integer)
            End Get
            Set
                Me("DefaultLanguage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MostraBandiere() As Boolean
            Get
                Return CType(Me("MostraBandiere"),Boolean)
            End Get
            Set
                Me("MostraBandiere") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IsDeckLink() As Boolean
            Get
                Return CType(Me("IsDeckLink"),Boolean)
            End Get
            Set
                Me("IsDeckLink") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("720")>  _
        Public Property TV_Width() As Integer
            Get
                Return CType(Me("TV_Width"),Integer)
            End Get
            Set
                Me("TV_Width") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("576")>  _
        Public Property TV_Height() As Integer
            Get
                Return CType(Me("TV_Height"),Integer)
            End Get
            Set
                Me("TV_Height") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("25")>  _
        Public Property TV_FPS() As Integer
            Get
                Return CType(Me("TV_FPS"),Integer)
            End Get
            Set
                Me("TV_FPS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property TV_L2TrasparencyValue() As Integer
            Get
                Return CType(Me("TV_L2TrasparencyValue"),Integer)
            End Get
            Set
                Me("TV_L2TrasparencyValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property TV_L3TrasparencyValue() As Integer
            Get
                Return CType(Me("TV_L3TrasparencyValue"),Integer)
            End Get
            Set
                Me("TV_L3TrasparencyValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property TV_CronTrasparencyValue() As Integer
            Get
                Return CType(Me("TV_CronTrasparencyValue"),Integer)
            End Get
            Set
                Me("TV_CronTrasparencyValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("255")>  _
        Public Property TV_AlphaValue() As Integer
            Get
                Return CType(Me("TV_AlphaValue"),Integer)
            End Get
            Set
                Me("TV_AlphaValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TV_Preview_X() As Integer
            Get
                Return CType(Me("TV_Preview_X"),Integer)
            End Get
            Set
                Me("TV_Preview_X") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TV_Preview_Y() As Integer
            Get
                Return CType(Me("TV_Preview_Y"),Integer)
            End Get
            Set
                Me("TV_Preview_Y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property TV_IsInternalKeying() As Boolean
            Get
                Return CType(Me("TV_IsInternalKeying"),Boolean)
            End Get
            Set
                Me("TV_IsInternalKeying") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Name_Format() As Integer
            Get
                Return CType(Me("Name_Format"),Integer)
            End Get
            Set
                Me("Name_Format") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300")>  _
        Public Property Cron_X() As Integer
            Get
                Return CType(Me("Cron_X"),Integer)
            End Get
            Set
                Me("Cron_X") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300")>  _
        Public Property Cron_Y() As Integer
            Get
                Return CType(Me("Cron_Y"),Integer)
            End Get
            Set
                Me("Cron_Y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("16")>  _
        Public Property Cron_FontSize() As Integer
            Get
                Return CType(Me("Cron_FontSize"),Integer)
            End Get
            Set
                Me("Cron_FontSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300")>  _
        Public Property Giro_X() As Integer
            Get
                Return CType(Me("Giro_X"),Integer)
            End Get
            Set
                Me("Giro_X") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300")>  _
        Public Property Giro_Y() As Integer
            Get
                Return CType(Me("Giro_Y"),Integer)
            End Get
            Set
                Me("Giro_Y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300")>  _
        Public Property Vel_X() As Integer
            Get
                Return CType(Me("Vel_X"),Integer)
            End Get
            Set
                Me("Vel_X") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300")>  _
        Public Property Vel_Y() As Integer
            Get
                Return CType(Me("Vel_Y"),Integer)
            End Get
            Set
                Me("Vel_Y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TV_Preview_Enabled() As Boolean
            Get
                Return CType(Me("TV_Preview_Enabled"),Boolean)
            End Get
            Set
                Me("TV_Preview_Enabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property TV_FrameOut_Trasparency() As Integer
            Get
                Return CType(Me("TV_FrameOut_Trasparency"),Integer)
            End Get
            Set
                Me("TV_FrameOut_Trasparency") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TV_IsEmulated() As Boolean
            Get
                Return CType(Me("TV_IsEmulated"),Boolean)
            End Get
            Set
                Me("TV_IsEmulated") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("db\sigmarecord.mdb")>  _
        Public Property SigmaDBRecord() As String
            Get
                Return CType(Me("SigmaDBRecord"),String)
            End Get
            Set
                Me("SigmaDBRecord") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IsAviDecklinkEnabled() As Boolean
            Get
                Return CType(Me("IsAviDecklinkEnabled"),Boolean)
            End Get
            Set
                Me("IsAviDecklinkEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IsMostraGiro() As Boolean
            Get
                Return CType(Me("IsMostraGiro"),Boolean)
            End Get
            Set
                Me("IsMostraGiro") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IsMostraMetri() As Boolean
            Get
                Return CType(Me("IsMostraMetri"),Boolean)
            End Get
            Set
                Me("IsMostraMetri") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IsMostraVelocità() As Boolean
            Get
                Return CType(Me("IsMostraVelocità"),Boolean)
            End Get
            Set
                Me("IsMostraVelocità") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IsMostraRecord1() As Boolean
            Get
                Return CType(Me("IsMostraRecord1"),Boolean)
            End Get
            Set
                Me("IsMostraRecord1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IsMostraRecord2() As Boolean
            Get
                Return CType(Me("IsMostraRecord2"),Boolean)
            End Get
            Set
                Me("IsMostraRecord2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IsMostraRecord3() As Boolean
            Get
                Return CType(Me("IsMostraRecord3"),Boolean)
            End Get
            Set
                Me("IsMostraRecord3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property Record1_X() As Integer
            Get
                Return CType(Me("Record1_X"),Integer)
            End Get
            Set
                Me("Record1_X") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property Record2_X() As Integer
            Get
                Return CType(Me("Record2_X"),Integer)
            End Get
            Set
                Me("Record2_X") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property Record3_X() As Integer
            Get
                Return CType(Me("Record3_X"),Integer)
            End Get
            Set
                Me("Record3_X") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property Record1_Y() As Integer
            Get
                Return CType(Me("Record1_Y"),Integer)
            End Get
            Set
                Me("Record1_Y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("250")>  _
        Public Property Record2_Y() As Integer
            Get
                Return CType(Me("Record2_Y"),Integer)
            End Get
            Set
                Me("Record2_Y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300")>  _
        Public Property Record3_Y() As Integer
            Get
                Return CType(Me("Record3_Y"),Integer)
            End Get
            Set
                Me("Record3_Y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("16")>  _
        Public Property Record_Size() As Integer
            Get
                Return CType(Me("Record_Size"),Integer)
            End Get
            Set
                Me("Record_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property IsDBSigmaNoRecords() As Boolean
            Get
                Return CType(Me("IsDBSigmaNoRecords"),Boolean)
            End Get
            Set
                Me("IsDBSigmaNoRecords") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property Cron_w() As Integer
            Get
                Return CType(Me("Cron_w"),Integer)
            End Get
            Set
                Me("Cron_w") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property Giro_w() As Integer
            Get
                Return CType(Me("Giro_w"),Integer)
            End Get
            Set
                Me("Giro_w") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property Vel_w() As Integer
            Get
                Return CType(Me("Vel_w"),Integer)
            End Get
            Set
                Me("Vel_w") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property Rek1_w() As Integer
            Get
                Return CType(Me("Rek1_w"),Integer)
            End Get
            Set
                Me("Rek1_w") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property Rek2_w() As Integer
            Get
                Return CType(Me("Rek2_w"),Integer)
            End Get
            Set
                Me("Rek2_w") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property Rek3_w() As Integer
            Get
                Return CType(Me("Rek3_w"),Integer)
            End Get
            Set
                Me("Rek3_w") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property RekLbl1_w() As Integer
            Get
                Return CType(Me("RekLbl1_w"),Integer)
            End Get
            Set
                Me("RekLbl1_w") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property RekLbl2_w() As Integer
            Get
                Return CType(Me("RekLbl2_w"),Integer)
            End Get
            Set
                Me("RekLbl2_w") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property RekLbl3_w() As Integer
            Get
                Return CType(Me("RekLbl3_w"),Integer)
            End Get
            Set
                Me("RekLbl3_w") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ForceLowerCase() As Boolean
            Get
                Return CType(Me("ForceLowerCase"),Boolean)
            End Get
            Set
                Me("ForceLowerCase") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CurrentVideoCapturesource() As String
            Get
                Return CType(Me("CurrentVideoCapturesource"),String)
            End Get
            Set
                Me("CurrentVideoCapturesource") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("005_SigmaG4/templates/images/cron.gif")>  _
        Public Property Cron_ImagePath() As String
            Get
                Return CType(Me("Cron_ImagePath"),String)
            End Get
            Set
                Me("Cron_ImagePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Courier New")>  _
        Public Property Cron_FontName() As String
            Get
                Return CType(Me("Cron_FontName"),String)
            End Get
            Set
                Me("Cron_FontName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0000F0")>  _
        Public Property Cron_FontForeColor() As String
            Get
                Return CType(Me("Cron_FontForeColor"),String)
            End Get
            Set
                Me("Cron_FontForeColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Cron_IsBold() As Boolean
            Get
                Return CType(Me("Cron_IsBold"),Boolean)
            End Get
            Set
                Me("Cron_IsBold") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("005_SigmaG4/templates/images/cron.gif")>  _
        Public Property RK_ImagePath() As String
            Get
                Return CType(Me("RK_ImagePath"),String)
            End Get
            Set
                Me("RK_ImagePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Courier New")>  _
        Public Property RK_FontName() As String
            Get
                Return CType(Me("RK_FontName"),String)
            End Get
            Set
                Me("RK_FontName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0000ff")>  _
        Public Property RK_FontForeColor() As String
            Get
                Return CType(Me("RK_FontForeColor"),String)
            End Get
            Set
                Me("RK_FontForeColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property RK_IsBold() As Boolean
            Get
                Return CType(Me("RK_IsBold"),Boolean)
            End Get
            Set
                Me("RK_IsBold") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("005_SigmaG4/templates/images/cron.gif")>  _
        Public Property LRK_ImagePath() As String
            Get
                Return CType(Me("LRK_ImagePath"),String)
            End Get
            Set
                Me("LRK_ImagePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Courier New")>  _
        Public Property LRK_FontName() As String
            Get
                Return CType(Me("LRK_FontName"),String)
            End Get
            Set
                Me("LRK_FontName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0000ff")>  _
        Public Property LRK_FontForeColor() As String
            Get
                Return CType(Me("LRK_FontForeColor"),String)
            End Get
            Set
                Me("LRK_FontForeColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LRK_IsBold() As Boolean
            Get
                Return CType(Me("LRK_IsBold"),Boolean)
            End Get
            Set
                Me("LRK_IsBold") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("16")>  _
        Public Property lRK_FontSize() As Integer
            Get
                Return CType(Me("lRK_FontSize"),Integer)
            End Get
            Set
                Me("lRK_FontSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TV_DecklinkVideoMode() As Integer
            Get
                Return CType(Me("TV_DecklinkVideoMode"),Integer)
            End Get
            Set
                Me("TV_DecklinkVideoMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TV_intFPS() As Integer
            Get
                Return CType(Me("TV_intFPS"),Integer)
            End Get
            Set
                Me("TV_intFPS") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Sigma_G4.My.MySettings
            Get
                Return Global.Sigma_G4.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On


' The web-service URLs of the generated clients (MainWebService, escwebservices, lantaria c1, TeldaNex);
' they point at the stand-in on this machine (stubs/WebServices).
Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18765/MainWebService120100.asmx")>  _
        Public ReadOnly Property ObnoFen_MainWebService_MainWebService120100() As String
            Get
                Return CType(Me("ObnoFen_MainWebService_MainWebService120100"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18765/UtilitiesWebService120078.asmx")>  _
        Public ReadOnly Property ObnoFen_com_ixvolor_escwebservices_UtilitiesWebService120078() As String
            Get
                Return CType(Me("ObnoFen_com_ixvolor_escwebservices_UtilitiesWebService120078"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18765/LicenseManagementService")>  _
        Public ReadOnly Property ObnoFen_net_lantaria_c1_LicenseManagementService() As String
            Get
                Return CType(Me("ObnoFen_net_lantaria_c1_LicenseManagementService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18765/TeldaNex130001.asmx")>  _
        Public ReadOnly Property ObnoFen_TeldaNex_TeldaNex130001() As String
            Get
                Return CType(Me("ObnoFen_TeldaNex_TeldaNex130001"),String)
            End Get
        End Property
    End Class
End Namespace

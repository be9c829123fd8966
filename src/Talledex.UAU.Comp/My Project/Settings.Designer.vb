Option Strict On
Option Explicit On

' The project's settings: the addresses of its web references. A value in the config file's
' applicationSettings section replaces the default given here.

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/UAUWeb_WS/wsBoletoOffline.asmx")>  _
        Public ReadOnly Property UAU_Comp_ServicoBoletoOffline_wsBoletoOffline() As String
            Get
                Return CType(Me("UAU_Comp_ServicoBoletoOffline_wsBoletoOffline"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/WebServices/wsAtualizadorDadosUauLink.asmx")>  _
        Public ReadOnly Property UAU_Comp_SuporteNetSITE_AtuAutomatica_wsAtualizadorDadosUauLink() As String
            Get
                Return CType(Me("UAU_Comp_SuporteNetSITE_AtuAutomatica_wsAtualizadorDadosUauLink"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/WebServices/wsRegistroUau.asmx")>  _
        Public ReadOnly Property UAU_Comp_SuporteNetSITE_ChaveRegistro_wsRegistroUau() As String
            Get
                Return CType(Me("UAU_Comp_SuporteNetSITE_ChaveRegistro_wsRegistroUau"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/WebServices/Empresa.asmx")>  _
        Public ReadOnly Property UAU_Comp_SuporteNetSITE_Empresa_Empresa() As String
            Get
                Return CType(Me("UAU_Comp_SuporteNetSITE_Empresa_Empresa"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/WebServices/WsLocalidadeUau.asmx")>  _
        Public ReadOnly Property UAU_Comp_SuporteNetSITE_Localidade_WsLocalidadeUau() As String
            Get
                Return CType(Me("UAU_Comp_SuporteNetSITE_Localidade_WsLocalidadeUau"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/WebServices/wsUsuarioLink.asmx")>  _
        Public ReadOnly Property UAU_Comp_SuporteNetSITE_Usuario_wsUsuarioLink() As String
            Get
                Return CType(Me("UAU_Comp_SuporteNetSITE_Usuario_wsUsuarioLink"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/WebServices/wsNovidade.asmx")>  _
        Public ReadOnly Property UAU_Comp_SuporteNetSITE_NovidadeVersao_wsNovidade() As String
            Get
                Return CType(Me("UAU_Comp_SuporteNetSITE_NovidadeVersao_wsNovidade"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/reluzcap/wsreluzcap.asmx")>  _
        Public ReadOnly Property UAU_Comp_TWW_ReluzCap_x0020_Web_x0020_Service() As String
            Get
                Return CType(Me("UAU_Comp_TWW_ReluzCap_x0020_Web_x0020_Service"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/UAUWeb_WS/wsGeral.asmx")>  _
        Public ReadOnly Property UAU_Comp_UauWebSITE_wsGeral_wsGeral() As String
            Get
                Return CType(Me("UAU_Comp_UauWebSITE_wsGeral_wsGeral"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/WebServices/wsIndices.asmx")>  _
        Public ReadOnly Property UAU_Comp_WsIndices_wsIndices() As String
            Get
                Return CType(Me("UAU_Comp_WsIndices_wsIndices"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/SigepMasterJPA/AtendeClienteService/AtendeCliente")>  _
        Public ReadOnly Property UAU_Comp_br_com_correios_apps_AtendeClienteService() As String
            Get
                Return CType(Me("UAU_Comp_br_com_correios_apps_AtendeClienteService"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/WebServices/wsNotification.asmx")>  _
        Public ReadOnly Property UAU_Comp_wsNotification_wsNotification() As String
            Get
                Return CType(Me("UAU_Comp_wsNotification_wsNotification"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Talledex.UAU.Comp.My.MySettings
            Get
                Return Global.Talledex.UAU.Comp.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

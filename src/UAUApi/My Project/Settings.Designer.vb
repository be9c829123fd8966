'------------------------------------------------------------------------------
' My.Settings of UAUApi: read from the applicationSettings section
' "UAUApi.My.MySettings" of Web.config, with these defaults.
'------------------------------------------------------------------------------
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:9001/wsAtualizadorDadosUauLink.asmx")>
        Public ReadOnly Property UAUApi_br_com_uau_atualizacaoautomatica_wsAtualizadorDadosUauLink() As String
            Get
                Return CType(Me("UAUApi_br_com_uau_atualizacaoautomatica_wsAtualizadorDadosUauLink"), String)
            End Get
        End Property
    End Class

    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.UAUApi.My.MySettings
            Get
                Return Global.UAUApi.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

'------------------------------------------------------------------------------
' Settings of UAUApi: read from the applicationSettings section
' "UAUApi.Properties.Settings" of Web.config, with these defaults.
'------------------------------------------------------------------------------
Namespace Properties

    Partial Friend NotInheritable Class Settings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As Settings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New Settings()), Settings)

        Public Shared ReadOnly Property [Default]() As Settings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Name of the project whose XML documentation file (bin\{projeto}.xml) documents the routes.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("UAUApi")>
        Public ReadOnly Property projeto() As String
            Get
                Return CType(Me("projeto"), String)
            End Get
        End Property
    End Class
End Namespace

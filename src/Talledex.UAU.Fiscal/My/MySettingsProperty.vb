Option Strict On
Option Explicit On

' The My.Settings module of the settings generator, the part of the settings designer file that
' gives My.Settings to MySettings.

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Talledex.UAU.Fiscal.My.MySettings
            Get
                Return Global.Talledex.UAU.Fiscal.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

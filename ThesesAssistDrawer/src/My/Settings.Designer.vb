' Stand-in for the settings designer's output: the My.Settings module and the two web addresses (UrlHome, UrlHome2).
Option Strict On
Option Explicit On

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.ThesesAssistDrawer.My.MySettings
            Get
                Return Global.ThesesAssistDrawer.My.MySettings.Default
            End Get
        End Property
    End Module

    Partial Friend NotInheritable Class MySettings

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765")>
        Public ReadOnly Property UrlHome() As String
            Get
                Return CType(Me("UrlHome"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765")>
        Public ReadOnly Property UrlHome2() As String
            Get
                Return CType(Me("UrlHome2"), String)
            End Get
        End Property
    End Class
End Namespace

' Exposes the application's settings through a read-only property that returns the result of
' MySettings.GetSettings on each read.
Option Strict On
Option Explicit On

''' <summary>
''' HideModuleName lets callers refer to AppSettings without prefixing it with SettingsModule.
''' </summary>
<Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Module SettingsModule

    <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
    Friend ReadOnly Property AppSettings() As Global.My.MySettings
        Get
            Return Global.My.MySettings.GetSettings()
        End Get
    End Property
End Module

Option Strict On
Option Explicit On


Namespace ApplicationHost
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module SettingsAccess
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.ApplicationHost.Settings
            Get
                Return Global.ApplicationHost.Settings.GetInstance()
            End Get
        End Property
    End Module
End Namespace

' Gives My.Settings access to the shared MySettings.Default instance, so all project code works on
' one settings object.
Namespace My
    ''' <summary>My.Settings, the project's settings that MySettings holds.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.DocBundle.My.MySettings
            Get
                Return Global.DocBundle.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Namespace My

    ''' <summary>My.Settings of the part: the settings class has no properties.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.PDMReport.My.MySettings
            Get
                Return Global.PDMReport.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

' Holds the SolidWorks STEP export user preferences: one integer preference typed as
' swAcisOutputGeometryPreference_e and four toggles. ReadSettings loads them from the application,
' and ApplySettings writes them back under the same numbers. CloneValues gives a separate copy
' whose changes leave the source untouched.
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Namespace valdaRix.talriRoSolidWorks
Public Class SettingsExportSTEP
    ''' <summary>
    ''' Taken from rd_Global.swApp at construction; only ApplySettings uses it.
    ''' </summary>
    Dim swApp As SldWorks = rd_Global.swApp

#Region "Properties"
    Public Property rdSTEPOutputGeometryPreference As swAcisOutputGeometryPreference_e
    Public Property rdSTEPConfigurationDataToggle As Boolean
    Public Property rdSTEPFaceEdgePropertiesToggle As Boolean
    Public Property rdSTEPPeriodicFaceToggle As Boolean
    Public Property rdSTEP3DCurveToggle As Boolean
#End Region

#Region "Functions"
    Public Function CloneValues() As SettingsExportSTEP
        Dim settings As New SettingsExportSTEP

        ' All five properties are value types, so each passes the Nothing check and is copied.
        For Each property_info As Reflection.PropertyInfo In Me.GetType().GetProperties()
            If Me.GetType().GetProperty(property_info.Name).GetValue(Me, Nothing) IsNot Nothing Then
                Dim localvalue = Me.GetType().GetProperty(property_info.Name).GetValue(Me, Nothing)
                settings.GetType().GetProperty(property_info.Name).SetValue(settings, localvalue)
            End If
        Next

        Return settings
    End Function

    Public Sub ReadSettings()
        Dim swApp As SldWorks = rd_Global.swApp

        ' The returned integer becomes the enum without a range check.
        rdSTEPOutputGeometryPreference = swApp.GetUserPreferenceIntegerValue(142)
        rdSTEPConfigurationDataToggle = swApp.GetUserPreferenceToggle(403)
        rdSTEPFaceEdgePropertiesToggle = swApp.GetUserPreferenceToggle(397)
        rdSTEPPeriodicFaceToggle = swApp.GetUserPreferenceToggle(396)
        rdSTEP3DCurveToggle = swApp.GetUserPreferenceToggle(497)
    End Sub

    Public Sub ApplySettings()
        ' Must stay in step with ReadSettings, sending each property back to the preference number
        ' it was read from.
        swApp.SetUserPreferenceIntegerValue(142, rdSTEPOutputGeometryPreference)
        swApp.SetUserPreferenceToggle(403, rdSTEPConfigurationDataToggle)
        swApp.SetUserPreferenceToggle(397, rdSTEPFaceEdgePropertiesToggle)
        swApp.SetUserPreferenceToggle(396, rdSTEPPeriodicFaceToggle)
        swApp.SetUserPreferenceToggle(497, rdSTEP3DCurveToggle)

    End Sub
#End Region
End Class
End Namespace

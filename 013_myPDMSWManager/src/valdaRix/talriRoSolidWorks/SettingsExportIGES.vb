' Holds the SolidWorks IGES export user preferences as properties and moves them between the
' application and the object. ReadSettings copies each preference into its property, and
' ApplySettings writes every property back under the same preference number. CloneValues produces
' a detached copy. Calling ReadSettings and then ApplySettings sends back exactly the values that
' were read.
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Namespace valdaRix.talriRoSolidWorks
''' <summary>
''' Lets runtime serialization formatters persist instances; the auto-property backing fields are
''' stored with the object's other fields.
''' </summary>
<Serializable()>
Public Class SettingsExportIGES
    ''' <summary>
    ''' Captured from rd_Global.swApp at construction and used only by ApplySettings; ReadSettings
    ''' shadows it with a local fetched at call time.
    ''' </summary>
    Dim swApp As SldWorks = rd_Global.swApp

#Region "Properties"
    Public Property rdIGESEntityToggle As Boolean
    Public Property rdIGESEntity As swIGESRepresentation_e
    Public Property rdIGES3DCurveToggle As Boolean
    Public Property rdIGES3DCurveType As swIGESCurveRepresentation_e
    Public Property rdIGESSystemPreference As swIGESPreferredSystem_e
    Public Property rdIGES3DCurveFeatureToggle As Boolean
    Public Property rdIGESSketchEntitiesToggle As Boolean
    Public Property rdIGESHighTrimCurveAccuracyToggle As Boolean
    Public Property rdIGESSaveAllComponentsinonefileToggle As Boolean
    Public Property rdIGESFlattenhierarchyToggle As Boolean
    Public Property rdIGESSplitPeriodicFacesToggle As Boolean
#End Region

#Region "Functions"
    Public Function CloneValues() As SettingsExportIGES
        Dim settings As New SettingsExportIGES

        ' Copies every public property through reflection. Since all of them are value types, the
        ' IsNot Nothing test passes for each, and the clone gets all eleven values.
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

        rdIGESEntityToggle = swApp.GetUserPreferenceToggle(184)
        ' Integer preferences are converted implicitly to the enum type without a range check, so
        ' a number outside the enum's named members is kept as is.
        rdIGESEntity = swApp.GetUserPreferenceIntegerValue(83)
        rdIGES3DCurveToggle = swApp.GetUserPreferenceToggle(186)
        rdIGES3DCurveType = swApp.GetUserPreferenceIntegerValue(85)
        rdIGESSystemPreference = swApp.GetUserPreferenceIntegerValue(84)
        rdIGES3DCurveFeatureToggle = swApp.GetUserPreferenceToggle(185)
        rdIGESSketchEntitiesToggle = swApp.GetUserPreferenceToggle(108)
        rdIGESHighTrimCurveAccuracyToggle = swApp.GetUserPreferenceToggle(107)
        rdIGESSaveAllComponentsinonefileToggle = swApp.GetUserPreferenceToggle(109)
        rdIGESFlattenhierarchyToggle = swApp.GetUserPreferenceToggle(110)
        rdIGESSplitPeriodicFacesToggle = swApp.GetUserPreferenceToggle(568)

    End Sub

    Public Sub ApplySettings()

        ' Preference numbers pair exactly with ReadSettings. A new property must be added to both
        ' methods under the same number, or it will not round-trip.
        swApp.SetUserPreferenceToggle(184, rdIGESEntityToggle)
        swApp.SetUserPreferenceIntegerValue(83, rdIGESEntity)
        swApp.SetUserPreferenceToggle(186, rdIGES3DCurveToggle)
        swApp.SetUserPreferenceIntegerValue(85, rdIGES3DCurveType)
        swApp.SetUserPreferenceIntegerValue(84, rdIGESSystemPreference)
        swApp.SetUserPreferenceToggle(185, rdIGES3DCurveFeatureToggle)
        swApp.SetUserPreferenceToggle(108, rdIGESSketchEntitiesToggle)
        swApp.SetUserPreferenceToggle(107, rdIGESHighTrimCurveAccuracyToggle)
        swApp.SetUserPreferenceToggle(109, rdIGESSaveAllComponentsinonefileToggle)
        swApp.SetUserPreferenceToggle(110, rdIGESFlattenhierarchyToggle)
        swApp.SetUserPreferenceToggle(568, rdIGESSplitPeriodicFacesToggle)

    End Sub
#End Region
End Class
End Namespace

' Reads, writes and copies two SolidWorks Parasolid export user preferences: the output version as
' an integer preference and flatten hierarchy as a toggle.
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Namespace valdaRix.talriRoSolidWorks
Public Class SettingsExportParasolid

    ''' <summary>
    ''' Set from rd_Global.swApp when the object is built and used by ApplySettings.
    ''' </summary>
    Dim swApp As SldWorks = rd_Global.swApp

#Region "Properties"
    Public Property rdPARASOLIDOutputVersion As swParasolidOutputVersion_e
    Public Property rdPARASOLIDFlattenHierarchy As Boolean
#End Region

#Region "Functions"
    Public Function CloneValues() As SettingsExportParasolid
        Dim settings As New SettingsExportParasolid

        ' Both properties are value types, so both are copied to the clone.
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

        ' The integer is converted implicitly to swParasolidOutputVersion_e with no check against
        ' the enum's members.
        rdPARASOLIDOutputVersion = swApp.GetUserPreferenceIntegerValue(89)

        rdPARASOLIDFlattenHierarchy = swApp.GetUserPreferenceToggle(12)
    End Sub

    Public Sub ApplySettings()

        swApp.SetUserPreferenceIntegerValue(89, rdPARASOLIDOutputVersion)
        swApp.SetUserPreferenceToggle(12, rdPARASOLIDFlattenHierarchy)

    End Sub
#End Region
End Class
End Namespace

' Mirrors the SolidWorks STL export user preferences. ReadSettings fills the properties from the
' application, deriving two of them from a single toggle. ApplySettings writes the toggles and
' integer values back, and CloneValues copies all seven values into a new instance.
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Namespace valdaRix.talriRoSolidWorks
Public Class SettingsExportSTL

    ''' <summary>
    ''' Fixed from rd_Global.swApp when the object is created and used by ApplySettings.
    ''' </summary>
    Dim swApp As SldWorks = rd_Global.swApp

#Region "Properties"
    Public Property rdSTLBinary As Boolean
    Public Property rdSTLASCII As Boolean
    Public Property rdSTLUnit As swLengthUnit_e
    Public Property rdSTLResolution As swSTLQuality_e
    Public Property rdSTLOutpoutDataToPositiveSpace As Boolean
    Public Property rdSTLAllCompOneFile As Boolean
    Public Property rdSTLCheckInterferences As Boolean
#End Region

#Region "Functions"
    Public Function CloneValues() As SettingsExportSTL
        Dim settings As New SettingsExportSTL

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

        rdSTLBinary = swApp.GetUserPreferenceToggle(69)
        ' Reads the same toggle as rdSTLBinary and negates it, so right after ReadSettings exactly
        ' one of rdSTLBinary and rdSTLASCII is True.
        rdSTLASCII = Not swApp.GetUserPreferenceToggle(69)
        ' Integer preferences become swLengthUnit_e and swSTLQuality_e by implicit conversion,
        ' without a range check.
        rdSTLUnit = swApp.GetUserPreferenceIntegerValue(211)
        rdSTLResolution = swApp.GetUserPreferenceIntegerValue(78)
        rdSTLOutpoutDataToPositiveSpace = swApp.GetUserPreferenceToggle(71)
        rdSTLAllCompOneFile = swApp.GetUserPreferenceToggle(72)
        rdSTLCheckInterferences = swApp.GetUserPreferenceToggle(73)

    End Sub

    Public Sub ApplySettings()
        ' Only rdSTLBinary is written to this toggle; rdSTLASCII is never sent, so the value
        ' stored here depends on rdSTLBinary alone.
        swApp.SetUserPreferenceToggle(69, rdSTLBinary)
        swApp.SetUserPreferenceIntegerValue(211, rdSTLUnit)
        swApp.SetUserPreferenceIntegerValue(78, rdSTLResolution)
        swApp.SetUserPreferenceToggle(71, rdSTLOutpoutDataToPositiveSpace)
        swApp.SetUserPreferenceToggle(72, rdSTLAllCompOneFile)
        swApp.SetUserPreferenceToggle(73, rdSTLCheckInterferences)

    End Sub
#End Region
End Class
End Namespace

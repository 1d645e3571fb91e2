' Mirrors a few SolidWorks IFC export user preferences as properties. ReadSettings loads them from
' the application, ApplySettings writes them back, and CloneValues makes an independent copy. Five
' of the six settings are handled only while rd_Global.ShowAlloptions is True; the output units
' are always handled.
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Namespace valdaRix.talriRoSolidWorks
Public Class SettingsExportIFC
    ''' <summary>
    ''' Taken from rd_Global.swApp when the instance is constructed, so ApplySettings uses whichever
    ''' application object was current then.
    ''' </summary>
    Dim swApp As SldWorks = rd_Global.swApp

#Region "Properties"
    Public Property rdIFCOmniClassToggle As Boolean
    Public Property rdIFCUniClass2Toggle As Boolean
    Public Property rdIFCCustomPropertiesToggle As Boolean
    Public Property rdIFCMatMassPropToggle As Boolean
    Public Property rdIFCOutputUnits As swLengthUnit_e
    Public Property rdIFC4Export As swIFCExportSaveType_e
#End Region

#Region "Functions"
    Public Function CloneValues() As SettingsExportIFC
        Dim settings As New SettingsExportIFC

        ' Every property is Boolean or an enum, so each boxed value passes the Nothing test and is
        ' copied.
        For Each property_info As Reflection.PropertyInfo In Me.GetType().GetProperties()
            If Me.GetType().GetProperty(property_info.Name).GetValue(Me, Nothing) IsNot Nothing Then
                Dim localvalue = Me.GetType().GetProperty(property_info.Name).GetValue(Me, Nothing)
                settings.GetType().GetProperty(property_info.Name).SetValue(settings, localvalue)
            End If
        Next

        Return settings
    End Function

    Public Sub ReadSettings()

        ' When the flag is False, the five gated properties are neither read nor written. On a
        ' fresh instance they stay False or zero, and only rdIFCOutputUnits changes.
        If rd_Global.ShowAlloptions = True Then
            ' This local shadows the field only inside the block; the units read after the block
            ' goes through the field set at construction.
            Dim swApp As SldWorks = rd_Global.swApp

            rdIFCOmniClassToggle = swApp.GetUserPreferenceToggle(666)
            rdIFCUniClass2Toggle = swApp.GetUserPreferenceToggle(667)
            rdIFCCustomPropertiesToggle = swApp.GetUserPreferenceToggle(668)
            rdIFCMatMassPropToggle = swApp.GetUserPreferenceToggle(669)
            rdIFC4Export = swApp.GetUserPreferenceIntegerValue(541)
        End If

        rdIFCOutputUnits = swApp.GetUserPreferenceIntegerValue(442)
    End Sub

    Public Sub ApplySettings()

        If rd_Global.ShowAlloptions = True Then
            swApp.SetUserPreferenceToggle(666, rdIFCOmniClassToggle)
            swApp.SetUserPreferenceToggle(667, rdIFCUniClass2Toggle)
            swApp.SetUserPreferenceToggle(668, rdIFCCustomPropertiesToggle)
            swApp.SetUserPreferenceToggle(669, rdIFCMatMassPropToggle)
            swApp.SetUserPreferenceIntegerValue(541, rdIFC4Export)
        End If

        ' Written regardless of rd_Global.ShowAlloptions, matching the unconditional read in
        ' ReadSettings.
        swApp.SetUserPreferenceIntegerValue(442, rdIFCOutputUnits)
    End Sub
#End Region
End Class
End Namespace

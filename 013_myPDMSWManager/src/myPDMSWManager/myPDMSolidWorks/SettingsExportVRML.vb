' Keeps three SolidWorks VRML export preferences in properties: output version, length unit and a
' single-file toggle. ReadSettings loads them from the running application and ApplySettings
' writes them back. CloneValues copies them into a new instance by reflection, as
' SettingsExportTIFPSDJPG does.
Imports myPDMSWManager.myPDMSolidWorks

Namespace myPDMSWManager.myPDMSolidWorks
Public Class SettingsExportVRML
    ''' <summary>
    ''' Taken from rd_Global.swApp when the instance is built. ApplySettings uses this handle, while
    ''' ReadSettings reads the global again.
    ''' </summary>
    Dim swApp As Global.SolidWorks.Interop.sldworks.SldWorks = rd_Global.swApp


#Region "SolidWorks Settings Properties"

#Region "Values from UserPreferences"
    Public Property rdVRMLOutputVersion As Global.SolidWorks.Interop.swconst.swVrmlOutputVersion_e
    Public Property rdVRMLOutputUnit As Global.SolidWorks.Interop.swconst.swLengthUnit_e
    Public Property rdVRMLAllComSingleFileToggle As Boolean
#End Region

#End Region

#Region "Methods"
    Public Function CloneValues() As SettingsExportVRML
        Dim swCloneSetting = New myPDMSWManager.myPDMSolidWorks.SettingsExportVRML

        For Each property_In_Me In Me.GetType().GetProperties
            If Not Me.GetType().GetProperty(property_In_Me.Name).GetValue(Me, Nothing) Is Nothing Then
                Dim Value = Me.GetType().GetProperty(property_In_Me.Name).GetValue(Me, Nothing)
                swCloneSetting.GetType().GetProperty(property_In_Me.Name).SetValue(swCloneSetting, Value)
            End If
        Next

        Return swCloneSetting
    End Function
    Public Sub ReadSettings()
        Dim swApp = rd_Global.swApp

        rdVRMLOutputVersion = swApp.GetUserPreferenceIntegerValue(384)
        ' A stored version below 1, such as 0, is replaced by swVrmlOutputVersion_01, so the
        ' property never holds a value under 1 after reading. A stored 2 passes through unchanged.
        rdVRMLOutputVersion = If(rdVRMLOutputVersion < 1, Global.SolidWorks.Interop.swconst.swVrmlOutputVersion_e.swVrmlOutputVersion_01, rdVRMLOutputVersion)
        rdVRMLOutputUnit = swApp.GetUserPreferenceIntegerValue(212)
        rdVRMLAllComSingleFileToggle = swApp.GetUserPreferenceToggle(246)

    End Sub
    ''' <summary>
    ''' Writes the three values back in the order they are read.
    ''' </summary>
    Public Sub ApplySettings()
        swApp.SetUserPreferenceIntegerValue(384, rdVRMLOutputVersion)
        swApp.SetUserPreferenceIntegerValue(212, rdVRMLOutputUnit)
        swApp.SetUserPreferenceToggle(246, rdVRMLAllComSingleFileToggle)

    End Sub
#End Region

End Class
'Namespace End
End Namespace

Imports SolidWorks.Interop.swconst
Namespace myPDMSWManager.myPDMSolidWorks
''' <summary>
''' Settings3D-PDF Export
''' </summary>
''' <remarks></remarks>
Public Class SettingsExport3DPDF
    ''' <summary>
    ''' This is taken once when the object is built. ReadSettings reads rd_Global.swApp each time,
    ''' while ApplySettings uses this field.
    ''' </summary>
    Private swApp As Global.SolidWorks.Interop.sldworks.SldWorks = rd_Global.swApp
    ''' <summary>
    ''' 3DPDF Accuracy
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property rd3DPDFAccuracy() As Global.SolidWorks.Interop.swconst.sw3DPDFAccuracy_e
    ''' <summary>
    ''' 3DPDF Compress
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property rd3DPDFCompress() As Boolean

    ''' <summary>
    ''' Get all Values from this Settings
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CloneValues() As SettingsExport3DPDF
        Dim objTemp As Object
        Dim zielSettings3DPDF As New SettingsExport3DPDF

        ' Every public property is copied by reflection, so a new property is cloned without
        ' changes here.
        For Each item In Me.GetType().GetProperties
            ' Nothing values are skipped and stay at the new object's default.
            If Me.GetType.GetProperty(item.Name).GetValue(Me, Nothing) IsNot Nothing Then
                objTemp = Me.GetType().GetProperty(item.Name).GetValue(Me, Nothing)
                zielSettings3DPDF.GetType.GetProperty(item.Name).SetValue(zielSettings3DPDF, objTemp)
            End If
        Next
        Return zielSettings3DPDF
    End Function
    ''' <summary>
    ''' Read all Settings from SolidWorks
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReadSettings()
        ' Values are read only when ShowAlloptions returns True, otherwise the properties keep
        ' their current values.
        If ShowAlloptions() Then
            'Move all Values to the variables
            With rd_Global.swApp
                ' ApplySettings writes the same two preference numbers, so change both places
                ' together.
                rd3DPDFAccuracy = .GetUserPreferenceIntegerValue(CType(556, swUserPreferenceIntegerValue_e))
                rd3DPDFCompress = .GetUserPreferenceToggle(CType(661, swUserPreferenceToggle_e))
            End With

        End If

    End Sub

    ''' <summary>
    ''' Apply all User Settings from this to SolidWorks
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ApplySettings()
        'Save Settings to SolidWorks
        If ShowAlloptions() Then
            swApp.SetUserPreferenceIntegerValue(CType(556, swUserPreferenceIntegerValue_e), rd3DPDFAccuracy)
            swApp.SetUserPreferenceToggle(CType(661, swUserPreferenceToggle_e), rd3DPDFCompress)
        End If
    End Sub
End Class
End Namespace

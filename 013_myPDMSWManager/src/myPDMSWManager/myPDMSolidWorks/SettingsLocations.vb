' Holds the SolidWorks user preferences that control one export format, with one class per format:
' 3MF, ACIS, AMF, DXF/DWG and eDrawings. ReadSettings copies the current preference values from
' the shared application object into the public properties. ApplySettings writes those properties
' back as preferences. CloneValues duplicates an instance, so one snapshot can be kept while
' another is edited. Each property maps to one preference key, handled by the Get and Set calls of
' matching kind (integer, toggle, double or string list). The 3MF and AMF classes use the same
' unit and quality keys, so applying either one overwrites what the other last applied for those
' two.
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Namespace myPDMSWManager.myPDMSolidWorks
    ''' <summary>
    ''' Snapshot of the 3MF export preferences. The three inclusion flags are read and written only
    ''' while rd_Global.ShowAlloptions is True.
    ''' </summary>
    Public Class SettingsExport3MF
        ''' <summary>
        ''' Set from rd_Global.swApp when the instance is constructed and used only by
        ''' ApplySettings. ReadSettings reads rd_Global.swApp at call time instead, so the two can
        ''' reach different objects if the global reference is replaced after construction.
        ''' </summary>
        Dim swApp As SldWorks = rd_Global.swApp
        ' ***** 3MF
        Public Property rd3MFUnit As swLengthUnit_e
        Public Property rd3MFResolution As swSTLQuality_e
        Public Property rd3MFIncludeMaterials As Boolean
        Public Property rd3MFIncludeAppearances As Boolean
        Public Property rd3MFIncludeDecals As Boolean
        ''' <summary>
        ''' Builds a new instance and copies each public property onto it by name through
        ''' reflection. Fields such as swApp are not copied; the copy gets its own from
        ''' rd_Global.swApp in its field initializer.
        ''' </summary>
        Public Function CloneValues() As SettingsExport3MF
            Dim copy As New SettingsExport3MF
            'Ottengo le proprietà della classe corrente
            Dim props() As System.Reflection.PropertyInfo = Me.GetType().GetProperties()
            For Each pr In props
                ' Boxed enum and Boolean values are never Nothing, so every property of this class
                ' passes the test and is copied.
                If Me.GetType().GetProperty(pr.Name).GetValue(Me, Nothing) IsNot Nothing Then
                    Dim value = Me.GetType().GetProperty(pr.Name).GetValue(Me, Nothing)
                    copy.GetType().GetProperty(pr.Name).SetValue(copy, value)
                End If
            Next
            Return copy
        End Function
        ''' <summary>
        ''' The integer preferences come back as Integer and are converted implicitly to the enum
        ''' properties, with no check that the value is a defined member.
        ''' </summary>
        Public Sub ReadSettings()
            With rd_Global.swApp
                'Settings
                rd3MFUnit = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swExport3mfUnits)
                rd3MFResolution = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swSTLQuality)
                'Settings ALL
                If rd_Global.ShowAlloptions = True Then
                    rd3MFIncludeMaterials = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swExport3mfIncludeMaterials)
                    rd3MFIncludeAppearances = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swExport3mfIncludeAppearances)
                    rd3MFIncludeDecals = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swExport3mfIncludeDecals)
                End If
            End With
        End Sub
        ''' <summary>
        ''' Writes under the same keys that ReadSettings reads, so a read followed by an apply
        ''' leaves the preferences unchanged, provided rd_Global.ShowAlloptions has the same value
        ''' at both calls.
        ''' </summary>
        Public Sub ApplySettings()
            With swApp
                'Settings
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swExport3mfUnits, rd3MFUnit)
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swSTLQuality, rd3MFResolution)
                'Settings ALL
                If rd_Global.ShowAlloptions = True Then
                    .SetUserPreferenceToggle(swUserPreferenceToggle_e.swExport3mfIncludeMaterials, rd3MFIncludeMaterials)
                    .SetUserPreferenceToggle(swUserPreferenceToggle_e.swExport3mfIncludeAppearances, rd3MFIncludeAppearances)
                    .SetUserPreferenceToggle(swUserPreferenceToggle_e.swExport3mfIncludeDecals, rd3MFIncludeDecals)
                End If
            End With
        End Sub
    End Class
    ''' <summary>
    ''' ACIS/SAT export preferences: three integer settings (geometry preference, output version,
    ''' units) and three toggles, all read and applied without any condition.
    ''' </summary>
    Public Class SettingsExportACIS
        Dim swApp As SldWorks = rd_Global.swApp
        ' ***** ACIS
        Public Property rdAcisOutputGeometryPreference As swAcisOutputGeometryPreference_e
        Public Property rdAcisOutputVersion As swAcisOutputVersion_e
        Public Property rdAcisOutputUnits As swLengthUnit_e
        Public Property rdSATExportFaceEdgeProps As Boolean
        Public Property rdSATExportSplitPeriodic As Boolean
        Public Property rdSATExportMultLumpsToSingleBody As Boolean
        ''' <summary>
        ''' Same reflection copy as the 3MF class. All six properties are value types, so the
        ''' Nothing test skips none of them.
        ''' </summary>
        Public Function CloneValues() As SettingsExportACIS
            Dim copy As New SettingsExportACIS
            'Ottengo le proprietà della classe corrente
            Dim props() As System.Reflection.PropertyInfo = Me.GetType().GetProperties()
            For Each pr In props
                If Me.GetType().GetProperty(pr.Name).GetValue(Me, Nothing) IsNot Nothing Then
                    Dim value = Me.GetType().GetProperty(pr.Name).GetValue(Me, Nothing)
                    copy.GetType().GetProperty(pr.Name).SetValue(copy, value)
                End If
            Next
            Return copy
        End Function
        ''' <summary>
        ''' Reads through rd_Global.swApp, and each enum property takes its integer preference by
        ''' implicit conversion.
        ''' </summary>
        Public Sub ReadSettings()
            With rd_Global.swApp
                'Settings
                rdAcisOutputGeometryPreference = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swAcisOutputGeometryPreference)
                rdAcisOutputVersion = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swAcisOutputVersion)
                rdAcisOutputUnits = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swAcisOutputUnits)
                rdSATExportFaceEdgeProps = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swSATExportFaceEdgeProps)
                rdSATExportSplitPeriodic = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swSATExportSplitPeriodic)
                rdSATExportMultLumpsToSingleBody = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swSATExportMultLumpsToSingleBody)
            End With
        End Sub
        ''' <summary>
        ''' Applies through the swApp field set at construction, in the same order that ReadSettings
        ''' reads.
        ''' </summary>
        Public Sub ApplySettings()
            With swApp
                'Settings
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swAcisOutputGeometryPreference, rdAcisOutputGeometryPreference)
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swAcisOutputVersion, rdAcisOutputVersion)
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swAcisOutputUnits, rdAcisOutputUnits)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swSATExportFaceEdgeProps, rdSATExportFaceEdgeProps)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swSATExportSplitPeriodic, rdSATExportSplitPeriodic)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swSATExportMultLumpsToSingleBody, rdSATExportMultLumpsToSingleBody)
            End With
        End Sub
    End Class
    ''' <summary>
    ''' AMF export preferences. Unit and resolution reuse the 3MF units key and the STL quality key,
    ''' so they reflect whatever the 3MF class or any other caller last wrote there.
    ''' </summary>
    Public Class SettingsExportAMF
        Dim swApp As SldWorks = rd_Global.swApp
        Friend rd3MFResolution As swSTLQuality_e
        ' ***** AMF
        Public Property rdAMFCompressFile As Boolean
        Public Property rdAMFUnit As swLengthUnit_e
        Public Property rdAMFResolution As swSTLQuality_e
        Public Property rdAMFIncludeMaterials As Boolean
        Public Property rdAMFIncludeColors As Boolean
        ''' <summary>
        ''' Copies the five public properties. Fields, including the Friend one, are not returned by
        ''' GetProperties, so the copy leaves them at their defaults.
        ''' </summary>
        Public Function CloneValues() As SettingsExportAMF
            Dim copy As New SettingsExportAMF
            'Ottengo le proprietà della classe corrente
            Dim props() As System.Reflection.PropertyInfo = Me.GetType().GetProperties()
            For Each pr In props
                If Me.GetType().GetProperty(pr.Name).GetValue(Me, Nothing) IsNot Nothing Then
                    Dim value = Me.GetType().GetProperty(pr.Name).GetValue(Me, Nothing)
                    copy.GetType().GetProperty(pr.Name).SetValue(copy, value)
                End If
            Next
            Return copy
        End Function
        Public Sub ReadSettings()
            With rd_Global.swApp
                'Settings
                rdAMFCompressFile = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swAmfCompressFile)
                ' Shares the swExport3mfUnits key with SettingsExport3MF.rd3MFUnit. For example,
                ' applying a 3MF snapshot with one unit and then an AMF snapshot with another
                ' leaves the second unit in the preference.
                rdAMFUnit = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swExport3mfUnits)
                rdAMFResolution = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swSTLQuality)
                rdAMFIncludeMaterials = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swAmfIncludeMaterials)
                rdAMFIncludeColors = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swAmfIncludeColors)
            End With
        End Sub
        Public Sub ApplySettings()
            With swApp
                'Settings
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swAmfCompressFile, rdAMFCompressFile)
                ' Writing these two keys changes the values that the next
                ' SettingsExport3MF.ReadSettings will see, and the reverse also holds.
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swExport3mfUnits, rdAMFUnit)
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swSTLQuality, rdAMFResolution)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swAmfIncludeMaterials, rdAMFIncludeMaterials)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swAmfIncludeColors, rdAMFIncludeColors)
            End With
        End Sub
    End Class
    ''' <summary>
    ''' DXF/DWG export preferences mixing enum, Integer, Boolean, Double and string values. Every
    ''' value written by ApplySettings is read by ReadSettings without any condition.
    ''' </summary>
    Public Class SettingsExportDXFDWG
        Dim swApp As SldWorks = rd_Global.swApp
        ' ***** DXF DWG
        Public Property rdDXFDWGVersion As swDxfFormat_e
        ''' <summary>
        ''' Fonts and line style are kept as plain Integer, not enums, and go through the integer
        ''' preference calls.
        ''' </summary>
        Public Property rdDXFDWGFonts As Integer
        Public Property rdDXFDWGLineStyle As Integer
        Public Property rdDXFDWGEnableMap As Boolean
        Public Property rdDXFDWGDontShowMap As Boolean
        ''' <summary>
        ''' The only reference-type property in these classes, so it is the only one that can be
        ''' Nothing and the only one the CloneValues null test can skip.
        ''' </summary>
        Public Property rdDXFDWGMapFile As String
        Public Property rdDXFDWGEnableScaleOutpout As Integer
        Public Property rdDXFDWGEnableEndPointMerge As Boolean
        ''' <summary>
        ''' Read and written through the double preference calls, and it is stored whether or not
        ''' endpoint merge is enabled.
        ''' </summary>
        Public Property rdDXFDWGEndPointMergeValue As Double
        Public Property rdDXFDWGHighQuality As Boolean
        Public Property rdDXFDWGSplinesAsSplines As Boolean
        Public Property rdDXFDWGSplinesAsPolylines As Boolean
        Public Property rdDXFDWGSheet As swDxfMultisheet_e
        Public Property rdDXFDWGSheetToPaperSpace As Boolean
        ''' <summary>
        ''' Only rdDXFDWGMapFile can be Nothing. When it is skipped, the new copy already holds
        ''' Nothing there, so the result matches a full copy.
        ''' </summary>
        Public Function CloneValues() As SettingsExportDXFDWG
            Dim copy As New SettingsExportDXFDWG
            'Ottengo le proprietà della classe corrente
            Dim props() As System.Reflection.PropertyInfo = Me.GetType().GetProperties()
            For Each pr In props
                If Me.GetType().GetProperty(pr.Name).GetValue(Me, Nothing) IsNot Nothing Then
                    Dim value = Me.GetType().GetProperty(pr.Name).GetValue(Me, Nothing)
                    copy.GetType().GetProperty(pr.Name).SetValue(copy, value)
                End If
            Next
            Return copy
        End Function
        ''' <summary>
        ''' Reads through rd_Global.swApp. Each integer value is converted to the property's enum or
        ''' kept as Integer.
        ''' </summary>
        Public Sub ReadSettings()
            With rd_Global.swApp
                'Settings
                rdDXFDWGVersion = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swDxfVersion)
                rdDXFDWGFonts = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swDxfOutputFonts)
                rdDXFDWGLineStyle = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swDxfOutputLineStyles)
                rdDXFDWGEnableMap = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swDXFEnableMap)
                rdDXFDWGDontShowMap = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swDXFDontShowMap)
                ' The string-list preference comes back as a single String and is stored as it is,
                ' with no splitting.
                rdDXFDWGMapFile = .GetUserPreferenceStringListValue(swUserPreferenceStringListValue_e.swDxfMappingFiles)
                rdDXFDWGEnableScaleOutpout = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swDxfOutputNoScale)
                rdDXFDWGEnableEndPointMerge = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swDxfEnableEndpointMerge)
                rdDXFDWGEndPointMergeValue = .GetUserPreferenceDoubleValue(swUserPreferenceDoubleValue_e.swDxfMergeEndPointsValue)
                rdDXFDWGHighQuality = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swDXFHighQuality13)
                rdDXFDWGSplinesAsSplines = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swDxfSplinesAsSplines)
                rdDXFDWGSheet = .GetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swDxfMultiSheetOption)
                rdDXFDWGSheetToPaperSpace = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swDxfSheetToPaperSpace)
            End With
        End Sub
        ''' <summary>
        ''' Applies the same thirteen preferences in the same order as ReadSettings, through the
        ''' swApp field.
        ''' </summary>
        Public Sub ApplySettings()
            With swApp
                'Settings
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swDxfVersion, rdDXFDWGVersion)
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swDxfOutputFonts, rdDXFDWGFonts)
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swDxfOutputLineStyles, rdDXFDWGLineStyle)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swDXFEnableMap, rdDXFDWGEnableMap)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swDXFDontShowMap, rdDXFDWGDontShowMap)
                ' The stored string goes back unchanged, and a Nothing value is passed on as
                ' Nothing, because no default is substituted here.
                .SetUserPreferenceStringListValue(swUserPreferenceStringListValue_e.swDxfMappingFiles, rdDXFDWGMapFile)
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swDxfOutputNoScale, rdDXFDWGEnableScaleOutpout)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swDxfEnableEndpointMerge, rdDXFDWGEnableEndPointMerge)
                .SetUserPreferenceDoubleValue(swUserPreferenceDoubleValue_e.swDxfMergeEndPointsValue, rdDXFDWGEndPointMergeValue)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swDXFHighQuality13, rdDXFDWGHighQuality)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swDxfSplinesAsSplines, rdDXFDWGSplinesAsSplines)
                .SetUserPreferenceIntegerValue(swUserPreferenceIntegerValue_e.swDxfMultiSheetOption, rdDXFDWGSheet)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swDxfSheetToPaperSpace, rdDXFDWGSheetToPaperSpace)
            End With
        End Sub
    End Class
    ''' <summary>
    ''' eDrawings export preferences, all eight kept as Boolean toggles.
    ''' </summary>
    Public Class SettingsExportEDRWEASMEPRT
        Dim swApp As SldWorks = rd_Global.swApp
        ' ***** EDRWEASMEPRT
        Public Property rdEDRWEASMEPRTOkToMeasure As Boolean
        Public Property rdEDRWEASMEPRTAllowSTL As Boolean
        Public Property rdEDRWEASMEPRTSaveShadedData As Boolean
        Public Property rdEDRWEASMEPRTSaveBOM As Boolean
        Public Property rdEDRWEASMEPRTSaveMotionStudies As Boolean
        Public Property rdEDRWEASMEPRTSaveEachOrLastMotionStudies As Boolean
        Public Property rdEDRWEASMEPRTRecalculateMotionStudy As Boolean
        Public Property rdEDRWEASMEPRTIncludeLayers As Boolean
        ''' <summary>
        ''' All eight properties are Boolean, so each one is copied.
        ''' </summary>
        Public Function CloneValues() As SettingsExportEDRWEASMEPRT
            Dim copy As New SettingsExportEDRWEASMEPRT
            'Ottengo le proprietà della classe corrente
            Dim props() As System.Reflection.PropertyInfo = Me.GetType().GetProperties()
            For Each pr In props
                If Me.GetType().GetProperty(pr.Name).GetValue(Me, Nothing) IsNot Nothing Then
                    Dim value = Me.GetType().GetProperty(pr.Name).GetValue(Me, Nothing)
                    copy.GetType().GetProperty(pr.Name).SetValue(copy, value)
                End If
            Next
            Return copy
        End Function
        ''' <summary>
        ''' Reads each of the eight toggles through rd_Global.swApp at call time.
        ''' </summary>
        Public Sub ReadSettings()
            With rd_Global.swApp
                'Settings
                rdEDRWEASMEPRTOkToMeasure = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsOkayToMeasure)
                rdEDRWEASMEPRTAllowSTL = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsAllowExportSTL)
                rdEDRWEASMEPRTSaveShadedData = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsSaveShadedData)
                rdEDRWEASMEPRTSaveBOM = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsSaveBOM)
                rdEDRWEASMEPRTSaveMotionStudies = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsSaveMotionStudies)
                rdEDRWEASMEPRTSaveEachOrLastMotionStudies = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsSaveEachOrLastMotionStudies)
                rdEDRWEASMEPRTRecalculateMotionStudy = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsRecalculateMotionStudy)
                rdEDRWEASMEPRTIncludeLayers = .GetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsIncludeLayers)
            End With
        End Sub
        ''' <summary>
        ''' Writes the same eight toggles in the same order through the swApp field. With no
        ''' conditional branch, a read followed by an apply restores every one of them.
        ''' </summary>
        Public Sub ApplySettings()
            With swApp
                'Settings
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsOkayToMeasure, rdEDRWEASMEPRTOkToMeasure)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsAllowExportSTL, rdEDRWEASMEPRTAllowSTL)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsSaveShadedData, rdEDRWEASMEPRTSaveShadedData)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsSaveBOM, rdEDRWEASMEPRTSaveBOM)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsSaveMotionStudies, rdEDRWEASMEPRTSaveMotionStudies)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsSaveEachOrLastMotionStudies, rdEDRWEASMEPRTSaveEachOrLastMotionStudies)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsRecalculateMotionStudy, rdEDRWEASMEPRTRecalculateMotionStudy)
                .SetUserPreferenceToggle(swUserPreferenceToggle_e.swEDrawingsIncludeLayers, rdEDRWEASMEPRTIncludeLayers)
            End With
        End Sub
    End Class
End Namespace

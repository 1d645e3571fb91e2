' Holds the TIF/PSD/JPG export preferences of the running SolidWorks session as properties, and
' moves them between the session and this object. ReadSettings fills every property from the
' session's user preferences. ApplySettings writes them back one call at a time. CloneValues
' returns a new instance carrying the same property values. The properties keep whatever was last
' read or assigned, and SolidWorks changes only when ApplySettings runs; both methods need
' rd_Global.swApp to be set first.
Imports myPDMSWManager.myPDMSolidWorks

Namespace myPDMSWManager.myPDMSolidWorks
Public Class SettingsExportTIFPSDJPG
    ''' <summary>
    ''' Captured once when the instance is constructed. ApplySettings writes through this reference,
    ''' while ReadSettings fetches rd_Global.swApp again at call time, so if rd_Global.swApp changes
    ''' in between, reading and writing can target different references.
    ''' </summary>
    Dim swApp As Global.SolidWorks.Interop.sldworks.SldWorks = rd_Global.swApp

#Region "SolidWorks Settings Properties"

#Region "Values from UserPreferences"
    Public Property rdTIFPSDJPGOutpoutAs As Global.SolidWorks.Interop.swconst.swTiffImageType_e
    Public Property rdTIFPSDJPGTiffCompressTiff As Global.SolidWorks.Interop.swconst.swTiffCompressionScheme_e
    ''' <summary>
    ''' Held as Long but narrowed with CInt when applied, so a value outside the Integer range makes
    ''' ApplySettings throw at that point, leaving the later preferences unwritten.
    ''' </summary>
    Public Property rdTIFPSDJPGTiffCompressJPG As Long
    Public Property rdTIFPSDJPGScreenCapture As Integer
    Public Property rdTIFPSDJPGPrintCapture As Integer
    Public Property rdTIFPSDJPGAllSheets As Boolean
    Public Property rdTIFPSDJPGCurrentSheet As Boolean
    Public Property rdTIFPSDJPGUseSheetSize As Boolean
    Public Property rdTIFPSDJPGUsePrintSize As Boolean
    Public Property rdTIFPSDJPGPrintPad As Boolean
    Public Property rdTIFPSDJPGIncludeLayers As Boolean
    ''' <summary>
    ''' Raised to at least 50 by ReadSettings; a value assigned directly is written back unchanged.
    ''' </summary>
    Public Property rdTIFPSDJPGPrintCaptureDPI As Integer
    Public Property rdTIFPSDJPGPrintCapturePaperSize As Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e
    Public Property rdTIFPSDJPGPrintCaptureWidth As Double
    Public Property rdTIFPSDJPGPrintCaptureHeight As Double
    Public Property rdTIFPSDJPGPrintCaptureScaleToFit As Boolean
    Public Property rdTIFPSDJPGPrintCaptureScale As Integer
#End Region

#End Region

#Region "Methods"
    ''' <summary>
    ''' The copy is independent of this instance, because every property holds a value type that is
    ''' copied on assignment.
    ''' </summary>
    Public Function CloneValues() As SettingsExportTIFPSDJPG
        Dim swCloneSetting = New myPDMSWManager.myPDMSolidWorks.SettingsExportTIFPSDJPG

        ' Each public instance property is an enum, number or Boolean, so its boxed value is never
        ' Nothing and every property gets copied. The swApp field is not a property and is not
        ' copied; the new instance takes its own from its field initializer.
        For Each property_In_Me In Me.GetType().GetProperties
            If Not Me.GetType().GetProperty(property_In_Me.Name).GetValue(Me, Nothing) Is Nothing Then
                Dim Value = Me.GetType().GetProperty(property_In_Me.Name).GetValue(Me, Nothing)
                ' Matches by name on the clone's type, which is the same class, so each lookup
                ' finds the matching property with a setter.
                swCloneSetting.GetType().GetProperty(property_In_Me.Name).SetValue(swCloneSetting, Value)
            End If
        Next

        Return swCloneSetting
    End Function
    ''' <summary>
    ''' Overwrites every property, so any edits that were not yet applied are lost. Enum-typed
    ''' properties take the raw integer without a range check.
    ''' </summary>
    Public Sub ReadSettings()
        Dim swApp = rd_Global.swApp

        rdTIFPSDJPGOutpoutAs = swApp.GetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffImageType)
        rdTIFPSDJPGTiffCompressTiff = swApp.GetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffCompressionScheme)
        rdTIFPSDJPGTiffCompressJPG = swApp.GetUserPreferenceIntegerValue(385)
        rdTIFPSDJPGScreenCapture = swApp.GetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffScreenOrPrintCapture)
        rdTIFPSDJPGPrintCapture = swApp.GetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffScreenOrPrintCapture)
        ' Both sheet toggles read 405 and both size toggles read 406, so each pair starts out
        ' as opposites.
        rdTIFPSDJPGAllSheets = swApp.GetUserPreferenceToggle(405)
        rdTIFPSDJPGCurrentSheet = Not swApp.GetUserPreferenceToggle(405)
        rdTIFPSDJPGUseSheetSize = swApp.GetUserPreferenceToggle(406)
        rdTIFPSDJPGUsePrintSize = Not swApp.GetUserPreferenceToggle(406)
        rdTIFPSDJPGPrintPad = swApp.GetUserPreferenceToggle(530)
        rdTIFPSDJPGIncludeLayers = swApp.GetUserPreferenceToggle(583)
        rdTIFPSDJPGPrintCaptureDPI = swApp.GetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffPrintDPI)
        ' Lower bound on DPI: a stored 30 becomes 50, while 300 stays 300.
        rdTIFPSDJPGPrintCaptureDPI = If(rdTIFPSDJPGPrintCaptureDPI < 50, 50, rdTIFPSDJPGPrintCaptureDPI)
        rdTIFPSDJPGPrintCapturePaperSize = swApp.GetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffPrintPaperSize)
        rdTIFPSDJPGPrintCaptureWidth = swApp.GetUserPreferenceDoubleValue(Global.SolidWorks.Interop.swconst.swUserPreferenceDoubleValue_e.swTiffPrintDrawingPaperWidth)
        rdTIFPSDJPGPrintCaptureHeight = swApp.GetUserPreferenceDoubleValue(Global.SolidWorks.Interop.swconst.swUserPreferenceDoubleValue_e.swTiffPrintDrawingPaperHeight)
        rdTIFPSDJPGPrintCaptureScaleToFit = swApp.GetUserPreferenceToggle(Global.SolidWorks.Interop.swconst.swUserPreferenceToggle_e.swTiffPrintScaleToFit)
        rdTIFPSDJPGPrintCaptureScale = swApp.GetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffPrintScaleFactor)

    End Sub
    ''' <summary>
    ''' Each call changes the session immediately, so an exception partway through leaves the
    ''' earlier preferences changed and the later ones as they were.
    ''' </summary>
    Public Sub ApplySettings()
        swApp.SetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffImageType, rdTIFPSDJPGOutpoutAs)
        swApp.SetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffCompressionScheme, rdTIFPSDJPGTiffCompressTiff)
        swApp.SetUserPreferenceIntegerValue(385, CInt(rdTIFPSDJPGTiffCompressJPG))
        ' This write and the next one target the same preference, so rdTIFPSDJPGPrintCapture
        ' decides the stored value. 405 and 406 are written from rdTIFPSDJPGAllSheets and
        ' rdTIFPSDJPGUseSheetSize, which hold the preference as it is; the current-sheet and
        ' print-size properties are their opposites.
        swApp.SetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffScreenOrPrintCapture, rdTIFPSDJPGScreenCapture)
        swApp.SetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffScreenOrPrintCapture, rdTIFPSDJPGPrintCapture)
        swApp.SetUserPreferenceToggle(405, rdTIFPSDJPGAllSheets)
        swApp.SetUserPreferenceToggle(406, rdTIFPSDJPGUseSheetSize)
        swApp.SetUserPreferenceToggle(530, rdTIFPSDJPGPrintPad)
        swApp.SetUserPreferenceToggle(583, rdTIFPSDJPGIncludeLayers)
        swApp.SetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffPrintDPI, rdTIFPSDJPGPrintCaptureDPI)
        swApp.SetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffPrintPaperSize, rdTIFPSDJPGPrintCapturePaperSize)
        ' Width and height are passed back exactly as read, with no unit conversion here.
        swApp.SetUserPreferenceDoubleValue(Global.SolidWorks.Interop.swconst.swUserPreferenceDoubleValue_e.swTiffPrintDrawingPaperWidth, rdTIFPSDJPGPrintCaptureWidth)
        swApp.SetUserPreferenceDoubleValue(Global.SolidWorks.Interop.swconst.swUserPreferenceDoubleValue_e.swTiffPrintDrawingPaperHeight, rdTIFPSDJPGPrintCaptureHeight)
        swApp.SetUserPreferenceToggle(Global.SolidWorks.Interop.swconst.swUserPreferenceToggle_e.swTiffPrintScaleToFit, rdTIFPSDJPGPrintCaptureScaleToFit)
        swApp.SetUserPreferenceIntegerValue(Global.SolidWorks.Interop.swconst.swUserPreferenceIntegerValue_e.swTiffPrintScaleFactor, rdTIFPSDJPGPrintCaptureScale)

    End Sub
#End Region
End Class


'Namespace End
End Namespace

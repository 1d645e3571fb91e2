' Keeps the SolidWorks PDF export user preferences in properties. ReadSettings fills them from the
' application, ApplySettings writes them back under the same preference numbers, and CloneValues
' copies them into a separate instance. Two values are integers rather than toggles, and one of
' those is adjusted on read.
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Namespace valdaRix.talriRoSolidWorks
Public Class SettingsExportPDF

    ''' <summary>
    ''' Fixed at construction from rd_Global.swApp; ApplySettings relies on it, while ReadSettings
    ''' fetches its own reference.
    ''' </summary>
    Dim swApp As SldWorks = rd_Global.swApp

#Region "Properties"
    Public Property rdPDFInColor As Boolean
    Public Property rdPDFEmbendFonts As Boolean
    Public Property rdPDFHighQualityLine As Boolean
    Public Property rdPDFShadedDraftDPI As Integer
    Public Property rdPDFSharpenedOLEDPI As Integer
    Public Property rdPDFPintHeaderFooter As Boolean
    Public Property rdPDFUseLineWeights As Boolean
    Public Property rdPDFIncludeLayers As Boolean
#End Region

#Region "Functions"
    Public Function CloneValues() As SettingsExportPDF
        Dim settings As New SettingsExportPDF

        ' Each property is Boolean or Integer, so every value passes the Nothing test and is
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
        Dim swApp As SldWorks = rd_Global.swApp

        rdPDFInColor = swApp.GetUserPreferenceToggle(323)
        rdPDFEmbendFonts = swApp.GetUserPreferenceToggle(324)
        rdPDFHighQualityLine = swApp.GetUserPreferenceToggle(325)
        rdPDFShadedDraftDPI = swApp.GetUserPreferenceIntegerValue(534)
        rdPDFSharpenedOLEDPI = swApp.GetUserPreferenceIntegerValue(535)
        ' A stored 0 is replaced with 96. A read of 0 leaves rdPDFSharpenedOLEDPI at 96, and a
        ' later ApplySettings writes 96 rather than 0. Any non-zero value passes through
        ' untouched, and rdPDFShadedDraftDPI gets no such substitution.
        rdPDFSharpenedOLEDPI = If(rdPDFSharpenedOLEDPI = 0, 96, rdPDFSharpenedOLEDPI)
        rdPDFPintHeaderFooter = swApp.GetUserPreferenceToggle(326)
        rdPDFUseLineWeights = swApp.GetUserPreferenceToggle(327)
        rdPDFIncludeLayers = swApp.GetUserPreferenceToggle(581)

    End Sub

    Public Sub ApplySettings()
        swApp.SetUserPreferenceToggle(323, rdPDFInColor)
        swApp.SetUserPreferenceToggle(324, rdPDFEmbendFonts)
        swApp.SetUserPreferenceToggle(325, rdPDFHighQualityLine)
        swApp.SetUserPreferenceIntegerValue(534, rdPDFShadedDraftDPI)
        ' Sends the value as left by ReadSettings, which after the substitution may differ from
        ' the one originally stored.
        swApp.SetUserPreferenceIntegerValue(535, rdPDFSharpenedOLEDPI)
        swApp.SetUserPreferenceToggle(326, rdPDFPintHeaderFooter)
        swApp.SetUserPreferenceToggle(327, rdPDFUseLineWeights)
        swApp.SetUserPreferenceToggle(581, rdPDFIncludeLayers)

    End Sub
#End Region
End Class
End Namespace

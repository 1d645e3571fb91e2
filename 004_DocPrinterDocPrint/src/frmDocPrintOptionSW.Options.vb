' Fills the SolidWorks print options form with printer and paper-format choices, and copies the
' form's control values back into the task configuration manager. FillList loads the printer combo
' boxes from the printers installed on the machine, and the format combo boxes from a translated
' comma-separated message. Reading GetOptions runs StoreData first, so the caller gets the
' configuration as the controls show it at that moment. StoreData rebuilds the custom property
' list from numbered name/value text box pairs. Both routines log exceptions and swallow them
' instead of raising them.
Imports myPDMStandard2013
Imports System.Windows.Automation.Peers
Partial Public Class frmDocPrintOptionSW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reading this property has side effects: each read overwrites the configuration with the
    ''' current control values.
    ''' </summary>
    Public ReadOnly Property GetOptions() As DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
        Get
            StoreData()
            Return rtcmTaskConfigMng
        End Get
    End Property
#Region "Load parametres"

    Private Sub FillList()
        Try
            ' The same installed-printer list goes into all three printer combo boxes, so an item
            ' index means the same printer in each.
            Dim lAvailablePrinters As System.Drawing.Printing.PrinterSettings.StringCollection = System.Drawing.Printing.PrinterSettings.InstalledPrinters
            swfcbPrintersListThis.Items.Clear()
            swfcbPrintersListOne.Items.Clear()
            swfcbPrintersListFormat.Items.Clear()
            For Each printer As String In lAvailablePrinters
                swfcbPrintersListThis.Items.Add(printer)
                swfcbPrintersListOne.Items.Add(printer)
                swfcbPrintersListFormat.Items.Add(printer)
            Next
            Dim formats() As String
            ' The translated message is one comma-separated string. Each piece becomes a format
            ' entry in both format combo boxes, in the order it appears.
            formats = myPDMStandard.mcmyCAD.Traduction2("DocPrinter-msg066", "", "", "", "", "", "").Split(CChar(","))

            swfcbPrintToFormat.Items.Clear()
            For Each format As String In formats
                swfcbPrintToFormat.Items.Add(format)
                swfcbPrinterForFormat.Items.Add(format)
            Next

        Catch ex As Exception
            ' The method name is logged first so the following error entry can be traced to this
            ' routine.
            myPDMStandard.myCAD_WriteInLog("FillList", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
        End Try
    End Sub
#End Region

#Region "Save settings"
    Private Sub StoreData()
        Try

            myPDMStandard.myCAD_WriteInLog("Save settings", False, Nothing)
            ' Printer format settings are saved only when a printer setting has been selected.
            If stSelectPrinterSetting <> "" Then
                SavePrinterFormats(stSelectPrinterSetting)
            End If
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.ViewOnly = swfcbViewOnly.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.Rebuild = swfcbRebuild.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.ZoomToFit = swfcbZoomToFit.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintQuality = swfcbPrintQuality.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintOutOfDate = swfcbPrintOutOfDate.Checked

            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.WaitValue = swfnudWait.Value
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintersListOne = swfcbPrintersListOne.Text
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintersListThis = swfcbPrintersListThis.Text
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterForFormat = swfcbPrinterForFormat.Text
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintingType = swfcbPrintingType.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.NumberPrinting = swfnudNumberPrinting.Value
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintAllSheets = swfrbPrintAllSheets.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintActiveSheet = swfrbPrintActiveSheet.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintNumberSheet = swfrbPrintNumberSheet.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintValueNumberSheet = swftbPrintNumberSheet.Text
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintScaleAuto = swfrbPrintScaleAuto.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintToFormat = swfrbPrintToFormat.Checked
            ' SelectedIndex is -1 when no format is selected, so consumers of PrintToFormatIndex
            ' must handle a negative value.
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintToFormatIndex = swfcbPrintToFormat.SelectedIndex
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.ReducePrinter = swfcbReducePrinter.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.OnlyOnePrinter = swfrbOnlyOnePrinter.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.ManyPrinters = swfrbManyPrinters.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterColorOne = swfcbPrinterColorOne.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.FitPageOne = swfrbFitPageOne.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.CustomOne = swfrbCustomOne.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.ScaleOne = swfnudScaleOne.Value
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.HorizontalOne = swfrbHorizontalOne.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.VerticalOne = swfrbVerticalOne.Checked
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.AutoOne = swfrbAutoOne.Checked
            ' CheckState keeps the third, indeterminate state, which a Boolean Checked value would
            ' lose.
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.UpdateProperties = swfcbProperties.CheckState
            ' A new list replaces the old one, so pairs from an earlier save never carry over.
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.UpdatePropertiesList = New List(Of String())
            Dim NbProperties As Integer = swfnudPropertiesCount.Value
            ' The spinner value sets how many numbered pairs are read, starting at 1.
            For i = 1 To NbProperties
                Try
                    ' Format(i, "0#") pads to two digits, so i = 3 looks up swftbPropertyName03
                    ' and swftbPropertyValue03. Both are searched for inside the properties group
                    ' panel.
                    rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.UpdatePropertiesList.Add({CType(GetControlByName("swftbPropertyName" & Format(i, "0#"), swfpGroupeProperties), TextBox).Text,
                                                                     CType(GetControlByName("swftbPropertyValue" & Format(i, "0#"), swfpGroupeProperties), TextBox).Text})
                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception
            ' A failure here stops the remaining assignments, but fields already written stay
            ' changed in the configuration.
            myPDMStandard.myCAD_WriteInLog("SaveSettings", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
        End Try

    End Sub
#End Region

End Class

' Loads the saved print options from rtcmTaskConfigMng into the form's controls and keeps
' dependent controls enabled or disabled as radio buttons, checkboxes and printer selections
' change. loadData must run first: it stores the Standard and configuration manager, translates
' the form, then calls FillList and GetSettings. Each printer combo is checked through
' System.Drawing.Printing.PrinterSettings, whose validity and color support decide which driver
' button and color checkbox are usable. For the per-format mapping, stSelectPrinterSetting
' remembers the printer whose combo choices are on screen, so they are saved before the combos are
' refilled for a newly chosen printer and their stored indexes are restored. Save buttons write
' the current choices through SaveXMLPrinterSetting and stay disabled until a change handler
' enables them again.
Imports System
Imports System.Windows.Forms
Imports System.Xml
Imports myPDMStandard2013.cConstantes
Imports myPDMStandard2013
Imports System.Drawing.Printing

Partial Public Class frmDocPrintOptionSW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies each stored option into its control in a fixed order. The inner Try blocks around
    ''' NumericUpDown values catch values outside the control's Minimum to Maximum range, so one bad
    ''' number does not stop the rest from loading. Any other exception ends loading at that line
    ''' and is logged by the outer handler.
    ''' </summary>
    Private Sub GetSettings()
        Try
            swfcbViewOnly.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.ViewOnly
            swfcbRebuild.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.Rebuild
            swfcbZoomToFit.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.ZoomToFit
            swfcbPrintQuality.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintQuality
            swfcbPrintOutOfDate.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintOutOfDate
            Try
                ' A NumericUpDown throws when given a value outside its range; the exception is
                ' logged and the control keeps its previous value.
                swfnudWait.Value = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.WaitValue
                ' Keeps the displayed text in step with the value just assigned.
                swfnudWait.Text = swfnudWait.Value
            Catch ex As Exception
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try
            ' The printer names are restored by Text rather than by index. On a combo, a change of
            ' selection can raise the SelectedIndexChanged handlers further down, which reset the
            ' color checkboxes and enable the save buttons.
            swfcbPrintersListOne.Text = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintersListOne
            swfcbPrintersListThis.Text = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintersListThis
            swfcbPrinterForFormat.Text = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterForFormat
            swfcbPrintingType.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintingType
            Try
                swfnudNumberPrinting.Value = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.NumberPrinting
                swfnudNumberPrinting.Text = swfnudNumberPrinting.Value
            Catch ex As Exception
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            'Groupe que l'on imprime
            swfrbPrintAllSheets.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintAllSheets
            ' With the default AutoCheck, setting a radio button to True clears its siblings in
            ' the same container. If the stored flags disagree, the later assignment wins, and
            ' each change raises the CheckedChanged handlers that enable or disable the
            ' sheet-number box.
            swfrbPrintActiveSheet.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintActiveSheet
            swfrbPrintNumberSheet.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintNumberSheet
            ' The sheet-number text is restored even when its radio is off;
            ' swfrbPrintNumberSheet_CheckedChanged decides whether the box can be edited.
            swftbPrintNumberSheet.Text = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintValueNumberSheet
            'Groupe format
            swfrbPrintScaleAuto.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintScaleAuto
            swfrbPrintToFormat.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintToFormat
            ' An index outside -1 to Items.Count - 1 throws here. With no inner Try, the outer
            ' handler logs it and the options after this line are not loaded.
            swfcbPrintToFormat.SelectedIndex = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrintToFormatIndex
            swfcbReducePrinter.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.ReducePrinter
            'Groupe Printer
            swfrbManyPrinters.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.ManyPrinters
            swfrbOnlyOnePrinter.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.OnlyOnePrinter
            ' Assigned after swfcbPrintersListOne.Text, so the stored color choice overrides
            ' whatever the selection handler set from the printer's color support.
            swfcbPrinterColorOne.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterColorOne
            swfrbFitPageOne.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.FitPageOne
            swfrbCustomOne.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.CustomOne
            Try
                ' Unlike the other numeric values, an out-of-range scale is ignored here without
                ' being logged.
                swfnudScaleOne.Value = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.ScaleOne
                swfnudScaleOne.Text = swfnudScaleOne.Value
            Catch ex As Exception
            End Try
            swfrbHorizontalOne.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.HorizontalOne
            swfrbVerticalOne.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.VerticalOne
            swfrbAutoOne.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.AutoOne
            Try
                swfcbProperties.Checked = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.UpdateProperties
                'Récupération des propriétes à modifier
                If rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.UpdatePropertiesList IsNot Nothing Then
                    ' One row per pair: row 01 holds the first pair, as StoreData reads them back.
                    swfnudPropertiesCount.Value = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.UpdatePropertiesList.Count()
                    ' If Count is above the up-down's Maximum, the Value assignment throws, the
                    ' inner handler logs it and no property rows are filled.
                    swfnudPropertiesCount.Text = Convert.ToInt32(swfnudPropertiesCount.Value)
                    ' iCount is read back from the control, so the loop runs over exactly the
                    ' number of rows the up-down shows. For example, a list of 3 pairs fills rows
                    ' 01 to 03.
                    Dim iCount As Integer = Convert.ToInt32(swfnudPropertiesCount.Value)
                    swfnudPropertiesCount.Value = iCount
                    For k As Integer = 1 To iCount
                        ' creating a control name based on its index
                        DirectCast(GetControlByName("swftbPropertyName" + Format(k, "0#"), swfpGroupeProperties), TextBox).Text = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.UpdatePropertiesList.Item(k - 1)(0)
                        DirectCast(GetControlByName("swftbPropertyValue" + Format(k, "0#"), swfpGroupeProperties), TextBox).Text = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.UpdatePropertiesList.Item(k - 1)(1)
                    Next
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub
    ''' <summary>
    ''' Restores, for the printer shown in swfcbPrintersListFormat, the selected index of every
    ''' format combo. It reverses SavePrinterFormats, using the same "PrinterFormat" section, the
    ''' printer name as key and "&lt;combo name&gt;.SelectedIndex" as the entry, with "0" as the
    ''' default, which selects the placeholder item that
    ''' swfcbPrintersListFormat_SelectedIndexChanged puts first.
    ''' </summary>
    Private Sub ReadPrinterSettings()
        'Récupére les paramétres des imprimantes
        Dim stActualPrinter As String = Me.swfcbPrintersListFormat.Text
        Dim oThisControl As Control
        Dim oThisCombobox As ComboBox
        Dim xNode As XmlNode = Nothing
        ' Only the direct children of swfgbAllFormats are visited, the same set SavePrinterFormats
        ' writes, so reads and writes stay matched.
        For Each oThisControl In Me.swfgbAllFormats.Controls
            ' The exact type name is compared, so a class derived from ComboBox would be skipped.
            If oThisControl.GetType().Name = "ComboBox" Then
                oThisCombobox = CType(oThisControl, ComboBox)
                ' A stored index beyond the refilled item count throws. The exception propagates
                ' to swfcbPrintersListFormat_SelectedIndexChanged, which logs it and resets the
                ' cursor and progress bar.
                oThisCombobox.SelectedIndex = GetXMLPrinterSetting("PrinterFormat", stActualPrinter, oThisCombobox.Name & ".SelectedIndex", "0", xNode)
            End If
        Next
        xNode = Nothing
    End Sub
    ''' <summary>
    ''' An unchecked box (CheckState 0) disables every sibling in its parent except itself, so it
    ''' can still be checked again. Checked and Indeterminate both re-enable every sibling.
    ''' </summary>
    Private Sub EnableGroupeControls(oThisControl As System.Windows.Forms.CheckBox)
        Dim oControl As Control
        If oThisControl.CheckState = 0 Then
            For Each oControl In oThisControl.Parent.Controls
                If oControl IsNot oThisControl Then oControl.Enabled = False
            Next
        Else
            For Each oControl In oThisControl.Parent.Controls
                oControl.Enabled = True
            Next
        End If
    End Sub
    ''' <summary>
    ''' Translates the form and its toolbar, then sets the title to product name and version.
    ''' loadData replaces that title right after calling this method.
    ''' </summary>
    Private Sub TraductionsMain()
        Try
            myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            myPDMStandard.mcmyCAD.TraductionsForm(swftsToolsBarUp, Me, Nothing)

            'Titre en fonction de la version programme
            Me.Text = Application.ProductName + " v" + Application.ProductVersion
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("TraductionsMain")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the print dialog already set to the chosen printer's settings so its driver options
    ''' can be viewed. UseEXDialog selects the newer Windows dialog style. SelPrinterSettings is
    ''' local, so it ends with this method.
    ''' </summary>
    Private Sub swfbShowDriverOne_Click(sender As Object, e As EventArgs) Handles swfbShowDriverOne.Click
        Dim SelPrinterSettings As New PrinterSettings
        SelPrinterSettings.PrinterName = Me.swfcbPrintersListOne.Text
        Dim oPrintDialog As New PrintDialog
        oPrintDialog.PrinterSettings = SelPrinterSettings
        oPrintDialog.UseEXDialog = True
        oPrintDialog.ShowHelp = True
        oPrintDialog.ShowDialog()
        SelPrinterSettings = oPrintDialog.PrinterSettings
    End Sub

    Private Sub swfbShowDriverThis_Click(sender As Object, e As EventArgs) Handles swfbShowDriverThis.Click
        Dim SelPrinterSettings As New PrinterSettings
        SelPrinterSettings.PrinterName = Me.swfcbPrintersListThis.Text
        Dim oPrintDialog As New PrintDialog
        oPrintDialog.PrinterSettings = SelPrinterSettings
        oPrintDialog.UseEXDialog = True
        oPrintDialog.ShowHelp = True
        oPrintDialog.ShowDialog()
        SelPrinterSettings = oPrintDialog.PrinterSettings
    End Sub

    ''' <summary>
    ''' A printer name that PrinterSettings cannot resolve gives IsValid False, which disables the
    ''' driver button and clears the color checkbox. The save button is enabled in every case;
    ''' swfbSavePrinterSettingsThis_Click checks validity again before writing.
    ''' </summary>
    Private Sub swfcbPrintersListThis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbPrintersListThis.SelectedIndexChanged
        Try
            Dim SelPrinterSettings As New PrinterSettings
            SelPrinterSettings.PrinterName = Me.swfcbPrintersListThis.Text
            If SelPrinterSettings.IsValid = True Then
                swfbShowDriverThis.Enabled = True
                If SelPrinterSettings.SupportsColor = True Then
                    swfcbPrinterColorThis.Checked = True
                    swfcbPrinterColorThis.Enabled = True
                Else
                    swfcbPrinterColorThis.Checked = False
                    swfcbPrinterColorThis.Enabled = False
                End If
            Else
                swfbShowDriverThis.Enabled = False
                swfcbPrinterColorThis.Checked = False
                swfcbPrinterColorThis.Enabled = False
            End If
            swfbSavePrinterSettingsThis.Enabled = True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("swfcbPrintersListThis_SelectedIndexChanged")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' The sheet-number box and its label are editable only while this radio is checked.
    ''' </summary>
    Private Sub swfrbPrintNumberSheet_CheckedChanged(sender As Object, e As EventArgs) _
        Handles swfrbPrintNumberSheet.CheckedChanged
        swftbPrintNumberSheet.Enabled = swfrbPrintNumberSheet.Checked
        Label21.Enabled = swfrbPrintNumberSheet.Checked
    End Sub

    Private Sub swfrbPrintToFormat_CheckedChanged(sender As Object, e As EventArgs) _
        Handles swfrbPrintToFormat.CheckedChanged
        swfcbPrintToFormat.Enabled = swfrbPrintToFormat.Checked
        swfcbReducePrinter.Enabled = swfrbPrintToFormat.Checked
    End Sub

    Private Sub swfrbPrintScaleAuto_CheckedChanged(sender As Object, e As EventArgs) _
        Handles swfrbPrintScaleAuto.CheckedChanged
        ' The format controls depend only on swfrbPrintToFormat, so changes to this sibling radio
        ' reuse that handler to recompute them.
        swfrbPrintToFormat_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub swfrbPrintActiveSheet_CheckedChanged(sender As Object, e As EventArgs) _
        Handles swfrbPrintActiveSheet.CheckedChanged
        ' Both sibling radios route through the sheet-number handler so the text box follows
        ' swfrbPrintNumberSheet whichever radio changed.
        swfrbPrintNumberSheet_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub swfrbPrintAllSheets_CheckedChanged(sender As Object, e As EventArgs) _
        Handles swfrbPrintAllSheets.CheckedChanged
        swfrbPrintNumberSheet_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' swfMain_Load makes this form TopMost. It is lowered while the modal mapping dialog is open
    ''' and then restored. Only an OK result replaces rtcmTaskConfigMng with the manager returned by
    ''' the dialog.
    ''' </summary>
    Private Sub swfbMappingWidth_Click(sender As Object, e As EventArgs) Handles swfbMappingWidth.Click
        Dim oldTopMost as boolean = me.TopMost
        me.TopMost = false
        Dim bfrmMappingWidth As New frmMappingWidth(myPDMStandard, rtcmTaskConfigMng)
        If bfrmMappingWidth.ShowDialog() = DialogResult.OK Then
            rtcmTaskConfigMng = bfrmMappingWidth.getOptionsFormat
        End If
        bfrmMappingWidth.Dispose()
        bfrmMappingWidth = Nothing
        me.TopMost = oldTopMost
    End Sub

    Private Sub swfrbFitPageOne_CheckedChanged(sender As Object, e As EventArgs) _
        Handles swfrbFitPageOne.CheckedChanged
        ' A fixed scale applies only when the page is not fit to paper; the change also marks the
        ' settings as unsaved.
        If swfrbFitPageOne.Checked Then
            swfnudScaleOne.Enabled = False
        Else
            swfnudScaleOne.Enabled = True
        End If
        swfbSavePrinterSettingsOne.Enabled = True
    End Sub

    Private Sub swfrbFitPageThis_CheckedChanged(sender As Object, e As EventArgs) _
        Handles swfrbFitPageThis.CheckedChanged
        If swfrbFitPageThis.Checked Then
            swfnudScaleThis.Enabled = False
        Else
            swfnudScaleThis.Enabled = True
        End If
        swfbSavePrinterSettingsThis.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves the combo choices of the printer shown until now, refills all 19 format combos with
    ''' the new printer's paper sizes, and then restores that printer's saved choices. On the first
    ''' selection stSelectPrinterSetting is empty, so nothing is saved.
    ''' </summary>
    Private Sub swfcbPrintersListFormat_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles swfcbPrintersListFormat.SelectedIndexChanged
        Try
            If stSelectPrinterSetting <> "" Then
                SavePrinterFormats(stSelectPrinterSetting)
            End If

            Dim SelPrinterSettings As New PrinterSettings
            ' Updated before the paper sizes are checked. If the new printer has no paper sizes,
            ' the combos stay empty and the next printer change saves them for this printer as
            ' index -1 and format "-1".
            stSelectPrinterSetting = Me.swfcbPrintersListFormat.Text
            SelPrinterSettings.PrinterName = Me.swfcbPrintersListFormat.Text
            Dim stTitle As String
            Me.swfcbFormatA4.Items.Clear()
            Me.swfcbFormatA3.Items.Clear()
            Me.swfcbFormatA2.Items.Clear()
            Me.swfcbFormatA1.Items.Clear()
            Me.swfcbFormatA0.Items.Clear()
            Me.swfcbFormatA.Items.Clear()
            Me.swfcbFormatB.Items.Clear()
            Me.swfcbFormatC.Items.Clear()
            Me.swfcbFormatD.Items.Clear()
            Me.swfcbFormatE.Items.Clear()
            Me.swfcbFormatPart.Items.Clear()
            Me.swfcbFormatAssembly.Items.Clear()
            Me.swfcbFormatOther.Items.Clear()
            Me.swfcbFormatC1.Items.Clear()
            Me.swfcbFormatC2.Items.Clear()
            Me.swfcbFormatC3.Items.Clear()
            Me.swfcbFormatC4.Items.Clear()
            Me.swfcbFormatC5.Items.Clear()
            Me.swfcbFormatC6.Items.Clear()
            ' Returns before the wait cursor and progress bar are set, so there is nothing to
            ' reset.
            If SelPrinterSettings.PaperSizes.Count = 0 Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            'PBar
            tsspbJauge.Maximum = SelPrinterSettings.PaperSizes.Count
            tsspbJauge.Value = 0
            tsspbJauge.Visible = True
            Dim iPaperSize As Integer
            ' Index -1 adds the translated placeholder as item 0, so paper size i lands at combo
            ' index i + 1. For example, 3 paper sizes give 4 items, and the progress bar, with a
            ' maximum of 3, reaches 3.
            For iPaperSize = -1 To SelPrinterSettings.PaperSizes.Count - 1
                If iPaperSize = -1 Then
                    stTitle = myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg016")
                Else
                    Me.tsspbJauge.Value += 1
                    With SelPrinterSettings.PaperSizes.Item(iPaperSize)
                        ' The title ends with RawKind in parentheses, for example "A4 (9)".
                        ' SavePrinterFormats parses that number back from the last "(".
                        stTitle = .PaperName & " (" & .RawKind.ToString & ")"
                    End With
                End If

                Me.swfcbFormatA4.Items.Add(stTitle)
                Me.swfcbFormatA3.Items.Add(stTitle)
                Me.swfcbFormatA2.Items.Add(stTitle)
                Me.swfcbFormatA1.Items.Add(stTitle)
                Me.swfcbFormatA0.Items.Add(stTitle)
                Me.swfcbFormatA.Items.Add(stTitle)
                Me.swfcbFormatB.Items.Add(stTitle)
                Me.swfcbFormatC.Items.Add(stTitle)
                Me.swfcbFormatD.Items.Add(stTitle)
                Me.swfcbFormatE.Items.Add(stTitle)
                Me.swfcbFormatPart.Items.Add(stTitle)
                Me.swfcbFormatAssembly.Items.Add(stTitle)
                Me.swfcbFormatOther.Items.Add(stTitle)
                Me.swfcbFormatC1.Items.Add(stTitle)
                Me.swfcbFormatC2.Items.Add(stTitle)
                Me.swfcbFormatC3.Items.Add(stTitle)
                Me.swfcbFormatC4.Items.Add(stTitle)
                Me.swfcbFormatC5.Items.Add(stTitle)
                Me.swfcbFormatC6.Items.Add(stTitle)
            Next

            ' Runs only after the combos are refilled, so the restored indexes apply to the new
            ' list.
            ReadPrinterSettings()
            tsspbJauge.Visible = False
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("swfcbPrintersListFormat_SelectedIndexChanged")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            ' Hides the progress bar and restores the cursor even when the refill fails partway.
            tsspbJauge.Visible = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub swfMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        myPDMStandard.myCAD_WriteInLog("Close application")
    End Sub

    ''' <summary>
    ''' The references are stored before TraductionsMain because it and the calls after it use
    ''' myPDMStandard. Returns False after logging when any step throws, so the caller can decline
    ''' to show the form.
    ''' </summary>
    Public Function loadData(_myPDMStandard As myPDMStandard2013.Standard, _rtcmTaskConfigMng As DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)) As Boolean
        Try
            myPDMStandard = _myPDMStandard
            rtcmTaskConfigMng = _rtcmTaskConfigMng

            TraductionsMain()

            ' Replaces the product-and-version title set by TraductionsMain with the translated
            ' title.
            Me.Text = myPDMStandard.mcmyCAD.Traduction("frmDocPrintOptionSW.swftTitle.Title")
            Me.swftTitle.mcTitle = myPDMStandard.mcmyCAD.Traduction("frmDocPrintOptionSW.swftTitle.Title")

            ' Lecture de la configuration sauvegardée
            FillList()
            ' Called after FillList; the SelectedIndex it sets on swfcbPrintToFormat needs that
            ' combo to already hold items.
            GetSettings()

            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("loadData")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sizes the tab control to fill Panel2 and keeps the form above other windows. Any exception
    ''' during layout is ignored.
    ''' </summary>
    Private Sub swfMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            'Dimensionneur des différents groupes
            swftcScreens.Top = 0
            swftcScreens.Left = 3
            swftcScreens.Width = Panel2.Width - 5
            swftcScreens.Height = Panel2.Height + 20
            Me.Cursor = Windows.Forms.Cursors.Default
            Me.TopMost = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same TopMost handling as swfbMappingWidth_Click. The dialog is closed and disposed whether
    ''' or not it returned OK.
    ''' </summary>
    Private Sub swfbMappingFormats_Click(sender As Object, e As EventArgs) Handles swfbMappingFormats.Click
        Dim oldTopMost as boolean = me.TopMost
        Dim bfrmMapping As New frmMappingSizes(myPDMStandard, rtcmTaskConfigMng)
        me.TopMost = false
        If bfrmMapping.ShowDialog() = DialogResult.OK Then
            rtcmTaskConfigMng = bfrmMapping.getOptionsFormat
        End If
        bfrmMapping.Close()
        bfrmMapping.Dispose()
        bfrmMapping = Nothing
        me.TopMost = oldTopMost
    End Sub
    ''' <summary>
    ''' Writes two entries per direct child combo, under the given printer section: its
    ''' SelectedIndex and the paper RawKind taken from its text. For "A4 (9)", InStrRev finds "(" at
    ''' position 4, Mid from 5 gives "9)", and dropping the last character leaves "9".
    ''' </summary>
    Private Sub SavePrinterFormats(stSection As String)
        Try
            myPDMStandard.myCAD_WriteInLog("Save printer formats")
            Dim oThisControl As Control
            Dim oThisCombobox As ComboBox
            Dim stValue As String
            Dim iPos As Integer

            For Each oThisControl In Me.swfgbAllFormats.Controls
                If oThisControl.GetType().Name = "ComboBox" Then
                    oThisCombobox = CType(oThisControl, ComboBox)
                    iPos = InStrRev(oThisCombobox.Text, "(")
                    If iPos > 0 Then
                        stValue = Mid(oThisCombobox.Text, iPos + 1)
                        stValue = Mid(stValue, 1, Len(stValue) - 1)
                    Else
                        ' The placeholder item and an empty combo have no parenthesis, so their
                        ' format is stored as "-1".
                        stValue = "-1"
                    End If

                    SaveXMLPrinterSetting("PrinterFormat", stSection, oThisCombobox.Name & ".SelectedIndex", oThisCombobox.SelectedIndex.ToString)
                    SaveXMLPrinterSetting("PrinterFormat", stSection, oThisCombobox.Name & ".Format", stValue)
                End If
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("swfbSavePrinterFormats_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swfcbPrintersListOne_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbPrintersListOne.SelectedIndexChanged
        Try
            Dim SelPrinterSettings As New PrinterSettings
            SelPrinterSettings.PrinterName = Me.swfcbPrintersListOne.Text
            If SelPrinterSettings.IsValid = True Then
                swfbShowDriverOne.Enabled = True
                If SelPrinterSettings.SupportsColor = True Then
                    swfcbPrinterColorOne.Checked = True
                    swfcbPrinterColorOne.Enabled = True
                Else
                    swfcbPrinterColorOne.Checked = False
                    swfcbPrinterColorOne.Enabled = False
                End If
            Else
                swfbShowDriverOne.Enabled = False
                swfcbPrinterColorOne.Checked = False
                swfcbPrinterColorOne.Enabled = False
            End If
            swfbSavePrinterSettingsOne.Enabled = True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the two printer-mode radios opposite: checking one clears the other, and if this one
    ''' ends unchecked the other is checked.
    ''' </summary>
    Private Sub swfrbOnlyOnePrinter_Click(sender As Object, e As EventArgs) Handles swfrbOnlyOnePrinter.Click
        If swfrbOnlyOnePrinter.Checked Then
            swfrbManyPrinters.Checked = False
        Else
            swfrbManyPrinters.Checked = True
        End If
    End Sub

    Private Sub swfrbManyPrinters_Click(sender As Object, e As EventArgs) Handles swfrbManyPrinters.Click
        If swfrbManyPrinters.Checked Then
            swfrbOnlyOnePrinter.Checked = False
        Else
            swfrbOnlyOnePrinter.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the single-printer choices to the "PrinterOne" entry of the "Settings" section. A
    ''' printer name that PrinterSettings reports as invalid shows a translated warning and saves
    ''' nothing. After saving, the button stays disabled until a change handler enables it.
    ''' </summary>
    Private Sub swfbSavePrinterSettingsOne_Click(sender As Object, e As EventArgs) Handles swfbSavePrinterSettingsOne.Click
        Dim SelPrinterSettings As New PrinterSettings
        SelPrinterSettings.PrinterName = Me.swfcbPrintersListOne.Text

        If (SelPrinterSettings Is Nothing) Then
            MsgBox(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg002"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If SelPrinterSettings.IsValid = False Then
            MsgBox(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg002"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The ".CheckState" keys for the two radio buttons store their Checked booleans, and the
        ' scale is stored as the up-down's Value.
        SaveXMLPrinterSetting("Settings", "PrinterOne", "swfcbPrintersListOne.Text", swfcbPrintersListOne.Text)
        SaveXMLPrinterSetting("Settings", "PrinterOne", "swfcbPrinterColorOne.CheckState", swfcbPrinterColorOne.CheckState)
        SaveXMLPrinterSetting("Settings", "PrinterOne", "swfrbFitPageOne.CheckState", swfrbFitPageOne.Checked)
        SaveXMLPrinterSetting("Settings", "PrinterOne", "swfrbCustomOne.CheckState", swfrbCustomOne.Checked)
        SaveXMLPrinterSetting("Settings", "PrinterOne", "swfnudScaleOne.Value", swfnudScaleOne.Value)
        SaveXMLPrinterSetting("Settings", "PrinterOne", "swfrbHorizontalOne.Checked", swfrbHorizontalOne.Checked)
        SaveXMLPrinterSetting("Settings", "PrinterOne", "swfrbVerticalOne.Checked", swfrbVerticalOne.Checked)
        SaveXMLPrinterSetting("Settings", "PrinterOne", "swfrbAutoOne.Checked", swfrbAutoOne.Checked)
        swfbSavePrinterSettingsOne.Enabled = False
    End Sub

    Private Sub swfbSavePrinterSettingsThis_Click(sender As Object, e As EventArgs) Handles swfbSavePrinterSettingsThis.Click
        Dim SelPrinterSettings As New PrinterSettings
        ' The section is the format chosen in swfcbPrinterForFormat, so each format keeps its own
        ' printer, color, scale and orientation entries.
        Dim stSection As String = Me.swfcbPrinterForFormat.Text
        SelPrinterSettings.PrinterName = Me.swfcbPrintersListThis.Text
        If (SelPrinterSettings Is Nothing) Then
            MsgBox(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg002"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If SelPrinterSettings.IsValid = False Then
            MsgBox(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg002"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        SaveXMLPrinterSetting("Settings", stSection, "swfcbPrintersListThis.Text", swfcbPrintersListThis.Text)
        SaveXMLPrinterSetting("Settings", stSection, "swfcbPrinterColorThis.CheckState", swfcbPrinterColorThis.CheckState)
        SaveXMLPrinterSetting("Settings", stSection, "swfrbFitPageThis.CheckState", swfrbFitPageThis.Checked)
        SaveXMLPrinterSetting("Settings", stSection, "swfrbCustomThis.CheckState", swfrbCustomThis.Checked)
        SaveXMLPrinterSetting("Settings", stSection, "swfnudScaleThis.Value", swfnudScaleThis.Value)
        SaveXMLPrinterSetting("Settings", stSection, "swfrbHorizontalThis.Checked", swfrbHorizontalThis.Checked)
        SaveXMLPrinterSetting("Settings", stSection, "swfrbVerticalThis.Checked", swfrbVerticalThis.Checked)
        SaveXMLPrinterSetting("Settings", stSection, "swfrbAutoThis.Checked", swfrbAutoThis.Checked)
        swfbSavePrinterSettingsThis.Enabled = False
    End Sub

End Class

' Lets the user set printer and paper options per drawing format and build a numbered list of
' property rows. Printer settings live in an XML document that is kept as a MemoryStream on the
' task configuration. SaveXMLPrinterSetting reloads that stream, finds or creates the element at
' root/section[@name=key]/name, writes the value and replaces the stream. GetXMLPrinterSetting
' reads the same path and falls back to a caller default; its optional ByRef root lets several
' reads share one parse. Property rows are cloned from the row-01 designer controls, and each
' row's "+" button reaches ShowProperty, which appends a token to that row's value box.
Imports System.IO
Imports myPDMStandard2013
Imports System.Xml

Partial Public Class frmDocPrintOptionSW
    Inherits System.Windows.Forms.Form

    ' --- Variables globales ---

    Public Enum enFormatSize As Integer
        ''' <summary>
        ''' Values are consecutive from 1 to 19, with Other sitting between the letter sizes and
        ''' C1–C6, so numeric order does not group sizes by family.
        ''' </summary>
        A4 = 1
        A3 = 2
        A2 = 3
        A1 = 4
        A0 = 5
        A = 6
        B = 7
        C = 8
        D = 9
        E = 10
        Other = 11
        C1 = 12
        C2 = 13
        C3 = 14
        C4 = 15
        C5 = 16
        C6 = 17
        Part = 18
        Assembly = 19
    End Enum

    ''' <summary>
    ''' Pairs a file path with free comment text.
    ''' </summary>
    Private Structure oInfos
        Dim stPath As String
        Dim stComments As String
    End Structure

    ''' <summary>
    ''' Reloads every "This" printer control from the settings stored under the format name just
    ''' chosen. Each read passes the control's current value as the default, so a missing entry
    ''' leaves that control unchanged. Any exception is swallowed silently, and the controls after
    ''' the failing line keep their old values.
    ''' </summary>
    Private Sub swfcbPrinterForFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbPrinterForFormat.SelectedIndexChanged
        Dim stCriteria As String = swfcbPrinterForFormat.Text
        Try
            Dim xmlRootNode As XmlNode = Nothing

            ' The first call parses the settings stream and returns the root through the ByRef
            ' argument; the later calls reuse that root instead of parsing again.
            swfcbPrintersListThis.Text = GetXMLPrinterSetting("Settings", stCriteria, "swfcbPrintersListThis.Text", swfcbPrintersListThis.Text, xmlRootNode)
            ' CheckState round-trips as its integer text, e.g. Checked is "1", and CInt turns it
            ' back into the enum value.
            swfcbPrinterColorThis.CheckState = CInt(GetXMLPrinterSetting("Settings", stCriteria, "swfcbPrinterColorThis.CheckState", CStr(swfcbPrinterColorThis.CheckState), xmlRootNode))

            ' The stored key says CheckState but holds the Boolean Checked value as "True" or
            ' "False". Keys must match the text used when saving, character for character.
            swfrbFitPageThis.Checked = CBool(GetXMLPrinterSetting("Settings", stCriteria, "swfrbFitPageThis.CheckState", swfrbFitPageThis.Checked, xmlRootNode))
            ' If these two radio buttons share a container, setting one to True clears the other,
            ' so this later assignment decides the result when both stored values are True.
            swfrbCustomThis.Checked = CBool(GetXMLPrinterSetting("Settings", stCriteria, "swfrbCustomThis.CheckState", swfrbCustomThis.Checked, xmlRootNode))

            ' Prefixing "0" leaves the number unchanged (75 becomes "075", still 75 for CDec). A
            ' stored value outside the control's Minimum or Maximum throws, and the rest of this
            ' handler is skipped.
            swfnudScaleThis.Value = CDec(GetXMLPrinterSetting("Settings", stCriteria, "swfnudScaleThis.Value", "0" & swfnudScaleThis.Value, xmlRootNode))
            swfnudScaleThis.Text = swfnudScaleThis.Value

            swfrbHorizontalThis.Checked = CBool(GetXMLPrinterSetting("Settings", stCriteria, "swfrbHorizontalThis.Checked", swfrbHorizontalThis.Checked, xmlRootNode))
            swfrbVerticalThis.Checked = CBool(GetXMLPrinterSetting("Settings", stCriteria, "swfrbVerticalThis.Checked", swfrbVerticalThis.Checked, xmlRootNode))
            swfrbAutoThis.Checked = CBool(GetXMLPrinterSetting("Settings", stCriteria, "swfrbAutoThis.Checked", swfrbAutoThis.Checked, xmlRootNode))


            ' Loading a format counts as a change, so the save button is enabled even if nothing
            ' is edited afterwards.
            swfbSavePrinterSettingsThis.Enabled = True
            ' Drops the cached root so the next format change parses the current stream again.
            xmlRootNode = Nothing
        Catch ex As System.Exception
        End Try
    End Sub


    ''' <summary>
    ''' Only-one-printer mode disables GroupBox14, and the opposite choice enables it again.
    ''' </summary>
    Private Sub swfrbOnlyOnePrinter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbOnlyOnePrinter.CheckedChanged
        If swfrbOnlyOnePrinter.Checked Then
            GroupBox14.Enabled = False
        Else
            GroupBox14.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Many-printers mode disables the single-printer groups and their save button. This handler
    ''' and the one above are driven by opposite radio buttons.
    ''' </summary>
    Private Sub swfrbManyPrinters_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbManyPrinters.CheckedChanged
        If swfrbManyPrinters.Checked Then
            GroupBox8.Enabled = False
            GroupBox9.Enabled = False
            GroupBox10.Enabled = False
            swfbSavePrinterSettingsOne.Enabled = False
        Else
            GroupBox8.Enabled = True
            GroupBox9.Enabled = True
            GroupBox10.Enabled = True
            swfbSavePrinterSettingsOne.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Adds the full path of every .slddrw file, matched without regard to case, under stFolder to
    ''' clDrawings. It goes depth-first: a folder's files come first, then each subfolder in turn. A
    ''' folder that cannot be listed is logged and skipped. Because each recursive call has its own
    ''' Try, the parent still goes on to its remaining subfolders.
    ''' </summary>
    Private Sub GetDrawInFolder(ByVal stFolder As String, ByRef clDrawings As Collection)
        Try
            Dim stDrawings() As String = Directory.GetFiles(stFolder)
            Dim stFolders() As String = Directory.GetDirectories(stFolder)
            ' Pumps window messages once per folder so the UI stays responsive during a deep scan.
            System.Windows.Forms.Application.DoEvents()
            For Each stFile As String In stDrawings
                If Path.GetExtension(stFile).ToLower = ".slddrw" Then
                    clDrawings.Add(stFile)
                End If
            Next
            For Each stDir As String In stFolders
                GetDrawInFolder(stDir, clDrawings)
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("GetDrawInFolder", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Maps each toolbar button to a tab index: 0 for printers, 1 for formats, 2 for options.
    ''' </summary>
    Private Sub tsSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPrinters.Click, tsFormats.Click, tsOptions.Click
        Dim stName As String = CType(sender, ToolStripButton).Name
        Select Case stName
            Case "tsPrinters"
                swftcScreens.SelectTab(0)
            Case "tsFormats"
                swftcScreens.SelectTab(1)
            Case "tsOptions"
                swftcScreens.SelectTab(2)
                ' Re-syncs the properties panel with its checkbox each time the options tab is
                ' shown.
                UserPanel1.Expand = swfcbProperties.Checked
        End Select
    End Sub

    ''' <summary>
    ''' Any edit to a "One" option marks the single-printer settings as unsaved by enabling their
    ''' save button; the handlers below do the same.
    ''' </summary>
    Private Sub swfnudScaleOne_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfnudScaleOne.ValueChanged
        swfbSavePrinterSettingsOne.Enabled = True
    End Sub

    Private Sub swfrbHorizontalOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbAutoOne.CheckedChanged, swfrbVerticalOne.CheckedChanged, swfrbHorizontalOne.CheckedChanged
        swfbSavePrinterSettingsOne.Enabled = True
    End Sub

    Private Sub swfrbCustomOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbCustomOne.CheckedChanged
        swfbSavePrinterSettingsOne.Enabled = True
    End Sub

    Private Sub swfcbPrinterColorOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbPrinterColorOne.CheckedChanged
        swfbSavePrinterSettingsOne.Enabled = True
    End Sub

    ''' <summary>
    ''' Same pattern for the per-format "This" settings and their save button.
    ''' </summary>
    Private Sub swfcbPrinterColorThis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbPrinterColorThis.CheckedChanged
        swfbSavePrinterSettingsThis.Enabled = True
    End Sub
    Private Sub swfnudScaleThis_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfnudScaleThis.ValueChanged
        swfbSavePrinterSettingsThis.Enabled = True
    End Sub
    Private Sub swfrbHorizontalThis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbHorizontalThis.CheckedChanged, swfrbVerticalThis.CheckedChanged, swfrbAutoThis.CheckedChanged
        swfbSavePrinterSettingsThis.Enabled = True
    End Sub
    Public Sub SaveXMLPrinterSetting(ByVal stSection As String, ByVal stKey As String, ByVal stName As String, ByVal stValue As String)
        Try
            Dim xmlXMLDocument As New XmlDocument
            Dim xmlRootNode As XmlNode

            If rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterSetting IsNot Nothing Then ' if settings already exist, load them into the document
                ' A previous read leaves the stream at its end, so it is rewound before Load.
                rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterSetting.Position = 0
                xmlXMLDocument.Load(rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterSetting)
                xmlRootNode = xmlXMLDocument.DocumentElement
            Else ' Create the Primary XML Node if it doesn't exist
                ' On the first save the document gets an "XML" root whose Type attribute names the
                ' application.
                xmlRootNode = xmlXMLDocument.CreateNode(Xml.XmlNodeType.Element, "XML", "")
                xmlXMLDocument.AppendChild(xmlRootNode)

                Dim xmlnewAttribute As XmlAttribute
                xmlnewAttribute = xmlXMLDocument.CreateAttribute("Type")
                xmlnewAttribute.Value = "Settings " & Application.ProductName
                xmlRootNode.Attributes.Append(xmlnewAttribute)
            End If

            Dim xmlChildNode As XmlNode
            If stKey <> "" Then
                ' stKey is placed inside single quotes in XPath, so a key containing an apostrophe
                ' makes the expression invalid; the error is logged. Matching here is
                ' case-sensitive.
                xmlChildNode = xmlRootNode.SelectSingleNode(stSection & "[@name='" & stKey & "']")
                If xmlChildNode Is Nothing Then ' Create the Settings XML Node inside the Primary XML Node
                    xmlChildNode = xmlXMLDocument.CreateElement(stSection)
                    Dim xmlnewAttribute As XmlAttribute
                    xmlnewAttribute = xmlXMLDocument.CreateAttribute("name")
                    xmlnewAttribute.Value = stKey
                    xmlChildNode.Attributes.Append(xmlnewAttribute)
                    xmlRootNode.AppendChild(xmlChildNode)
                End If
            Else
                xmlChildNode = xmlRootNode
            End If

            ' stName is used both as an XPath and as an element name, so it must be a valid XML
            ' name; dotted names like the control keys are allowed.
            Dim xmlEndNode As XmlNode = xmlChildNode.SelectSingleNode(stName)
            If xmlEndNode Is Nothing Then
                xmlEndNode = xmlXMLDocument.CreateNode(Xml.XmlNodeType.Element, stName, "")
                xmlChildNode.AppendChild(xmlEndNode)
            End If
            xmlEndNode.InnerText = stValue

            ' A new stream replaces the old one on every save and is rewound so the next reader
            ' starts at the beginning.
            Dim newXMLStream As New MemoryStream
            xmlXMLDocument.Save(newXMLStream)
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterSetting = newXMLStream
            rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterSetting.Position = 0
        Catch ex As System.Exception
            myPDMStandard.myCAD_WriteInLog("SaveXMLPrinterSetting", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

            ' Show Log 
            swftTitle.mcShowLog = True
        End Try
    End Sub

    Public Function GetXMLPrinterSetting(ByVal stSection As String, ByVal stKey As String, ByVal stName As String, Optional ByVal stValue As String = "", Optional ByRef xmlRootNode As XmlNode = Nothing) As String
        Try
            Dim xmlXMLDocument As New XmlDocument

            If xmlRootNode Is Nothing Then
                If rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterSetting IsNot Nothing Then ' if settings already exist, load them into the document
                    Dim xmlstream As System.IO.Stream = rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.PrinterSetting
                    xmlstream.Position = 0
                    xmlXMLDocument.Load(xmlstream)
                    xmlRootNode = xmlXMLDocument.DocumentElement
                Else
                    Return stValue
                End If
            End If

            ' Makes key lookup case-insensitive: a key of "a3" becomes the stored "A3" before the
            ' XPath runs. The scan looks only at "Settings" elements, whatever stSection is. When
            ' several names differ only in case, the last one wins. A Settings element without a
            ' name attribute throws here, so the call returns "".
            For Each xmlChildNode As XmlNode In xmlRootNode.ChildNodes
                If xmlChildNode.Name = "Settings" Then
                    If xmlChildNode.Attributes("name").Value.ToLower = stKey.ToLower Then
                        stKey = xmlChildNode.Attributes("name").Value
                    End If
                End If
            Next

            Dim xmlSectionNode As XmlNode
            If stKey <> "" Then
                xmlSectionNode = xmlRootNode.SelectSingleNode(stSection & "[@name='" & stKey & "']")
                If xmlSectionNode Is Nothing Then Return stValue
            Else
                xmlSectionNode = xmlRootNode
            End If

            Dim xmlChildNode1 As XmlNode = xmlSectionNode.SelectSingleNode(stName)
            If xmlChildNode1 Is Nothing Then Return stValue
            stValue = xmlChildNode1.InnerText

            Return stValue
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("GetXMLPrinterSetting", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

            ' Show Log 
            swftTitle.mcShowLog = True

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Searches only the direct children of oControl, not nested containers. It returns the first
    ''' control whose name matches exactly, or Nothing.
    ''' </summary>
    Public Function GetControlByName(ByVal stName As String, ByVal oControl As Control) As Control
        For Each childcontrol As Control In oControl.Controls
            If childcontrol.Name = stName Then Return childcontrol
        Next
        Return Nothing
    End Function

    Private Sub swfbOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOk.Click

        ' Format settings are saved only when a printer setting has been selected; the dialog then
        ' closes with OK either way.
        If stSelectPrinterSetting <> "" Then Me.SavePrinterFormats(stSelectPrinterSetting)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub swfbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#Region "Property"
    ''' <summary>
    ''' Enables the property controls grouped under the checkbox and expands or collapses the panel
    ''' to match.
    ''' </summary>
    Private Sub swfcbProperties_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbProperties.CheckedChanged
        Me.EnableGroupeControls(swfcbProperties)
        UserPanel1.Expand = swfcbProperties.Checked
    End Sub

    ''' <summary>
    ''' Keeps the number of property rows equal to the spinner value. Rows are identified by the
    ''' two-digit suffix of each control name, and row 01 is the designer template, which is never
    ''' removed. For example, going from 5 to 3 disposes every control ending in 04 or 05. Going
    ''' from 3 to 5 creates rows 04 and 05, placed 90 and 120 pixels below row 01.
    ''' </summary>
    Private Sub swfnudPropertiesCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfnudPropertiesCount.ValueChanged
        Dim swPanel As Panel = swfpGroupeProperties
        Dim swControl As Control
        Dim stNo As String
        Dim clNo As New Collection

        Dim iNo As Integer
        Dim iIncrement As Integer = 30 ' Pas de décalage des controls

        Try
            ' Controls to remove are collected first, because disposing one removes it from
            ' swPanel.Controls, which would break the enumeration.
            For Each swControl In swPanel.Controls
                stNo = Strings.Right(swControl.Name, 2)
                ' Names whose last two characters are not numeric are never removed, and the
                ' two-character suffix limits rows to 99.
                If IsNumeric(stNo) = True AndAlso CInt(stNo) > swfnudPropertiesCount.Value Then
                    clNo.Add(swControl)
                End If
            Next
            For iNo = 1 To clNo.Count
                swControl = clNo(iNo)
                swControl.Dispose()
            Next

            If swfnudPropertiesCount.Value > 1 Then
                For iNo = 2 To swfnudPropertiesCount.Value

                    ' A row is created only if its name box is missing, so rows that already exist
                    ' keep their typed text.
                    If GetControlByName("swftbPropertyName" & Format(iNo, "0#"), swPanel) Is Nothing Then

                        ' With As New, each variable in the list gets its own new instance.
                        Dim swftb, swftbv As New TextBox
                        Dim swfcb As New CheckBox
                        Dim swflIt, swflEg As New Label
                        Dim swfb As New Button

                        swftb.Visible = False
                        swftb.Name = "swftbPropertyName" & Format(iNo, "0#")
                        swftb.Parent = swPanel
                        swftb.Top = Me.swftbPropertyName01.Top + (iIncrement * (iNo - 1))
                        swftb.Left = swftbPropertyName01.Left
                        swftb.Width = swftbPropertyName01.Width
                        swftb.Anchor = swftbPropertyName01.Anchor
                        swftb.Visible = True

                        swftbv.Visible = False
                        swftbv.Name = "swftbPropertyValue" & Format(iNo, "0#")
                        swftbv.Parent = swPanel
                        swftbv.Top = Me.swftbPropertyValue01.Top + (iIncrement * (iNo - 1))
                        swftbv.Left = swftbPropertyValue01.Left
                        swftbv.Width = swftbPropertyValue01.Width
                        swftbv.Anchor = swftbPropertyValue01.Anchor
                        swftbv.Visible = True


                        swflIt.Visible = False
                        swflIt.Name = "swflItem" & Format(iNo, "0#")
                        swflIt.Parent = swPanel
                        swflIt.Top = Me.swflItem01.Top + (iIncrement * (iNo - 1))
                        swflIt.Left = swflItem01.Left
                        swflIt.Width = swflItem01.Width
                        swflIt.Anchor = swflItem01.Anchor
                        swflIt.Font = swflItem01.Font
                        swflIt.ForeColor = swflItem01.ForeColor
                        swflIt.Text = CStr(iNo)
                        swflIt.TextAlign = Me.swflItem01.TextAlign
                        swflIt.Visible = True

                        swflEg.Visible = False
                        swflEg.Name = "swflEgality" & Format(iNo, "0#")
                        swflEg.Parent = swPanel
                        swflEg.Top = Me.swflEgality01.Top + (iIncrement * (iNo - 1))
                        swflEg.Left = swflEgality01.Left
                        swflEg.Width = swflEgality01.Width
                        swflEg.Anchor = swflEgality01.Anchor
                        swflEg.Font = swflEgality01.Font
                        swflEg.ForeColor = swflEgality01.ForeColor
                        swflEg.Text = "="
                        swflEg.Visible = True

                        swfb.Visible = False
                        swfb.Name = "swfbPropertyAuto" & Format(iNo, "0#")
                        swfb.Parent = swPanel
                        swfb.Top = Me.swfbPropertyAuto01.Top + (iIncrement * (iNo - 1))
                        swfb.Left = swfbPropertyAuto01.Left
                        swfb.Width = swfbPropertyAuto01.Width
                        swfb.Anchor = swfbPropertyAuto01.Anchor
                        swfb.Font = swfbPropertyAuto01.Font
                        swfb.Text = "+"
                        swfb.FlatStyle = Windows.Forms.FlatStyle.System
                        swfb.Visible = True

                        ' The wrapper's WithEvents field subscribes to the new button's Click. The
                        ' button's event then holds a reference to the wrapper, so it stays alive
                        ' as long as the button does.
                        Dim oButton As New EventsButton(Me)
                        oButton.swEventsButton = swfb

                    End If
                Next

                swPanel.Refresh()

            End If

        Catch ex As System.Exception
            myPDMStandard.myCAD_WriteInLog("swfnudPropertiesCount_ValueChanged", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

            ' Show Log 
            swftTitle.mcShowLog = True
        End Try
    End Sub

    ''' <summary>
    ''' Routes clicks from buttons created at run time to the owning form's ShowProperty, since
    ''' those buttons cannot use a Handles clause.
    ''' </summary>
    Public Class EventsButton
        Public WithEvents swEventsButton As Button
        Private oform As frmDocPrintOptionSW

        Public Sub New(ByVal _oform As frmDocPrintOptionSW)
            oform = _oform
        End Sub
        Private Sub oButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swEventsButton.Click
            oform.ShowProperty(CType(sender, Control))
        End Sub
    End Class

    Public Sub ShowProperty(ByVal oButton As Control)
        Try
            Dim stNo As String = Strings.Right(oButton.Name, 2)
            Dim swftbv As TextBox = CType(GetControlByName("swftbPropertyValue" & stNo, oButton.Parent), TextBox)
            Dim stSeparator As String
            Dim bTopMost As Boolean

            ' TopMost is turned off while the picker is open so the dialog can appear above this
            ' form, then restored.
            bTopMost = Me.TopMost
            Dim frProperty As New frmProperty(myPDMStandard)
            Me.TopMost = False
            frProperty.ShowDialog()
            Me.TopMost = bTopMost
            ' A non-null Tag on the picker is taken as a cancel, and nothing is appended.
            If frProperty.Tag IsNot Nothing Then
                frProperty.Close()
                Exit Sub
            End If

            If swftbv.Text = "" Then stSeparator = "" Else stSeparator = "&"
            If frProperty.swfrbValue.Checked And frProperty.swftbValue.Text <> "" Then
                swftbv.Text &= stSeparator & frProperty.swftbValue.Text
            ElseIf frProperty.swfrbProperty.Checked And frProperty.swfrbProperty.Text <> "" Then
                swftbv.Text &= stSeparator & "$" & frProperty.swftbProperty.Text
            ElseIf frProperty.swfrbSolidWorks.Checked And frProperty.swfrbSolidWorks.Text <> "" Then
                swftbv.Text &= stSeparator & Chr(34) & frProperty.swfcbSolidWorks.Text & "@SolidWorks" & Chr(34)
            ElseIf frProperty.swfrbWindows.Checked And frProperty.swfrbWindows.Text <> "" Then
                Dim iIndexProperty As String = Format(frProperty.swfcbWindows.SelectedIndex + 1, "0#") ' format Index
                swftbv.Text &= stSeparator & Chr(34) & iIndexProperty & "-" & frProperty.swfcbWindows.Text & "@Windows" & Chr(34)
            End If
            frProperty.Close()
        Catch ex As System.Exception
            myPDMStandard.myCAD_WriteInLog("ShowProperty", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

            ' Show Log 
            swftTitle.mcShowLog = True
        End Try
    End Sub

    ''' <summary>
    ''' The designer-made row-01 button is wired directly with Handles, so it does not need an
    ''' EventsButton wrapper.
    ''' </summary>
    Private Sub swfbPropertyAuto01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbPropertyAuto01.Click
        Me.ShowProperty(CType(sender, Control))
    End Sub

#End Region

End Class

' Edits a DocPublicationTaskConfigData held by a DocPublicationTaskConfigurationManagement.
' LoadData parses the option string and copies its flags into the check boxes, and StoreData
' copies the check boxes back and serializes the result. The option and format dialogs replace the
' manager with the one they return on OK, while the rule dialog edits its lstExportPath in place.
' The rule and delete handlers read TaskConfigMng.Configuration, so LoadData must have run before
' them. The rules list box is rebuilt from lstExportPath after each change, so its indexes stay
' those of the list.
Imports System.Windows.Forms

Namespace DocPublication

    ''' <summary>
    ''' The publication options page that the task and task-action dialogs host: the tools to
    ''' generate with, the run on the explorer, the context-menu entry, the output rules, and
    ''' buttons to the option dialog of each tool (swffOptionPDF) and to the format lists.
    ''' LoadData/StoreData read and write the task's option string.
    ''' </summary>
    Public Class ucDocPublicationOptions
        Inherits UserControl

        Public Property PathAddins As String
        ''' <summary>
        ''' Passed to the option dialog as DocBundleTask.
        ''' </summary>
        Public Property DocBundle As Boolean
        Public Property TaskAction As Boolean

        Public ToolTip As New ToolTip()
        Public WithEvents cbUseExplorer As New CheckBox With {.Name = "cbUseExplorer", .Text = "Run on the explorer", .AutoSize = True}
        Friend WithEvents swcbGenerateSW As New CheckBox With {.Name = "swcbGenerateSW", .Text = "SOLIDWORKS", .AutoSize = True}
        Friend WithEvents swcbGenerateOffice As New CheckBox With {.Name = "swcbGenerateOffice", .Text = "Office", .AutoSize = True}
        Friend WithEvents swcbGenerateDrafsight As New CheckBox With {.Name = "swcbGenerateDrafsight", .Text = "DWG/DXF", .AutoSize = True}
        Friend WithEvents swcbGenerateEdrawings As New CheckBox With {.Name = "swcbGenerateEdrawings", .Text = "eDrawings", .AutoSize = True}
        Friend WithEvents swcbAddMenuEntry As New CheckBox With {.Name = "swcbAddMenuEntry", .Text = "Context menu", .AutoSize = True}
        Friend WithEvents swtbNameMenuEntry As New TextBox With {.Name = "swtbNameMenuEntry", .Width = 200}
        ''' <summary>
        ''' Each options button carries its tool in Tag. swbOptions_Click casts it back, so one
        ''' handler serves all four buttons.
        ''' </summary>
        Friend WithEvents swbOptionsOffice As New Button With {.Name = "swbOptionsOffice", .Text = "Office options...", .AutoSize = True, .Tag = swffOptionPDF.enmTypeOption.Office}
        Friend WithEvents swbOptionsSW As New Button With {.Name = "swbOptionsSW", .Text = "SOLIDWORKS options...", .AutoSize = True, .Tag = swffOptionPDF.enmTypeOption.SolidWorks}
        Friend WithEvents swbOptionsDrafsight As New Button With {.Name = "swbOptionsDrafsight", .Text = "DWG/DXF options...", .AutoSize = True, .Tag = swffOptionPDF.enmTypeOption.Drafsight}
        Friend WithEvents swbOptionsEdrawings As New Button With {.Name = "swbOptionsEdrawings", .Text = "eDrawings options...", .AutoSize = True, .Tag = swffOptionPDF.enmTypeOption.edrawings}
        Friend WithEvents swbFormatsSW As New Button With {.Name = "swbFormatsSW", .Text = "SOLIDWORKS formats...", .AutoSize = True}
        Friend WithEvents swbFormatsEdrawings As New Button With {.Name = "swbFormatsEdrawings", .Text = "eDrawings formats...", .AutoSize = True}
        Friend WithEvents swlbRules As New ListBox With {.Name = "swlbRules", .Width = 400, .Height = 120}
        Friend WithEvents swbAddRule As New Button With {.Name = "swbAddRule", .Text = "Add rule...", .AutoSize = True}
        Friend WithEvents swbEditRule As New Button With {.Name = "swbEditRule", .Text = "Edit rule...", .AutoSize = True}
        Friend WithEvents swbDeleteRule As New Button With {.Name = "swbDeleteRule", .Text = "Delete rule", .AutoSize = True}

        ''' <summary>
        ''' Nothing until LoadData runs. The option and format dialogs replace it with the manager
        ''' they return on OK.
        ''' </summary>
        Private TaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
        Private myPDMStandard As myPDMStandard2013.Standard
        ''' <summary>
        ''' Filled by TryCast, so it is Nothing when the given vault does not implement IEdmVault10.
        ''' The rule dialog receives it cast again to IEdmVault8.
        ''' </summary>
        Private edmVault As EPDM.Interop.epdm.IEdmVault10
        Private stTaskName As String
        Private stVersionSW As String

        Public Sub New()
            ' The controls stack top to bottom in array order, and the panel scrolls when they do
            ' not fit.
            Dim flp As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .AutoScroll = True}
            flp.Controls.AddRange(New Control() {swcbGenerateSW, swcbGenerateOffice, swcbGenerateDrafsight, swcbGenerateEdrawings, cbUseExplorer, swcbAddMenuEntry, swtbNameMenuEntry,
                                                 swbOptionsOffice, swbOptionsSW, swbOptionsDrafsight, swbOptionsEdrawings, swbFormatsSW, swbFormatsEdrawings,
                                                 swlbRules, swbAddRule, swbEditRule, swbDeleteRule})
            Controls.Add(flp)
        End Sub

        Public Sub LoadData(ByVal stOptions As String, ByVal _edmVault As EPDM.Interop.epdm.IEdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _stTaskName As String, ByVal _stVersionSW As String)
            myPDMStandard = _myPDMStandard
            edmVault = TryCast(_edmVault, EPDM.Interop.epdm.IEdmVault10)
            stTaskName = _stTaskName
            stVersionSW = _stVersionSW
            ' A new manager is built on each call, so edits that were not stored are dropped.
            TaskConfigMng = New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
            TaskConfigMng.LoadConfigurationFromConfigString(stOptions)
            With TaskConfigMng.Configuration
                swcbGenerateSW.Checked = .blGenerateSW
                swcbGenerateOffice.Checked = .blGenerateOffice
                swcbGenerateDrafsight.Checked = .blGenerateDrafsight
                swcbGenerateEdrawings.Checked = .blGenerateEdrawings
                cbUseExplorer.Checked = .RunOnExplorer
                swcbAddMenuEntry.Checked = .AddMenuEntry
                swtbNameMenuEntry.Text = .StNameMenuEntry
                ' A configuration without rules gets them from ConvertOptionToSettingsExportPath
                ' before ListRules walks the list.
                If .lstExportPath Is Nothing Then .lstExportPath = .ConvertOptionToSettingsExportPath()
            End With
            ListRules()
        End Sub

        Public Function StoreData() As String
            ' Without an earlier LoadData, an empty option string is parsed first, with whatever
            ' vault, library and names the fields hold (Nothing on a fresh control).
            If TaskConfigMng Is Nothing Then LoadData("", edmVault, myPDMStandard, stTaskName, stVersionSW)
            ' Only the check-box and menu-name values are copied back. Formats, tool options and
            ' rules are already in the configuration through the dialogs.
            With TaskConfigMng.Configuration
                .blGenerateSW = swcbGenerateSW.Checked
                .blGenerateOffice = swcbGenerateOffice.Checked
                .blGenerateDrafsight = swcbGenerateDrafsight.Checked
                .blGenerateEdrawings = swcbGenerateEdrawings.Checked
                .RunOnExplorer = cbUseExplorer.Checked
                .AddMenuEntry = swcbAddMenuEntry.Checked
                .StNameMenuEntry = swtbNameMenuEntry.Text
            End With
            Dim stOptions As String = ""
            ' stOptions starts empty and is returned as SaveConfigurationToConfigString leaves it.
            TaskConfigMng.SaveConfigurationToConfigString(stOptions)
            Return stOptions
        End Function

        ''' <summary>True when at least one output rule says where the generated files go.</summary>
        Public Function IsRuleExist() As Boolean
            ' Also False before LoadData, and when the list is missing or empty.
            Return TaskConfigMng IsNot Nothing AndAlso TaskConfigMng.Configuration.lstExportPath IsNot Nothing AndAlso TaskConfigMng.Configuration.lstExportPath.Count > 0
        End Function

        Public Function IsContextMenuActive() As Boolean
            ' Reads the control directly, so the result reflects edits that are not yet stored.
            Return swcbAddMenuEntry.Checked
        End Function

        Public Function getNameContextMenu() As String
            Return swtbNameMenuEntry.Text
        End Function

        Private Sub ListRules()
            swlbRules.Items.Clear()
            ' Lines are written in list order, so line i of the list box is rule i of
            ' lstExportPath. Editing and deleting rely on this. For example, directory "C:\Out"
            ' with file name "Doc" and format "PDF" shows as "C:\Out\Doc (<source>, PDF)".
            For Each oRule In TaskConfigMng.Configuration.lstExportPath
                swlbRules.Items.Add(oRule.Path_Directory & "\" & oRule.Path_FileName & " (" & oRule.Path_TypeSource.ToString & ", " & oRule.Path_TypeFormat & ")")
            Next
        End Sub

        ''' <summary>The option dialog of the tool the button names.</summary>
        Private Sub swbOptions_Click(sender As Object, e As EventArgs) Handles swbOptionsOffice.Click, swbOptionsSW.Click, swbOptionsDrafsight.Click, swbOptionsEdrawings.Click
            Using frm As New swffOptionPDF
                ' The sender's Tag selects which tool the dialog edits.
                frm.EnTypeOption = CType(CType(sender, Button).Tag, swffOptionPDF.enmTypeOption)
                frm.DocBundleTask = DocBundle
                frm._swVersion = stVersionSW
                frm.loadData(myPDMStandard, TaskConfigMng, edmVault)
                ' On OK, the dialog's manager replaces this one; any other result keeps the
                ' current configuration. Using disposes the dialog either way.
                If frm.ShowDialog(Me) = DialogResult.OK Then TaskConfigMng = frm.getOptionsFormat
            End Using
        End Sub

        ''' <summary>
        ''' Same pattern for the SOLIDWORKS format list: the manager is replaced only on OK.
        ''' </summary>
        Private Sub swbFormatsSW_Click(sender As Object, e As EventArgs) Handles swbFormatsSW.Click
            Using frm As New swfAddFormat(myPDMStandard)
                frm.loadData(TaskConfigMng)
                If frm.ShowDialog(Me) = DialogResult.OK Then TaskConfigMng = frm.getOptionsFormat
            End Using
        End Sub

        ''' <summary>
        ''' Same pattern for the eDrawings format list.
        ''' </summary>
        Private Sub swbFormatsEdrawings_Click(sender As Object, e As EventArgs) Handles swbFormatsEdrawings.Click
            Using frm As New swfAddFormateDraw(myPDMStandard)
                frm.loadData(TaskConfigMng)
                If frm.ShowDialog(Me) = DialogResult.OK Then TaskConfigMng = frm.getOptionsFormat
            End Using
        End Sub

        ''' <summary>One output rule in its dialog: a new one, or the selected one.</summary>
        Private Sub swbRule_Click(sender As Object, e As EventArgs) Handles swbAddRule.Click, swbEditRule.Click, swlbRules.DoubleClick
            ' -1 stands for a new rule. Edit and double-click use the current selection.
            Dim iIndex As Integer = If(sender Is swbAddRule, -1, swlbRules.SelectedIndex)
            ' Edit or double-click with nothing selected does nothing.
            If sender IsNot swbAddRule AndAlso iIndex < 0 Then Return
            Using frm As New swfAddRules
                ' A new rule starts from a fresh SettingsExportPath. An edit hands the stored rule
                ' object to the dialog.
                frm.LoadData(TryCast(edmVault, EPDM.Interop.epdm.IEdmVault8), If(iIndex < 0, New DocPublicationTaskConfigData.SettingsExportPath, TaskConfigMng.Configuration.lstExportPath(iIndex)), myPDMStandard)
                ' Cancel leaves the list untouched and skips the refresh. The Using block still
                ' disposes the dialog.
                If frm.ShowDialog(Me) <> DialogResult.OK Then Return
                If iIndex < 0 Then
                    ' New rules go to the end, which is also where ListRules shows them.
                    TaskConfigMng.Configuration.lstExportPath.Add(frm.SaveData())
                Else
                    TaskConfigMng.Configuration.lstExportPath(iIndex) = frm.SaveData()
                End If
            End Using
            ListRules()
        End Sub

        Private Sub swbDeleteRule_Click(sender As Object, e As EventArgs) Handles swbDeleteRule.Click
            If swlbRules.SelectedIndex < 0 Then Return
            ' The selected index is the rule's index in lstExportPath, because ListRules writes
            ' the lines in the same order.
            TaskConfigMng.Configuration.lstExportPath.RemoveAt(swlbRules.SelectedIndex)
            ListRules()
        End Sub

    End Class

End Namespace

Imports System.Windows.Forms

Namespace DocPublication

    ''' <summary>
    ''' The publication options page that the task and task-action dialogs host: the tools to
    ''' generate with, the run on the explorer, the context-menu entry, and a button per tool
    ''' that opens its option dialog (swffOptionPDF). LoadData/StoreData read and write the
    ''' task's option string.
    ''' </summary>
    Public Class ucDocPublicationOptions
        Inherits UserControl

        Public Property PathAddins As String
        Public Property DocBundle As Boolean
        Public Property TaskAction As Boolean

        Public ToolTip As New ToolTip()
        Friend WithEvents cbUseExplorer As New CheckBox With {.Name = "cbUseExplorer", .Text = "Run on the explorer", .AutoSize = True}
        Friend WithEvents swcbGenerateSW As New CheckBox With {.Name = "swcbGenerateSW", .Text = "SOLIDWORKS", .AutoSize = True}
        Friend WithEvents swcbGenerateOffice As New CheckBox With {.Name = "swcbGenerateOffice", .Text = "Office", .AutoSize = True}
        Friend WithEvents swcbGenerateDrafsight As New CheckBox With {.Name = "swcbGenerateDrafsight", .Text = "DWG/DXF", .AutoSize = True}
        Friend WithEvents swcbGenerateEdrawings As New CheckBox With {.Name = "swcbGenerateEdrawings", .Text = "eDrawings", .AutoSize = True}
        Friend WithEvents swcbAddMenuEntry As New CheckBox With {.Name = "swcbAddMenuEntry", .Text = "Context menu", .AutoSize = True}
        Friend WithEvents swtbNameMenuEntry As New TextBox With {.Name = "swtbNameMenuEntry", .Width = 200}
        Friend WithEvents swbOptions As New Button With {.Name = "swbOptions", .Text = "Options...", .AutoSize = True}

        Private TaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
        Private myPDMStandard As myPDMStandard2013.Standard
        Private edmVault As EPDM.Interop.epdm.IEdmVault10
        Private stTaskName As String
        Private stVersionSW As String

        Public Sub New()
            Dim flp As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .AutoScroll = True}
            flp.Controls.AddRange(New Control() {swcbGenerateSW, swcbGenerateOffice, swcbGenerateDrafsight, swcbGenerateEdrawings, cbUseExplorer, swcbAddMenuEntry, swtbNameMenuEntry, swbOptions})
            Controls.Add(flp)
        End Sub

        Public Sub LoadData(ByVal stOptions As String, ByVal _edmVault As EPDM.Interop.epdm.IEdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _stTaskName As String, ByVal _stVersionSW As String)
            myPDMStandard = _myPDMStandard
            edmVault = TryCast(_edmVault, EPDM.Interop.epdm.IEdmVault10)
            stTaskName = _stTaskName
            stVersionSW = _stVersionSW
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
            End With
        End Sub

        Public Function StoreData() As String
            If TaskConfigMng Is Nothing Then LoadData("", edmVault, myPDMStandard, stTaskName, stVersionSW)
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
            TaskConfigMng.SaveConfigurationToConfigString(stOptions)
            Return stOptions
        End Function

        ''' <summary>True when at least one output rule says where the generated files go.</summary>
        Public Function IsRuleExist() As Boolean
            Return TaskConfigMng IsNot Nothing AndAlso TaskConfigMng.Configuration.lstExportPath IsNot Nothing AndAlso TaskConfigMng.Configuration.lstExportPath.Count > 0
        End Function

        Public Function IsContextMenuActive() As Boolean
            Return swcbAddMenuEntry.Checked
        End Function

        Public Function getNameContextMenu() As String
            Return swtbNameMenuEntry.Text
        End Function

    End Class

End Namespace

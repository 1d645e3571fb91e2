' Declares, as the designer-maintained half of a Windows Forms window, the controls of a report
' results window: one tab page per check, each holding a flat ListView or, for the BOM-delete,
' BOM-latest, BOM-bad-status and reference-out-of-vault tabs, a hierarchical TreeListView. The
' custom-query tab instead pairs a DataGridView with two labels. Four menu items (checkout,
' checkin, history, destroy) and three picture boxes are declared beside the tabs. Private fields
' hold a vault handle, a standard helper, two configuration managers, one report configuration, an
' add-ins path, a start folder ID and a ProcessPDMReport worker. Dispose releases the designer's
' component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clResult
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets handlers elsewhere in this partial class bind to them
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents CheckoutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TPSizeOfProject As System.Windows.Forms.TabPage
    Friend WithEvents swflvSizeOfProject As System.Windows.Forms.ListView
    Friend WithEvents TPRightsGroups As System.Windows.Forms.TabPage
    Friend WithEvents swflvRightsGroups As System.Windows.Forms.ListView
    Friend WithEvents TPRightsUsers As System.Windows.Forms.TabPage
    Friend WithEvents swflvRightsUsers As System.Windows.Forms.ListView
    ''' <summary>
    ''' Unlike its neighbours this field is Public and not WithEvents, so code outside the class can
    ''' reach it, but its events cannot be wired with a Handles clause.
    ''' </summary>
    Public Title1 As RD.Controls.RdWpfTitle.UserControlTitle
    Friend WithEvents TPTasks As System.Windows.Forms.TabPage
    Friend WithEvents swflvTasks As System.Windows.Forms.ListView
    Friend WithEvents TPBomDelete As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The BOM tabs use this TreeListView type rather than ListView, so their rows can be shown as
    ''' a parent/child tree.
    ''' </summary>
    Friend WithEvents swftlvBomDelete As myPDMStandard2013.myPDMTreeListView.TreeListView
    Friend WithEvents TPEmptyFolders As System.Windows.Forms.TabPage
    Friend WithEvents swflvEmptyFolders As System.Windows.Forms.ListView
    Friend WithEvents TPBomLatest As System.Windows.Forms.TabPage
    Friend WithEvents swftlvBomLatest As myPDMStandard2013.myPDMTreeListView.TreeListView
    Friend WithEvents TPCharProhibited As System.Windows.Forms.TabPage
    Friend WithEvents swflvCharProhibited As System.Windows.Forms.ListView
    Friend WithEvents TPDrw3D As System.Windows.Forms.TabPage
    Friend WithEvents swflvDrw3D As System.Windows.Forms.ListView
    Friend WithEvents TP3Din3D As System.Windows.Forms.TabPage
    Friend WithEvents swflv3Din3D As System.Windows.Forms.ListView
    Friend WithEvents TPBomBadStatus As System.Windows.Forms.TabPage
    Friend WithEvents swftlvBomBadStatus As myPDMStandard2013.myPDMTreeListView.TreeListView
    Friend WithEvents TPVerifyNames As System.Windows.Forms.TabPage
    Friend WithEvents swflvVerifyNames As System.Windows.Forms.ListView
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents HistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DestroyStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TPGoToState As System.Windows.Forms.TabPage
    Friend WithEvents swflvGoToState As System.Windows.Forms.ListView
    Friend WithEvents TPVariableValue As System.Windows.Forms.TabPage
    Friend WithEvents swflvVariableValue As System.Windows.Forms.ListView
    Friend WithEvents TPDRWwithout3D As System.Windows.Forms.TabPage
    Friend WithEvents swflvDRWwithout3D As System.Windows.Forms.ListView
    Friend WithEvents TPRefOutVault As System.Windows.Forms.TabPage
    Friend WithEvents swftlvRefOutVault As myPDMStandard2013.myPDMTreeListView.TreeListView
    Friend WithEvents TPCustomQuery As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The custom-query tab is the only one showing results in a grid; the two labels below carry
    ''' its name and information text.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents swflInfoCustomQuery As System.Windows.Forms.Label
    Friend WithEvents swflNameCustomQuery As System.Windows.Forms.Label

    ''' <summary>
    ''' Held as the EdmVault5 interface from the EPDM interop assembly.
    ''' </summary>
    Private cVault As EPDM.Interop.epdm.EdmVault5
    Private myPDMStandard As myPDMStandard2013.Standard
    Private rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    Private PDMReport_rtcmTaskConfigMng As myPDMStandard2013.PDMReport.PDMReportConfigurationManagement(Of myPDMStandard2013.PDMReport.PDMReportConfigData)
    Private clRapport As myPDMStandard2013.PDMReport.PDMReportConfigData.clRapport
    Private stPathAddins As String
    ''' <summary>
    ''' The % type character declares this field as Integer.
    ''' </summary>
    Private StartFolderID%
    Private ProcessWork As ProcessPDMReport

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so the managed component
            ' container is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class

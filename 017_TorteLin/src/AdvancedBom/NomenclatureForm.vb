' Declares the designer side of a Windows Forms window: a disposal override for the designer's
' component container, toolbar controls for search, publishing, adding to lists and version
' choice, image lists, a WPF element host, and private state typed for an Enterprise PDM vault, a
' SolidWorks session and bill-of-materials layouts.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.Controls.ePDMTreeListView
Imports myPDMStandard2013.Talsaro.ePDMCore.Enums

Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.swpublished
Imports myPDMStandard2013.myPDMtools

Namespace AdvancedBom
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class NomenclatureForm
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base form's disposal run even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), not
            ' during finalization, and only when the designer created one, since it stays Nothing
            ' otherwise.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Always reached, so the form's own handle and child controls are released whichever
            ' way the block above ends.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents swflSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfilTypeBOM As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftsbAddToList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftsbAdd2DToList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfddbDocPub As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents swftsmAddAllList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmAddAll2DList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftslVersion As System.Windows.Forms.ToolStripLabel
    Friend WithEvents swfcbTypeVersion As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents swfilVersionBOM As System.Windows.Forms.ImageList
    Friend WithEvents tsmiOpenPDMViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    ''' <summary>
    ''' Declared without WithEvents, so Handles clauses cannot attach to this control's events; any
    ''' handlers must be added with AddHandler.
    ''' </summary>
    Friend Title1 As RD.Controls.RdWpfTitle.UserControlTitle

    Private _gdElementList As List(Of ePDMBomInfo)
    Private _HeadElement As ePDMSWModel
    Private oListView As ListView

    ''' <summary>
    ''' Enterprise PDM string-list interface together with an array of PDM BOM layout objects.
    ''' </summary>
    Private _cfgList As EdmStrLst5
    Private _assNomenclature() As EdmBomLayout

    Private _mSwswSolidWorks As SldWorks

    Private _SelectedSearch As Integer

    'Список выделенных элементов в ListView
    Private _glSelectedItems As List(Of ListViewItem)

    ''' <summary>
    ''' Held as the IEdmVault11 interface, so vault calls go through the EPDM interop rather than a
    ''' concrete class.
    ''' </summary>
    Private _riedmGlobalVault As EPDM.Interop.epdm.IEdmVault11

    Private ssPDFName As String
    Private ssPDFFolder As String

    Private myPDMStandard As myPDMStandard2013.Standard
    Private Options_myPDMtools As myPDMtools_SaveLoadOptions(Of TaskConfigData)

    Private stPathFolderAddins As String
    Private blLoad As Boolean

    ''' <summary>
    ''' Standard COM ProgID for SolidWorks, the name passed when creating or fetching the
    ''' application object through COM.
    ''' </summary>
    Private Const CSolidWorksProgID As String = "SldWorks.Application"
    Private Const CSolidWorksProgName As String = "SldWorks"
    Private m_bIsProgCreated As Boolean

    Private _bisFound As Boolean
End Class
End Namespace

' Declares, as a Partial Public Class deriving from Form, the control fields of an options dialog
' made of tab pages, panels, check boxes, combo boxes, radio buttons, a list view and a tree view,
' plus private fields for a standard object and a vault interface. Every control field is Friend
' WithEvents, so any method with a Handles clause on one of them is wired to whichever instance
' that field currently holds. The DesignerGenerated attribute marks the class as maintained by the
' Windows Forms designer, which regenerates these declarations when the form is edited.
Imports myPDMStandard2013
Imports myPDMStandard2013.Standard

Namespace DocPublication
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new UserPanel to this field detaches Handles-bound event handlers from the
    ''' previous instance and attaches them to the new one, while assigning Nothing leaves them
    ''' unbound, so a control replaced at run time keeps its handlers only if it goes through the
    ''' field.
    ''' </summary>
    Friend WithEvents swupOptionsWord As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfUpdateDataWord As CheckBox
    Friend WithEvents swfbCancel As Button
    Friend WithEvents swfbOk As Button
    ''' <summary>
    ''' swftbOptions here and swftpSettings further down are separate TabControl instances, each
    ''' with its own SelectedIndex, so changing the selected page of one does not change the other.
    ''' </summary>
    Friend WithEvents swftbOptions As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents swfcbIgnoreZonePrint As CheckBox
    Friend WithEvents swfcbExportPDFExcel As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents swupOptionsExcel As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents swupOptionsDrafsight As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbExportPDFDraftsight As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents swfcbDraftModel As CheckBox
    Friend WithEvents swfupPaper As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents SplitContainer1 As SplitContainer
    ''' <summary>
    ''' AfterSelect fires after the user or code changes the selected node, and being WithEvents, a
    ''' handler for it can be attached with a Handles clause.
    ''' </summary>
    Friend WithEvents swftvSettings As TreeView
    Friend WithEvents Panel3 As Panel
    Friend WithEvents swftpSettings As TabControl
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents swgfbGeneral As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbOrientation As ComboBox
    Friend WithEvents swfbDocumentColor As Button
    Friend WithEvents swfcbDocumentColor As CheckBox
    Friend WithEvents swfbZoomAll As CheckBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept within the control's Minimum and Maximum, so code
    ''' reading it as an integer must convert it and never receives a value outside that range.
    ''' </summary>
    Friend WithEvents swfnudTempo As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents swfcbUseTempo As CheckBox
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents swgfbExport01 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbeDrawingsAllSheets As CheckBox
    Friend WithEvents swfcbeDrawingsAllConfigurations As CheckBox
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents swgfbExport02 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbExportPDF As ComboBox
    Friend WithEvents Label51 As Label
    Friend WithEvents swfcbPDF3D As CheckBox
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents swgfbExport03 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbMapColors As CheckBox
    Friend WithEvents swfcbExportDXF As ComboBox
    Friend WithEvents swfgbMapColors As GroupBox
    Friend WithEvents swfbRemoveColorMap As Button
    Friend WithEvents swfbAddColorMap As Button
    ''' <summary>
    ''' The two ColumnHeader fields below are this list's columns; headers show only when View is
    ''' Details, and each item's text fills the first column while its subitems fill the following
    ''' columns by index.
    ''' </summary>
    Friend WithEvents swflvMapColors As ListView
    Friend WithEvents chInitialColor As ColumnHeader
    Friend WithEvents chFinalColor As ColumnHeader
    Friend WithEvents swfcbExpandBloc As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents swfcbColorNote As CheckBox
    Friend WithEvents TabPage10 As TabPage
    Friend WithEvents swgfbExport04 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbSheetMetalPart As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents upVisioIncludeNoPrint As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbVisioStructureTags As CheckBox
    Friend WithEvents swfcbVisioIncludeDocProperties As CheckBox
    Friend WithEvents swfupVisioPDFOptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbVisioUseISO19005_1 As CheckBox
    Friend WithEvents swfcbVisioBackGround As CheckBox
    Friend WithEvents swfcbVisioColorAsBlack As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lbRight As RadioButton
    Friend WithEvents lbCenter As RadioButton
    Friend WithEvents lbLeft As RadioButton
    Friend WithEvents swfcbForceConversionRef As CheckBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents UcConcatFileNameNote As myPDMStandard2013.ucConcatFileName
    Friend WithEvents rbImage As RadioButton
    Friend WithEvents rbNote As RadioButton
    Friend WithEvents pSizePicture As Panel
    Friend WithEvents SettingText As Button
    ''' <summary>
    ''' FontDialog is a component, not a control; ShowDialog returns DialogResult.OK only when the
    ''' user confirms, so its Font property reflects a new choice only in that case.
    ''' </summary>
    Friend WithEvents FontDialog As FontDialog
    Friend WithEvents Label3 As Label
    Friend WithEvents swfcbOpenDrawingDetailing As CheckBox
    Friend WithEvents TabPage14 As TabPage
    Friend WithEvents UserPanel4 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel5j As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfrbEdrwManuel As RadioButton
    Friend WithEvents Panel7 As Panel
    Friend WithEvents TableLayoutPanel20 As TableLayoutPanel
    Friend WithEvents swfcbEdrwFormat As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TableLayoutPanel21 As TableLayoutPanel
    Friend WithEvents Label12 As Label
    ''' <summary>
    ''' swfedrwtxtHaut and swfedrwtxtLarg hold free text, so any numeric use of them needs parsing
    ''' that copes with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents swfedrwtxtHaut As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents swfedrwtxtLarg As TextBox
    Friend WithEvents UserPanel7j As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfrbEdwVariable As RadioButton
    Friend WithEvents Panel8 As Panel
    Friend WithEvents TableLayoutPanel22 As TableLayoutPanel
    Friend WithEvents swfcbedrwByDefault As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents swfbEdrwHeightWith As RadioButton
    Friend WithEvents swfbEdrwCorrespondanceVar As RadioButton
    Friend WithEvents TableLayoutPanel23 As TableLayoutPanel
    Friend WithEvents Label18 As Label
    Friend WithEvents swfcbEdrwVarLarg As ComboBox
    Friend WithEvents swfcbEdrwVarHaut As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents TableLayoutPanel24 As TableLayoutPanel
    Friend WithEvents Label20 As Label
    Friend WithEvents swfcbEdrwVarCorr As ComboBox
    Friend WithEvents swfOptionsedrwFormat As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents swfcbOpenFullScreen As CheckBox
    Friend WithEvents Panel9 As Panel
    Friend WithEvents swfpName As TextBox
    Friend WithEvents lNamePrintPDF As Label

    'VAR

    Private rtcmTaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)


    ''' <summary>
    ''' These are plain Private fields, not WithEvents, so no Handles clause can bind to their
    ''' events; both start as Nothing and must be assigned before any member dereferences them, or a
    ''' NullReferenceException follows.
    ''' </summary>
    Private myCADStandard As Standard
    ''' <summary>
    ''' Holds a COM interop interface reference from the EPDM interop library, so every call through
    ''' it goes to the COM object behind the interface.
    ''' </summary>
    Private edmVault As EPDM.Interop.epdm.IEdmVault10


End Class
End Namespace

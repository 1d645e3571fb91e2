' Declares the controls and state of a task-options dialog form: tab pages, list views, pictures,
' check boxes and combo boxes, plus hosted user controls for outsourcing, card actions,
' drag-to-PDM, properties cards and data recovery. Most controls are declared WithEvents so
' Handles clauses can bind their events. The private fields hold connection, version and save-path
' state for the dialog.
Imports PDMSearch_2014
Imports EPDM.Interop.epdm
Imports DynamicList_2014
Imports System.Runtime.CompilerServices

Imports myPDMStandard2013
Imports myPDMStandard2013.PDMStandard
Imports Microsoft.Win32
Imports TorteLin.myPDMtools
Imports System.ComponentModel
Imports myPDMStandard2013.myPDMtools


Namespace myPDMtools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmTaskOptions
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can attach to this title control, and any
    ''' event wiring for it needs AddHandler.
    ''' </summary>
    Friend swfTitle As RD.Controls.RdWpfTitle.UserControlTitle
    ''' <summary>
    ''' Reassigning a WithEvents field moves its Handles handlers from the old instance to the new
    ''' one, so replacing a control keeps its events wired.
    ''' </summary>
    Friend WithEvents swflvAccessOptionsRange As ListView
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents TpSmartCounter As TabPage
    Friend WithEvents swfpbHelpAdvancedBOM As PictureBox
    Friend WithEvents swfpbLicence As PictureBox
    Friend WithEvents swfpbOptions As PictureBox
    Friend WithEvents swfpbPDMrebuild As PictureBox
    Friend WithEvents swfpbPDMViewer As PictureBox
    Friend WithEvents sfpbDocBundle As PictureBox
    Friend WithEvents swfpbTraceWorkflow As PictureBox
    Friend WithEvents swfpbPDMproperties As PictureBox
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents UcDataRecovery1 As TorteLin.DataRecovery.ucDataRecovery
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents ListOfMsgModelsUc1 As myPDMStandard2013.ListOfMsgModelsUc
    Friend WithEvents swfcbNotification As CheckBox
    Friend WithEvents swfcbPDMRebuildReplace As CheckBox
    Friend WithEvents swflPDMRebuildVSW As Label
    Friend WithEvents swfbVersionSW As ComboBox
    Friend WithEvents swfbTestConnection As Button
    Friend WithEvents tpPDMPropertiesCard As TabPage
    Friend WithEvents UcPdmPropertiesCardSetupPage As TorteLin._PDMPropertiesCard.UcPdmPropertiesCardSetupPage
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents swflRefEDRW As Label
    Friend WithEvents swfbGetRefEDRW As Button
    Friend WithEvents TpDragToPDM As TabPage
    Friend WithEvents UcDragToPDMSetupPage As DragToPDM.Controls.UcDragToPDMSetupPage
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents General_VersionSW As ComboBox
    Friend WithEvents lVersionSW As Label
    Friend WithEvents swfLoad As Label
    Friend WithEvents swlRebuildTypeSW As Label
    Friend WithEvents swfcbRebuild As ComboBox
    Friend WithEvents swfcbExtractDependencies As CheckBox
    Friend WithEvents tpPDMOutsourcing As TabPage
    Friend WithEvents tpPDMOutsourcingAccessGroups As TabPage
    Friend WithEvents UcOutsourcingOptionAccessGroups As PDMOutsourcing.Controls.UcOutsourcingOptionAccessGroups
    Friend WithEvents ucOutsourcingOptions As PDMOutsourcing.Controls.UcOutsourcingOptions
    Friend WithEvents tpCardActions As TabPage
    Friend WithEvents ucCardActionsConfiguration As CardActions.Forms.ucCardActionsConfiguration
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    Friend WithEvents swfckbShowLegacyTools As CheckBox

    ''' <summary>
    ''' These value-type fields start at False or 0 until code assigns them.
    ''' </summary>
    Private blClosed As Boolean
    Private blInternet As Boolean
    Private PDMVersionMaj As Integer
    Private PDMVersionMinor As Integer

	''' <summary>
	''' Friend, so other code in the assembly can reach the task configuration manager, and its type
	''' argument fixes the stored data to TaskConfigData.
	''' </summary>
	Friend rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    ''' <summary>
    ''' Holds the task properties interface from the PDM interop API and is Nothing until assigned.
    ''' </summary>
    Private riedmTaskProperties As IEdmTaskProperties
    ''' <summary>
    ''' Dim at class level makes this field Private, as it does for the Dim fields below.
    ''' </summary>
    Dim oVault As IEdmVault11

    ''' <summary>
    ''' Public and unset, so it is 0 until a caller or the form assigns a mode.
    ''' </summary>
    Public GenerateMode As Integer
    Dim myPDMStandard As myPDMStandard2013.Standard          ' Classe permettant de mettre en oeuvre les fonctions basique de myPDMStandard
    ''' <summary>
    ''' These path strings are Nothing, not empty strings, until assigned.
    ''' </summary>
    Dim stPathFolderAddins As String
    Dim sSavePathPDF As String
    Dim sSaveExportPathBOM As String

End Class
End Namespace

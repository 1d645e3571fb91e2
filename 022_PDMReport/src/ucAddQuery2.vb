' Declares the fields of a Windows Forms user control, marked as designer-generated. The controls
' fall into panels: one with combo boxes for a flux and a state plus a path box; one for a
' variable value with conditions, duplicate checks and extension filters; one for extension
' filters outside the vault; one for a named custom query text. Beside the controls it keeps a
' save/load options manager, a vault COM reference, a standard helper and a shared data object,
' all Nothing until assigned. Option Strict Off here allows late binding and implicit narrowing
' conversions.
Option Strict Off

Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Object
Imports System
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports myPDMSWManager
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucAddQuery2
    Inherits System.Windows.Forms.UserControl

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so any method with a Handles clause naming it receives
    ''' its events. Friend scope lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents swftbUsersAndGroupsWasIn As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents swfbAddUsersAndGroupsAllOp As Button
    Friend WithEvents swftbUsersAndGroupsAllOp As TextBox
    Friend WithEvents swfcbOptionWasIn As System.Windows.Forms.ComboBox
    Friend WithEvents swflFilterWasIn As Label
    Friend WithEvents swfcbStateWasInStateSource As ComboBox
    Friend WithEvents PDMReport_swflStateSource As Label
    Friend WithEvents PDMReport_swfpGoToState As Panel
    Friend WithEvents TableLayoutPanel22 As TableLayoutPanel
    Friend WithEvents PDMReport_swflFlux_GoToState As Label
    Friend WithEvents swfcbFluxGoToState As ComboBox
    Friend WithEvents PDMReport_swflState_GoToState As Label
    Friend WithEvents swfcbStateGoToState As ComboBox
    Friend WithEvents PDMReport_swflPath_GoToState As Label
    Friend WithEvents Panel14 As Panel
    Friend WithEvents PDMReport_PathButton_GoToState As Button
    Friend WithEvents swftbPathGoToState As TextBox
    Friend WithEvents PDMReport_swfpVariable As Panel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents PDMReport_swflIfVariable As Label
    Friend WithEvents PDMReport_swfbPathFolderVariable As Button
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents swftbPathFolderVariable As TextBox
    Friend WithEvents swfcbOptionsVariable As ComboBox
    Friend WithEvents swftbVariableValue As TextBox
    Friend WithEvents swfcbVariableValueConditions As ComboBox
    Friend WithEvents swflInfoVariableValue As Label
    Friend WithEvents swfcbVariableDuplicate As ComboBox
    Friend WithEvents swfrbVariableDuplicate As RadioButton
    Friend WithEvents swfrbFileNameDuplicate As RadioButton
    Friend WithEvents swfcbVariableValueEmptyValue As CheckBox
    Friend WithEvents swflOnlyExtDuplicate As Label
    Friend WithEvents swftbExt As TextBox
    Friend WithEvents swfcbOnlyExt As CheckBox
    Friend WithEvents swfcbIgnore As CheckBox
    Friend WithEvents swflInfoExt_VarValue As Label
    Friend WithEvents swftbExt_VarValue As TextBox
    Friend WithEvents swfcbOnlyExt_VarValue As CheckBox
    Friend WithEvents PictureBox_VaultLogo As PictureBox
    Friend WithEvents swflVaultName As Label

    ''' <summary>
    ''' The extension filters for files and for references each pair a text box with a check box.
    ''' </summary>
    Friend WithEvents PDMReport_swfpOutVault As Panel
    Friend WithEvents swflInfoExt_OutVault As Label
    Friend WithEvents swftbExt_OutVault As TextBox
    Friend WithEvents swfcbOnlyExt_OutVault As CheckBox
    Friend WithEvents swftbExtRefs_OutVault As TextBox
    Friend WithEvents swfcbOnlyExtRefs_OutVault As CheckBox

    ''' <summary>
    ''' The custom query panel holds a name, the query text and an example button.
    ''' </summary>
    Friend WithEvents PDMReport_swfpCustomQuery As Panel
    Friend WithEvents swftbCustomQuery As TextBox
    Friend WithEvents swflCustomQuery As Label
    Friend WithEvents swflCustomQueryName As Label
    Friend WithEvents swftbCustomQueryName As TextBox
    Friend WithEvents swftbAddExemple As Button
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents Label1 As Label

    ''' <summary>
    ''' The manager is generic over TaskConfigData, so it saves and loads only that type. It stays
    ''' Nothing until assigned, and calling it before then throws NullReferenceException.
    ''' </summary>
    Private rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData)

    ''COM
    Dim edmVault As EdmVault5
    ''' <summary>
    ''' Dim at class level declares private fields. This field and edmVault above both start as
    ''' Nothing.
    ''' </summary>
    Dim myPDMStandard As myPDMStandard2013.Standard

    'SQL

    'SharedData
    Dim SharedData As clShared

End Class

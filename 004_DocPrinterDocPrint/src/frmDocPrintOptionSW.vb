' Declares the controls and private state of a Windows Forms options dialog for document printing,
' as a partial class so other parts of frmDocPrintOptionSW can share them. The controls include
' combo boxes for format selection, check boxes for printing options, a numeric wait value, one
' row of property name and value fields, a progress bar, and OK and Cancel buttons. The private
' fields hold a position pair, a myPDMStandard2013.Standard object, a task configuration manager
' and the selected printer setting text.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmDocPrintOptionSW
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods in other parts of this partial class attach to these controls'
    ''' events through Handles clauses.
    ''' </summary>
    Friend WithEvents GroupBox12 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfgbAllFormats As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfgbMapping As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfgbPrinting As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfgbOptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents GroupBox22 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents GroupBox21 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents swfcbFormatC6 As ComboBox
    Friend WithEvents swfcbFormatC5 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents swfcbFormatC4 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureBox19 As PictureBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents GroupBox4 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflTempo As Label
    Friend WithEvents swfnudWait As NumericUpDown
    Friend WithEvents swfcbPrintOutOfDate As CheckBox
    Friend WithEvents swfcbZoomToFit As CheckBox
    Friend WithEvents swfcbRebuild As CheckBox
    Friend WithEvents swfcbPrintQuality As CheckBox
    Friend WithEvents swfcbViewOnly As CheckBox
    Friend WithEvents tsspbJauge As ProgressBar
    Friend WithEvents swfbCancel As Button
    Friend WithEvents swfbOk As Button
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label26 As Label
    Friend WithEvents swfnudPropertiesCount As NumericUpDown
    Friend WithEvents swfpGroupeProperties As Panel
    Friend WithEvents LabelNom As Label
    Friend WithEvents LabelValue As Label
    Friend WithEvents swflEgality01 As Label
    Friend WithEvents swflItem01 As Label
    Friend WithEvents swfbPropertyAuto01 As Button
    Friend WithEvents swftbPropertyValue01 As TextBox
    Friend WithEvents swftbPropertyName01 As TextBox
    Friend WithEvents swfcbProperties As CheckBox
    ''' <summary>
    ''' ElementHost is the interop control that lets WPF content sit inside this Windows Forms form.
    ''' </summary>
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost

#Region "Partial - Attributs / propriétés"
    ''' <summary>
    ''' This field is declared without WithEvents, so Handles clauses cannot handle its events and
    ''' AddHandler would be needed.
    ''' </summary>
    Friend swftTitle As RD.Controls.RdWpfTitle.UserControlTitle

    Private inPosX As Integer
    Private inPosY As Integer

    Private myPDMStandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' The manager is closed over DocPrintTaskConfigData, so it works only with that configuration
    ''' type.
    ''' </summary>
    Private rtcmTaskConfigMng As DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)

    Private stSelectPrinterSetting As String

#End Region

End Class

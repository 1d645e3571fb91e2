' Declares the fields of a Windows Forms designer partial class. They include the dialog and input
' controls and the state the form keeps between events: the vault handle, a worker thread, the
' import, copy, extract, check-in and dependency objects, timing values and one settings object
' per operation. Only fields appear, so each holds its type's default (Nothing, False, zero or the
' minimum Date) until assigned.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myFeaturesTools
Imports System.ComponentModel
Imports System.Threading
Imports myPDMStandard2013.myPDMReport
Imports myPDMStandard2013.DataRecovery.clExtract
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports myPDMStandard2013.myPDMStandardSQL
Imports Microsoft.Win32
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myWorkgroupManager
Imports myPDMStandard2013.myPDMPanel
Imports myPDMStandard2013.DataRecovery
Imports myPDMStandard2013.ucCheckinOptions
Imports myPDMStandard2013.myPDMtools.myPDMtools_TaskConfig
Imports myPDMStandard2013.ServiceCheckIn
Imports myPDMStandard2013.myPDMtools.TaskConfig
Imports DataRecovery.Talsaro.EPDM.DataRecovery
Imports myPDMStandard2013.myPDMPrinter
Imports RD.Controls.RdWpfTitle
Imports RD.Ribbon.Tools
Imports myPDMStandard2013.myWindowsCommonControl

Namespace Talsaro.EPDM.DataRecovery
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDataRecovery
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so its events cannot be bound to a method through a Handles
    ''' clause.
    ''' </summary>
    Friend Title1 As RD.Controls.RdWpfTitle.UserControlTitle
    ''' <summary>
    ''' WithEvents lets handler methods attach with Handles clauses, and assigning a new instance to
    ''' one of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents swftbOnlyExtExtract As System.Windows.Forms.TextBox
    Friend WithEvents swfofdAddFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents swfcbRecursiveReference As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents swfcbNotCreateFolderIfEmpty As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbGetAsBuild As System.Windows.Forms.CheckBox
    Friend WithEvents swflInfoTypeDate As System.Windows.Forms.Label
    Friend WithEvents swflTypeDates As System.Windows.Forms.Label
    Friend WithEvents swftbTypeDate As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Dim at class level makes these fields Private to the form.
    ''' </summary>
    Dim oVault As IEdmVault8
    Dim _rdmDictionaryManagement As myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement

    ' Nom de la DLL
    Dim stToolsName As String

    ' Version de la DLL
    Dim stToolsVersion As String


    ' Standard CADStandard
    Dim myCADstandard As myPDMStandard2013.Standard


    ' Tab Index courant
    Dim intTabIndex As Integer

    ' Thread d'execution du programme principal
    Dim tExecution As System.Threading.Thread

    ' Object Report Myweb
    Dim myPDMReport As myPDMStandard2013.myPDMReport.MyReport

    ' Objet d'export de données
    Dim oImport As clImport
    Dim oCopy As clCopy

    ' Objet d'extraction de données
    Dim oExtract As clExtract

    ' Objet d'archivage des données
    Dim oArchiveAction As ServiceCheckIn

    ' Object de resolution des references (dependances)
    Dim oDependencies As ServiceDependencies
    ''' <summary>
    ''' Keeps a wall-clock starting point next to the Stopwatch, which measures elapsed time
    ''' independently of system clock changes.
    ''' </summary>
    Dim dtStartDate As Date
    Dim Watch As Stopwatch

    ' Option de configuration
    Dim rtOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    Dim blclose As Boolean

    Private PDMVersionMaj As Integer

    ''' <summary>
    ''' The only Public field here, so code outside the form can read or change it.
    ''' </summary>
    Public rsbUpdateLoop As Boolean

    Private oSettingsCopy As clSettingsCopy

    Private oSettingsCheckin As myPDMStandard2013.ucCheckinOptions.SettingCheckIn

    Private oSettingsImport As clSettingsImport

    Private oSettingsExtract As clSettingsExtract

    Private SettingsID As String

    ''' <summary>
    ''' One Dim declares four separate Booleans, each False by default, so no mode counts as
    ''' selected until one is set.
    ''' </summary>
    Dim AutoMode, SettingsMode, ManualMode, StopDefined As Boolean
    ''' <summary>
    ''' Held as text rather than a Date, so it must be parsed before any comparison with a clock
    ''' time.
    ''' </summary>
    Dim TimeToStop As String
    ''' <summary>
    ''' Typed by the enum nested in DataRecoveryConfigData and starts at that enum's zero value.
    ''' </summary>
    Dim TimeProcess As myPDMStandard2013.DataRecovery.DataRecoveryConfigData.enTimeProcess
    Dim Language As Integer
    Dim PathRapport As String
    Dim PassWordEPDM As String
    Dim PathFolderXmlRapports As String

End Class
End Namespace

' Main application window, declared as a designer-generated partial form that implements the main
' view interface. It holds toolbar, menu and status controls, a presenter reference, delegates for
' reporting progress and enabling the UI, and Boolean flags for dragging, selection, favorites and
' task mode. The constructor builds the controls, and Dispose releases the component container
' before handing off to the base form.
Imports DocBundle.Core
Imports myPDMWS
Imports System.Threading
Imports DocBundle.StaticVariables
Imports System.Collections.Generic
Imports System.Reflection.MethodInfo
Imports DocBundle.GenericTools
Imports System.Windows.Controls

Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainFrm
    Inherits System.Windows.Forms.Form
    Implements View.IMainView

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend ucTitle As RD.Controls.RdWpfTitle.UserControlTitle
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbSortSections As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbSortDocuments As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfmiCollapse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftsmUpdate As System.Windows.Forms.ToolStripMenuItem

    Private _Dragging As Boolean
    ''' <summary>
    ''' The progress delegates take an integer when progress starts, nothing when it ends, and a
    ''' string for each step; the enable delegate takes a single Boolean.
    ''' </summary>
    Private _dProgressStart As Action(Of Integer)
    Private _dProgressEnd As Action
    Private _dProgressStep As Action(Of String)
    Private _dEnable As Action(Of Boolean)
    Private _handleExpandCollapseEvent As Boolean
    Private presenter As Presenter.MainPresenter

#Region "Declarations"
    Private _ForceLoadContext As Boolean
    Public SetFav As Boolean

    Public reloadTranslate As Boolean
    Public FavName As String
    Private aThread As Thread
    Private _RightSelect As Boolean
    ''' <summary>
    ''' Favorite loading starts out enabled but not forced, since these are the only initialized
    ''' flags here.
    ''' </summary>
    Private _ExecuteLoadFavorite As Boolean = True
    Private _ForceExecuteLoadFavorite As Boolean = False

    ''' <summary>
    ''' Win32 SendMessage imported in its ANSI form, with the window handle as IntPtr and wParam and
    ''' lParam declared as 32-bit Integer values.
    ''' </summary>
    Private Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
#End Region

#Region "Events"
    Private _EdmFolderId As Integer
    Private _EdmVault As EPDM.Interop.epdm.EdmVault5
    Private _EdmFileId As Integer
    Private _Id As Integer
    Private _IsTaskMode As Boolean
    Private lastAddedSection As Core.Section

#End Region


#Region "drag drop enable/disable"
    Private _NoSave As Boolean
    Private _LastShiftSelectNode As System.Windows.Forms.TreeNode
    Private _IsControlKeyHolded As Boolean
    Private _TreeViewSelect As TreeViewSelect
    Private blFirst As Boolean

#End Region

    ''' <summary>
    ''' InitializeComponent must run first so the designer fields exist before anything else touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even when disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace

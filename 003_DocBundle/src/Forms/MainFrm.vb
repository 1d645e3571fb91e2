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

    ''' <summary>
    ''' This field is not WithEvents, so a Handles clause cannot bind to its events. Attach handlers
    ''' with AddHandler instead.
    ''' </summary>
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
    Private _dProgressStart As Action(Of Integer)
    Private _dProgressEnd As Action
    Private _dProgressStep As Action(Of String)
    Private _dEnable As Action(Of Boolean)
    Private _handleExpandCollapseEvent As Boolean
    Private presenter As Presenter.MainPresenter

#Region "Declarations"
    Private _ForceLoadContext As Boolean
    ''' <summary>
    ''' These public fields can be written by any code holding the form, so no single place controls
    ''' their values.
    ''' </summary>
    Public SetFav As Boolean

    Public reloadTranslate As Boolean
    Public FavName As String
    Private aThread As Thread
    Private _RightSelect As Boolean
    ''' <summary>
    ''' This starts True while the forced flag below starts False. A new form therefore begins with
    ''' favourite loading enabled but not forced.
    ''' </summary>
    Private _ExecuteLoadFavorite As Boolean = True
    Private _ForceExecuteLoadFavorite As Boolean = False

    ''' <summary>
    ''' Declared Ansi, so calls bind to SendMessageA in user32. wParam and lParam are passed as
    ''' 32-bit Integers, and the return value is whatever the window procedure gives back for that
    ''' message.
    ''' </summary>
    Private Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
#End Region

#Region "Events"
    ''' <summary>
    ''' These events are the view's side of IMainView. Raising one that has no subscriber does
    ''' nothing, so the form never needs to check for a listener.
    ''' </summary>
    Public Event AddDocumentCmd As Action(Of List(Of String), Integer) Implements View.IMainView.AddDocumentCmd
    Public Event AddSectionCmd As Action(Of String, Integer) Implements View.IMainView.AddSectionCmd
    Public Event NumberingChanged As Action(Of Boolean) Implements View.IMainView.NumberingChanged
    Public Event ExpandCmd As Action(Of Core.Node, Boolean) Implements View.IMainView.ExpandCmd
    ''' <summary>
    ''' The signature comes from the DOnGenerateBundleCmd delegate declared in IMainView, not from a
    ''' generic Action.
    ''' </summary>
    Public Event GenerateBundleCmd As View.IMainView.DOnGenerateBundleCmd Implements View.IMainView.GenerateBundleCmd
    Public Event MoveCmd As Action(Of List(Of Core.Node), Core.Node, Boolean) Implements View.IMainView.MoveCmd
    Public Event RemoveCmd As Action(Of List(Of Core.Node), Boolean, Boolean, Boolean) Implements View.IMainView.RemoveCmd
    Public Event RenameCmd As Action(Of Core.Node, String) Implements View.IMainView.RenameCmd
    Public Event SaveBundleCmd As Action Implements View.IMainView.SaveBundleCmd
    Public Event GenerateReport As Action(Of Boolean) Implements View.IMainView.GenerateReport
    Public Event ShowSettingsFrmCmd As Action Implements View.IMainView.ShowSettingsFrmCmd
    Private _EdmFolderId As Integer
    Private _EdmVault As EPDM.Interop.epdm.EdmVault5
    Private _EdmFileId As Integer
    Private _Id As Integer
    Public Event Displayed As Action(Of Boolean) Implements View.IMainView.Displayed
    Public Event AddParentReferencesCmd As Action(Of EPDM.Interop.epdm.EdmStrLst5, Integer) Implements View.IMainView.AddParentReferencesCmd
    Public Event ApplyAdvancedAddSettingsCmd As Action(Of Integer) Implements View.IMainView.ApplyAdvancedAddSettingsCmd
    Public Event SaveFavoriteCmd As Action(Of String, Boolean, Boolean) Implements View.IMainView.SaveFavoriteCmd
    Public Event LoadFavoriteCmd As Action Implements View.IMainView.LoadFavoriteCmd
    Public Event ShowHelpCmd As Action Implements View.IMainView.ShowHelpCmd
    Public Event AddFavoriteCmd As Action Implements View.IMainView.AddFavoriteCmd
    Public Event OverWriteFavoriteCmd As Action(Of Boolean) Implements View.IMainView.OverWriteFavoriteCmd
    Public Event AddFilesCmd As Action(Of String(), Integer) Implements View.IMainView.AddFilesCmd
    Public Event CloseCmd As Action Implements View.IMainView.CloseCmd
    Private _IsTaskMode As Boolean
    Public Event DeleteFavorite As Action Implements View.IMainView.DeleteFavorite
    Public Event RenameCvdFile As Action Implements View.IMainView.RenameCvdFile
    Private lastAddedSection As Core.Section
    Public Event UpdateViewForSection As Action(Of Integer, Boolean) Implements View.IMainView.UpdateViewForSection
    Public Event GoToCmd As Action(Of Integer) Implements View.IMainView.GoToCmd
    Public Event UnlockCvdFileCmd As Action Implements View.IMainView.UnlockCvdFileCmd
    ''' <summary>
    ''' The delegate type is declared in IMainView. Its parameter list is defined there, and any
    ''' handler has to match it.
    ''' </summary>
    Public Event SaveAdvancedAddSettingsCmd As View.IMainView.SaveAdvancedAddSettingsCmdEventHandler Implements View.IMainView.SaveAdvancedAddSettingsCmd
    Public Event ApplyAllAdvancedAddCmd As Action(Of Boolean) Implements View.IMainView.ApplyAllAdvancedAddCmd
    ''' <summary>
    ''' The generic EventHandler(Of Boolean) hands handlers the sender plus the Boolean. A plain
    ''' Boolean is accepted as the argument type here because the target framework does not require
    ''' an EventArgs subclass.
    ''' </summary>
    Public Event SortSections As EventHandler(Of Boolean) Implements View.IMainView.SortSections
    Public Event SortDocuments As EventHandler(Of Boolean) Implements View.IMainView.SortDocuments

#End Region


#Region "drag drop enable/disable"
    Private _NoSave As Boolean
    Private _LastShiftSelectNode As System.Windows.Forms.TreeNode
    Private _IsControlKeyHolded As Boolean
    Private _TreeViewSelect As TreeViewSelect
    Private blFirst As Boolean

#End Region

    ''' <summary>
    ''' InitializeComponent creates every control declared above. Until it runs those fields are
    ''' Nothing, so any setup added here has to come after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the designer
        ' components throws.
        Try
            ' The components are released only on an explicit Dispose, not from the finalizer. The
            ' container stays Nothing when the designer created no component that needs it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace

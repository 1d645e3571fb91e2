' Stands in for the main window as an IMainView with no user interface, so a MainPresenter can be
' driven from code. LoadPresenter hands this mock to a new presenter. A test then calls the Raise
' helpers and Save, which fire three of the interface's events. Every other event is declared only
' to satisfy the interface and is never raised here. Values the presenter writes land in
' auto-properties or the single bundle field, where a test can read them back, and every
' notification and progress callback is an empty no-op.
Imports DocBundle.Core
Imports DocBundle.View

Namespace Mock
Public Class MainMock
    Implements IMainView
    ''' <summary>
    ''' Builds a presenter over this mock and passes forceLoadContext through unchanged; the
    ''' presenter is held only in a local, so the mock keeps no reference to it afterwards.
    ''' </summary>
    Public Sub LoadPresenter(ByVal forceLoadContext As Boolean)
        Dim p As New Presenter.MainPresenter(Me, forceLoadContext)
    End Sub

    ''' <summary>
    ''' The id is passed ByRef starting at 0, so a handler can write the new advanced-add id into
    ''' it. If no handler is attached, or none assigns it, the method returns 0. Each call sends a
    ''' fresh GUID string as the settings payload, so two calls never send the same value.
    ''' </summary>
    Public Function RaiseSaveAdvancedAddSettingsCmd() As Integer
        Dim id As Integer = 0
        RaiseEvent SaveAdvancedAddSettingsCmd(id, Guid.NewGuid.ToString)
        Return id
    End Function

    ''' <summary>
    ''' Forwards the given id, such as one returned by RaiseSaveAdvancedAddSettingsCmd, to the apply
    ''' event without checking it.
    ''' </summary>
    Public Sub RaiseApplyAdvancedAddSettingsCmd(ByVal advancedAddId As Integer)
        RaiseEvent ApplyAdvancedAddSettingsCmd(advancedAddId)
    End Sub

    ''' <summary>
    ''' Simulates the user's save command; the event carries no arguments.
    ''' </summary>
    Public Sub Save()
        RaiseEvent SaveBundleCmd()
    End Sub

    ''' <summary>
    ''' Host context values are plain auto-properties with no checks, left at their defaults
    ''' (Nothing, 0, False) until the presenter or a test sets them.
    ''' </summary>
    Public Property EdmVault As EPDM.Interop.epdm.EdmVault5 Implements View.IMainView.EdmVault
    Public Property EdmFolderId As Integer Implements View.IMainView.EdmFolderId
    Public Property EdmFileId As Integer Implements View.IMainView.EdmFileId
    Public Property IsTaskMode As Boolean Implements View.IMainView.IsTaskMode
    ''' <summary>
    ''' Of the events declared in this class, only SaveAdvancedAddSettingsCmd,
    ''' ApplyAdvancedAddSettingsCmd and SaveBundleCmd are raised, by the helper methods above.
    ''' Handlers attached to any other event never run from this mock.
    ''' </summary>
    Public Event SaveFavoriteCmd(ByVal favoriteName As String, ByVal isMandatory As Boolean, ByVal lockUnlock As Boolean) Implements View.IMainView.SaveFavoriteCmd
    Public Property Favorites As List(Of String) Implements View.IMainView.Favorites
    Public Property Favorite As String Implements View.IMainView.Favorite
    Public Event LoadFavoriteCmd() Implements View.IMainView.LoadFavoriteCmd
    Public Event ShowHelpCmd() Implements View.IMainView.ShowHelpCmd
    Public Event AddFavoriteCmd() Implements View.IMainView.AddFavoriteCmd
    Public Event OverWriteFavoriteCmd(ByVal lockUnlock As Boolean) Implements View.IMainView.OverWriteFavoriteCmd
    Public Event SaveAdvancedAddSettingsCmd(ByRef advancedAddId As Integer, ByVal settingsAsJson As String) Implements View.IMainView.SaveAdvancedAddSettingsCmd
    Public Property Id As Integer Implements View.IMainView.Id
    Public Event AddDocumentCmd(ByVal filter As List(Of String), ByVal folderId As Integer) Implements View.IMainView.AddDocumentCmd
    Public Event AddFilesCmd(paths() As String, folderId As Integer) Implements View.IMainView.AddFilesCmd
    Public Event GenerateBundleCmd As View.IMainView.DOnGenerateBundleCmd Implements View.IMainView.GenerateBundleCmd
    Public Event SaveBundleCmd() Implements View.IMainView.SaveBundleCmd
    Public Event RemoveCmd(ByVal items As List(Of Node), ByVal del As Boolean, ByVal suppress As Boolean, lockUnlocksuppress As Boolean) Implements View.IMainView.RemoveCmd
    Public Event AddSectionCmd(ByVal sectionName As String, ByVal parentId As Integer) Implements View.IMainView.AddSectionCmd
    Public Event MoveCmd(ByVal items As List(Of Node), ByVal parentNode As Node, ByVal dragged As Boolean) Implements View.IMainView.MoveCmd
    Public Event RenameCmd(ByVal item As Node, ByVal value As String) Implements View.IMainView.RenameCmd
    Public Event ExpandCmd(ByVal item As Node, ByVal expand As Boolean) Implements View.IMainView.ExpandCmd

    ''' <summary>
    ''' Backing store for Bundle: one slot shared across all contexts.
    ''' </summary>
    Private _bundle As Core.Bundle
    ''' <summary>
    ''' The context argument is ignored on both get and set, so every context reads and writes the
    ''' same bundle. A read before any set returns Nothing.
    ''' </summary>
    Public Property Bundle(ByVal context As Data.Context) As Core.Bundle Implements View.IMainView.Bundle
        Get
            Return _bundle
        End Get
        Set(ByVal Value As Core.Bundle)
            _bundle = Value
        End Set
    End Property

    Public Property Saved As Boolean Implements View.IMainView.Saved
    Public Event ShowSettingsFrmCmd() Implements View.IMainView.ShowSettingsFrmCmd
    Public Event Displayed(ByVal hasFailedLoadingContext As Boolean) Implements View.IMainView.Displayed
    Public Event AddParentReferencesCmd(ByVal strList As EPDM.Interop.epdm.EdmStrLst5, ByVal parentFolderId As Integer) Implements View.IMainView.AddParentReferencesCmd
    Public Event ApplyAdvancedAddSettingsCmd(ByVal advancedAddId As Integer) Implements View.IMainView.ApplyAdvancedAddSettingsCmd
    Public Property Numbering As Boolean Implements View.IMainView.Numbering
    Public Event NumberingChanged(ByVal numbering As Boolean) Implements View.IMainView.NumberingChanged
    Public Event CloseCmd() Implements View.IMainView.CloseCmd
    Public Event DeleteFavorite() Implements View.IMainView.DeleteFavorite
    Public Event RenameCvdFile() Implements View.IMainView.RenameCvdFile
    Public Event UpdateViewForSection(ByVal sectionId As Integer, ByVal savePrevState As Boolean) Implements View.IMainView.UpdateViewForSection
    Public Event GoToCmd(ByVal id As Integer) Implements View.IMainView.GoToCmd
    Public Event ApplyAllAdvancedAddCmd(ByVal o As Boolean) Implements View.IMainView.ApplyAllAdvancedAddCmd
    Public Property NoSave As Boolean Implements View.IMainView.NoSave


    ''' <summary>
    ''' The view notifications are empty, so the mock builds no tree of documents or sections.
    ''' Changes are visible only through Bundle and the other properties.
    ''' </summary>
    Public Sub DocumentsAdded(ByVal documents As List(Of Document), ByVal context As Data.Context, ByVal refresh As Boolean) Implements View.IMainView.DocumentsAdded
    End Sub

    Public Sub DocumentsUpdated(ByVal documentIds As List(Of Integer), ByVal context As Data.Context, ByVal refresh As Boolean) Implements View.IMainView.DocumentsUpdated

    End Sub

    Public Sub DocumentsDeleted(ByVal documentIds As List(Of Integer), ByVal context As Data.Context, ByVal refresh As Boolean) Implements View.IMainView.DocumentsDeleted

    End Sub

    ''' <summary>
    ''' The optional flag defaults to True but, like the other arguments, is ignored.
    ''' </summary>
    Public Sub SectionsAdded(ByVal sections As List(Of Section), ByVal context As Data.Context, ByVal refresh As Boolean, Optional ByVal b As Boolean = True) Implements View.IMainView.SectionsAdded

    End Sub

    Public Sub SectionsUpdated(ByVal sectionIds As List(Of Integer), ByVal context As Data.Context, ByVal refresh As Boolean) Implements View.IMainView.SectionsUpdated

    End Sub

    Public Sub SectionsDeleted(ByVal sectionIds As List(Of Integer), ByVal context As Data.Context, ByVal refresh As Boolean) Implements View.IMainView.SectionsDeleted

    End Sub

    ''' <summary>
    ''' Renaming notifications are dropped as well, so no display names are cached here.
    ''' </summary>
    Public Sub UpdateNames(ByVal context As Data.Context) Implements View.IMainView.UpdateNames

    End Sub
    Public Property StatusMsg As String Implements View.IMainView.StatusMsg
    Public Event UnlockCvdFileCmd() Implements View.IMainView.UnlockCvdFileCmd
    ''' <summary>
    ''' These events are declared Private yet still implement the interface events, so handlers can
    ''' attach only through an IMainView reference. Nothing in this class raises them.
    ''' </summary>
    Private Event IMainView_SortSections(ByVal sender As Object, ByVal e As Boolean) Implements View.IMainView.SortSections
    Private Event IMainView_SortDocuments(ByVal sender As Object, ByVal e As Boolean) Implements View.IMainView.SortDocuments
    Public Event GenerateReport(ByVal isDetaillledReport As Boolean) Implements View.IMainView.GenerateReport

    ''' <summary>
    ''' These flags only store what is assigned; nothing in the mock reacts to a change.
    ''' </summary>
    Public Property ViewEnabled As Boolean Implements IMainView.ViewEnabled

    Public Property SortSectionsChecked As Boolean Implements IMainView.SortSectionsChecked

    Public Property SortDocumentsChecked As Boolean Implements IMainView.SortDocumentsChecked

    ''' <summary>
    ''' Progress reporting is a no-op, so count is accepted without any range check, and start, step
    ''' and end need no particular order here.
    ''' </summary>
    Public Sub ProgressStart(count As Integer) Implements IMainView.ProgressStart

    End Sub

    Public Sub ProgressStep() Implements IMainView.ProgressStep

    End Sub

    Public Sub ProgressEnd() Implements IMainView.ProgressEnd

    End Sub
End Class
End Namespace

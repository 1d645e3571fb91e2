' Drives the main bundle window: view commands arrive as events, and each handler forwards them to
' a BundleService, then for most edits asks the service to re-sort or to refresh the view from its
' context. The shared base constructor defines the delegates and attaches the view handlers, then
' creates the service and loads the context. The constructor here then loads favorites and either
' selects a bundle or creates one. Only after that does it hook the service's progress and enable
' events, which are re-raised as this class's own events.
Imports DocBundle.Core
Imports DocBundle.Services
Imports DocBundle.View
Imports EPDM.Interop.epdm

Namespace Presenter
    ''' <summary>
    ''' The base constructor calls DefineDelegates and AddViewHandlers and creates _Service before
    ''' the body of New below runs, so those overrides must not rely on state set there.
    ''' </summary>
    Public Class MainPresenter
        Inherits Presenter(Of IMainView, BundleService)

        ''' <summary>
        ''' Handlers are kept in fields so that RemoveViewHandlers passes RemoveHandler the same
        ''' delegates that AddViewHandlers attached.
        ''' </summary>
        Private _dOnAddParentReferencesCmd As Action(Of EdmStrLst5, Integer)
        Private _dOnAddDocumentCmd As Action(Of List(Of String), Integer)
        Private _dOnSaveBundleCmd As Action
        Private _dLoadFavoriteCmd As Action
        Private _dShowHelpCmd As Action
        Private _dCloseCmd As Action
        Private _dDeleteFavorite As Action
        Private _dRenameCvdFile As Action
        Private _dUnlockCvdFileCmd As Action
        Private _dAddFavoriteCmd As Action
        Private _dGenerateReport As Action(Of Boolean)
        Private _dOnRemoveCmd As Action(Of List(Of Node), Boolean, Boolean, Boolean)
        Private _dSaveFavoriteCmd As Action(Of String, Boolean, Boolean)
        Private _dOnRenameCmd As Action(Of Node, String)
        Private _dOnExpandCmd As Action(Of Node, Boolean)
        Private _dOnNumberingChanged As Action(Of Boolean)
        Private _dUpdateViewFromContext As Action(Of Boolean)
        ''' <summary>
        ''' View-defined delegate types are used where the handler has ByRef parameters, since
        ''' Action(Of ...) only offers ByVal parameters.
        ''' </summary>
        Private _dOnGenerateBundleCmd As IMainView.DOnGenerateBundleCmd
        Private _dOnGoToCmd As Action(Of Integer)
        Private _dApplyAdvancedAddSettingsCmd As Action(Of Integer)
        Private _dOnSaveAdvancedAddSettingsCmd As IMainView.SaveAdvancedAddSettingsCmdEventHandler
        Private _dOverWriteFavoriteCmd As Action(Of Boolean)
        ''' <summary>
        ''' These events re-raise the service's events, so code holding the presenter can follow
        ''' progress and enabling without subscribing to the service.
        ''' </summary>
        Public Event ProgressStart As Action(Of Integer)
        Public Event ProgressEnd As Action
        Public Event ProgressStep As Action(Of String)
        Public Event Enable As Action(Of Boolean)

        ''' <summary>
        ''' Delegates for the service events are created in DefineServiceDelegates and shared by
        ''' AddServiceHandlers and RemoveServiceHandlers.
        ''' </summary>
        Private _dProgressStart As Action(Of Integer)
        Private _dProgressEnd As Action
        Private _dProgressStep As Action(Of String)
        Private _dEnable As Action(Of Boolean)

        Public Sub New(view As IMainView, forceLoadContext As Boolean)
            MyBase.New(view, forceLoadContext)
            ' This runs after the base constructor has already loaded the context for the view's
            ' file, or an empty context.
            _Service.LoadFavorites()
            Dim bundles = _Service.GetAll
            ' When the context already holds bundles, only the first is shown; otherwise a new
            ' Bundle carrying the Id of the current settings is added.
            If bundles IsNot Nothing AndAlso bundles.Count > 0 Then
                Dim bundle = bundles(0)
                _Service.UpdateViewFromContext(bundle)
            Else
                Dim sett = _Service.GetSettings
                Dim bundle As New Bundle With {
                    .SettingsId = sett.Id
                    }
                _Service.Add(bundle)
            End If
            ' Service events are hooked only after the bundle setup above, so progress or enable
            ' events raised while it ran reach no handler of this presenter.
            _Service.ManageHandlers()
            AddServiceHandlers()


        End Sub

        ''' <summary>
        ''' This is called from the base constructor before _View is set. It also prepares the
        ''' service delegates, so they exist when the constructor later calls AddServiceHandlers.
        ''' </summary>
        Public Overrides Sub DefineDelegates()
            _dOnAddDocumentCmd = AddressOf OnAddDocumentCmd
            _dOnGenerateBundleCmd = AddressOf OnGenerateBundleCmd
            _dOnRemoveCmd = AddressOf OnRemoveCmd
            _dOnSaveBundleCmd = AddressOf OnSaveBundleCmd
            _dGenerateReport = AddressOf OnGenerateReport
            _dOnRenameCmd = AddressOf OnRenameCmd
            _dOnExpandCmd = AddressOf OnExpandCmd
            _dOnNumberingChanged = AddressOf OnNumberingChanged
            _dUpdateViewFromContext = AddressOf UpdateViewFromContext
            _dOnAddParentReferencesCmd = AddressOf OnAddParentReferencesCmd
            _dApplyAdvancedAddSettingsCmd = AddressOf ApplyAdvancedAddSettingsCmd
            _dSaveFavoriteCmd = AddressOf OnSaveFavoriteCmd
            _dLoadFavoriteCmd = AddressOf OnLoadFavoriteCmd
            _dShowHelpCmd = AddressOf OnShowHelpCmd
            _dAddFavoriteCmd = AddressOf OnAddFavoriteCmd
            _dOverWriteFavoriteCmd = AddressOf OnOverWriteFavoriteCmd
            _dCloseCmd = AddressOf OnCloseCmd
            _dDeleteFavorite = AddressOf OnDeleteFavoriteCmd
            _dOnGoToCmd = AddressOf OnGoToCmd
            _dUnlockCvdFileCmd = AddressOf OnUnlockCvdFileCmd
            _dRenameCvdFile = AddressOf OnRenameCvdFile
            _dOnSaveAdvancedAddSettingsCmd = AddressOf OnSaveAdvancedAddSettingsCmd
            DefineServiceDelegates()
        End Sub

        ''' <summary>
        ''' This runs in the base constructor before _Service is created; the handlers only touch
        ''' _Service when an event fires. Some events are attached with an inline AddressOf rather
        ''' than a stored delegate.
        ''' </summary>
        Public Overrides Sub AddViewHandlers()
            AddHandler _View.AddDocumentCmd, _dOnAddDocumentCmd
            AddHandler _View.GenerateBundleCmd, _dOnGenerateBundleCmd
            AddHandler _View.RemoveCmd, _dOnRemoveCmd
            AddHandler _View.SaveBundleCmd, _dOnSaveBundleCmd
            AddHandler _View.GenerateReport, _dGenerateReport
            AddHandler _View.AddSectionCmd, AddressOf OnAddSectionCmd
            AddHandler _View.MoveCmd, AddressOf OnMoveCmd
            AddHandler _View.RenameCmd, _dOnRenameCmd
            AddHandler _View.ExpandCmd, _dOnExpandCmd
            AddHandler _View.NumberingChanged, _dOnNumberingChanged
            AddHandler _View.Displayed, _dUpdateViewFromContext
            AddHandler _View.AddParentReferencesCmd, _dOnAddParentReferencesCmd
            AddHandler _View.ApplyAdvancedAddSettingsCmd, _dApplyAdvancedAddSettingsCmd
            AddHandler _View.SaveFavoriteCmd, _dSaveFavoriteCmd
            AddHandler _View.LoadFavoriteCmd, _dLoadFavoriteCmd
            AddHandler _View.ShowHelpCmd, _dShowHelpCmd
            AddHandler _View.AddFavoriteCmd, _dAddFavoriteCmd
            AddHandler _View.OverWriteFavoriteCmd, _dOverWriteFavoriteCmd
            AddHandler _View.AddFilesCmd, AddressOf OnAddFilesCmd
            AddHandler _View.CloseCmd, _dCloseCmd
            AddHandler _View.DeleteFavorite, _dDeleteFavorite
            AddHandler _View.UpdateViewForSection, AddressOf OnUpdateViewFormSection
            AddHandler _View.GoToCmd, _dOnGoToCmd
            AddHandler _View.UnlockCvdFileCmd, _dUnlockCvdFileCmd
            AddHandler _View.RenameCvdFile, _dRenameCvdFile
            AddHandler _View.SaveAdvancedAddSettingsCmd, _dOnSaveAdvancedAddSettingsCmd
            AddHandler _View.ApplyAllAdvancedAddCmd, AddressOf OnApplyAllAdvancedAddCmd
            AddHandler _View.SortSections, AddressOf OnSortSections
            AddHandler _View.SortDocuments, AddressOf OnSortDocuments
        End Sub

        ''' <summary>
        ''' The flag is stored first. Turning sorting on also sorts at once, while turning it off
        ''' leaves the current order in place.
        ''' </summary>
        Private Sub OnSortDocuments(sender As Object, sort As Boolean)
            _Service.UpdateSortDocumentsProp(sort)
            If sort Then _Service.SortDocuments()
        End Sub

        ''' <summary>
        ''' This follows the same pattern as OnSortDocuments, for sections.
        ''' </summary>
        Private Sub OnSortSections(sender As Object, sort As Boolean)
            _Service.UpdateSortSectionProp(sort)
            If sort Then _Service.SortSections()
        End Sub

        Public Overrides Sub RemoveViewHandlers()
            RemoveHandler _View.AddDocumentCmd, _dOnAddDocumentCmd
            RemoveHandler _View.GenerateBundleCmd, _dOnGenerateBundleCmd
            RemoveHandler _View.RemoveCmd, _dOnRemoveCmd
            RemoveHandler _View.SaveBundleCmd, _dOnSaveBundleCmd
            RemoveHandler _View.GenerateReport, _dGenerateReport
            RemoveHandler _View.RenameCmd, _dOnRenameCmd
            RemoveHandler _View.ExpandCmd, _dOnExpandCmd
            RemoveHandler _View.NumberingChanged, _dOnNumberingChanged
            RemoveHandler _View.Displayed, _dUpdateViewFromContext
            RemoveHandler _View.AddParentReferencesCmd, _dOnAddParentReferencesCmd
            RemoveHandler _View.ApplyAdvancedAddSettingsCmd, _dApplyAdvancedAddSettingsCmd
            RemoveHandler _View.SaveFavoriteCmd, _dSaveFavoriteCmd
            RemoveHandler _View.LoadFavoriteCmd, _dLoadFavoriteCmd
            RemoveHandler _View.ShowHelpCmd, _dShowHelpCmd
            RemoveHandler _View.AddFavoriteCmd, _dAddFavoriteCmd
            RemoveHandler _View.OverWriteFavoriteCmd, _dOverWriteFavoriteCmd
            RemoveHandler _View.CloseCmd, _dCloseCmd
            RemoveHandler _View.DeleteFavorite, _dDeleteFavorite
            RemoveHandler _View.GoToCmd, _dOnGoToCmd
            RemoveHandler _View.UnlockCvdFileCmd, _dUnlockCvdFileCmd
            RemoveHandler _View.RenameCvdFile, _dRenameCvdFile
        End Sub


        Private Sub DefineServiceDelegates()
            _dProgressStart = AddressOf OnProgressStart
            _dProgressEnd = AddressOf OnProgressEnd
            _dProgressStep = AddressOf OnProgressStep
            _dEnable = AddressOf OnEnable
        End Sub

        Private Sub AddServiceHandlers()
            ' This guards against a missing service; when the constructor calls it, the base class
            ' has already assigned _Service.
            If (_Service IsNot Nothing) Then
                AddHandler _Service.ProgressStart, _dProgressStart
                AddHandler _Service.ProgressEnd, _dProgressEnd
                AddHandler _Service.ProgressStep, _dProgressStep
                AddHandler _Service.Enable, _dEnable

            End If

        End Sub
        Private Sub RemoveServiceHandlers()
            If (_Service IsNot Nothing) Then
                RemoveHandler _Service.ProgressStart, _dProgressStart
                RemoveHandler _Service.ProgressEnd, _dProgressEnd
                RemoveHandler _Service.ProgressStep, _dProgressStep
                RemoveHandler _Service.Enable, _dEnable

            End If

        End Sub

        Private Sub OnProgressStart(maximum As String)
            RaiseEvent ProgressStart(maximum)
        End Sub

        Private Sub OnProgressStep(Optional description As String = "")
            RaiseEvent ProgressStep(description)
        End Sub

        Private Sub OnEnable(Enable As Boolean)
            RaiseEvent Enable(Enable)
        End Sub

        Private Sub OnProgressEnd()
            RaiseEvent ProgressEnd()
        End Sub

        ''' <summary>
        ''' SortAll runs after every add so the new entries are sorted together with the existing
        ''' ones.
        ''' </summary>
        Private Sub OnAddDocumentCmd(paths As List(Of String), sectionId As Integer)
            _Service.AddDocuments(paths, sectionId)
            _Service.SortAll()
        End Sub

        ''' <summary>
        ''' The ByRef flags let the view read back values written to them, as far as Generate takes
        ''' them ByRef. The fourth argument is always passed as True from here.
        ''' </summary>
        Private Sub OnGenerateBundleCmd(ByRef ignoreNotFoundFiles As Boolean, deleteIfExists As Boolean, ByRef ignoreNotPossibleConversion As Boolean, ByRef ignoreDeletedDocuments As Boolean)
            Try
                _Service.Generate(ignoreNotFoundFiles, deleteIfExists, ignoreNotPossibleConversion, True, ignoreDeletedDocuments)

            Finally
                ' Placing this in Finally means DisposeSw is called after every generation
                ' attempt, failed ones included.
                _Service.DisposeSw()
            End Try

        End Sub

        Private Sub OnRemoveCmd(nodes As List(Of Node), deleteLinkedDocumentsToAdvAdd As Boolean, detachLinkedDocumentsToAdvAdd As Boolean, deleteSectionsLinkedToAdvAdd As Boolean)
            ' The last argument is fixed to True for deletions started from the view.
            _Service.Delete(nodes, deleteLinkedDocumentsToAdvAdd, detachLinkedDocumentsToAdvAdd, deleteSectionsLinkedToAdvAdd, True)
        End Sub

        Private Sub OnSaveBundleCmd()
            ' The view is refreshed from the context only after saving, so it shows the saved
            ' state.
            _Service.SaveContext()
            _Service.UpdateViewFromContext()
        End Sub

        Private Sub OnGenerateReport(Show As Boolean)
            _Service.CreateReport(Show)
        End Sub

        Private Sub OnAddSectionCmd(name As String, parentId As Integer)
            _Service.AddSection(name, parentId)
            _Service.SortAll()
        End Sub

        Private Sub OnMoveCmd(draggedNodes As List(Of Node), targetNode As Node, buttonClicked As Boolean)
            ' Nothing or an empty selection is ignored before any service call.
            If draggedNodes Is Nothing OrElse draggedNodes.Count <= 0 Then
                Return
            End If
            ' Nodes that were updated
            Dim addedDocuments As List(Of Document) = Nothing
            Dim deletedDocumentIds As List(Of Integer) = Nothing
            Dim updatedDocumentIds As List(Of Integer) = Nothing
            Dim updatedSectionIds As List(Of Integer) = Nothing
            Dim addedSections As List(Of Section) = Nothing
            Dim deletedSectionIds As List(Of Integer) = Nothing

            ' Documents or sections need to be sorted
            Dim sortDocuments As Boolean = False
            Dim sortSections As Boolean = False
            ' Each list and both sort flags start empty and are handed to every Move call, so a
            ' drag of several nodes is reported to the view as one call per category after the
            ' loop.
            For Each draggedNode In draggedNodes
                _Service.Move(draggedNode, targetNode, addedDocuments, deletedDocumentIds, updatedDocumentIds, updatedSectionIds, addedSections, deletedSectionIds, buttonClicked, sortDocuments, sortSections)
            Next
            ' Only categories left non-Nothing are sent to the view: deletions first, then
            ' additions, then updates.
            If deletedDocumentIds IsNot Nothing Then
                _View.DocumentsDeleted(deletedDocumentIds, _Service.Context, True)
            End If
            If deletedSectionIds IsNot Nothing Then
                _View.SectionsDeleted(deletedSectionIds, _Service.Context, True)
            End If
            If addedSections IsNot Nothing Then
                _View.SectionsAdded(addedSections, _Service.Context, True)
            End If
            If addedDocuments IsNot Nothing Then
                _View.DocumentsAdded(addedDocuments, _Service.Context, True)
            End If
            If updatedSectionIds IsNot Nothing Then
                _View.SectionsUpdated(updatedSectionIds, _Service.Context, True)
            End If
            If updatedDocumentIds IsNot Nothing Then
                _View.DocumentsUpdated(updatedDocumentIds, _Service.Context, True)
            End If
            ' Sorting runs after the view has been told of every change, and only for the kinds of
            ' item whose flag ended up True.
            If sortDocuments Then
                _Service.SortDocuments()
            End If
            If sortSections Then
                _Service.SortSections()
            End If
        End Sub

        Private Sub OnRenameCmd(node As Node, newName As String)
            _Service.Rename(node, newName)
        End Sub

        Private Sub OnExpandCmd(node As Node, isExpanded As Boolean)
            ' The view is refreshed from the context after each expand or collapse.
            _Service.Expand(node, isExpanded)
            _Service.UpdateViewFromContext()
        End Sub

        Private Sub OnNumberingChanged(numbering As Boolean)
            _Service.ChangeNumbering(numbering)
        End Sub

        ''' <summary>
        ''' This handles the view's Displayed event.
        ''' </summary>
        Private Sub UpdateViewFromContext(updateBundle As Boolean)
            _Service.UpdateViewFromContext(updateBundle)
            ' ForceRefresh is raised only for the section refresh and sort. It is reset in Finally
            ' so an exception there cannot leave it True for later calls.
            _Service.Context.ForceRefresh = True
            Try
                _Service.UpdateViewFormSection()
                _Service.SortAll()
            Finally
                _Service.Context.ForceRefresh = False
            End Try
        End Sub

        Private Sub OnAddParentReferencesCmd(edmStrLst As EdmStrLst5, sectionId As Integer)
            ' Only documents are re-sorted after adding parent references; sections are left as
            ' they are.
            _Service.AddParentReferences(edmStrLst, sectionId)
            _Service.SortDocuments()
        End Sub


        Private Sub ApplyAdvancedAddSettingsCmd(advancedAddId As Integer)
            ' The advanced-add entry with this id is applied, and then only documents are
            ' re-sorted.
            _Service.AddDocumentsAdvanced(advancedAddId)
            _Service.SortDocuments()
        End Sub


        Private Sub OnSaveFavoriteCmd(favName As String, edit As Boolean, dontAddDocuments As Boolean)
            ' Both the flag and the last saved paths are set before SaveFavorite runs. Because
            ' dontAddDocuments is inverted, False means documents are added.
            _Service.AddDocumentsToSavedFavorite = Not dontAddDocuments
            _Service.Context.SetLastSavedPathForDocuments()
            _Service.SaveFavorite(favName, edit)
        End Sub

        Private Sub OnLoadFavoriteCmd()
            ' Loading, adding and overwriting a favorite all refresh the view with
            ' UpdateViewFromContext(True), unlike deleting, which calls it without an argument.
            _Service.LoadFavorite()
            _Service.UpdateViewFromContext(True)
        End Sub
        Private Sub OnShowHelpCmd()
            _Service.ShowHelp()
        End Sub
        Private Sub OnAddFavoriteCmd()
            _Service.AddFavorite()
            _Service.UpdateViewFromContext(True)
        End Sub

        Private Sub OnOverWriteFavoriteCmd(deleteSectionsLinkedToAdvAdd As Boolean)
            _Service.OverWriteFavorite(deleteSectionsLinkedToAdvAdd)
            _Service.UpdateViewFromContext(True)
        End Sub

        Private Sub OnAddFilesCmd(files As String(), sectionId As Integer)
            _Service.AddFiles(files, sectionId)
            _Service.SortAll()
        End Sub

        Private Sub OnCloseCmd()
            _Service.DisposeSw()
            _Service.DeleteTemporaryFiles()
        End Sub
        Private Sub OnDeleteFavoriteCmd()
            ' The favorite to delete is read from the view's Favorite property at the time of the
            ' command.
            _Service.DeleteFavorite(_View.Favorite)
            _Service.UpdateViewFromContext()
        End Sub
        Private Sub OnUpdateViewFormSection(sectionId As Integer, ForceRefresh As Boolean)
            ' Unlike UpdateViewFromContext, the ForceRefresh value comes from the view here. It is
            ' still reset to False afterwards, even on error.
            _Service.Context.ForceRefresh = ForceRefresh
            Try
                _Service.UpdateViewFormSection(sectionId)
                _Service.SortAll()
            Finally
                _Service.Context.ForceRefresh = False
            End Try
        End Sub
        Private Sub OnGoToCmd(edmFileId As Integer)
            _Service.OpenContainingFolder(edmFileId)
        End Sub
        ''' <summary>
        ''' The view is disabled before unlocking, and this method never enables it again.
        ''' </summary>
        ''' <summary>The bundle file takes the bundle's name once it is saved.</summary>
        Private Sub OnRenameCvdFile()
            ' A new SettingsService is created with no arguments for this call instead of using
            ' _Service.
            Call New SettingsService().RenameCvdFile()
        End Sub

        Private Sub OnUnlockCvdFileCmd()
            _View.ViewEnabled = False
            _Service.UnlockCvdFileCmd()

        End Sub
        ''' <summary>
        ''' advancedAddId is ByRef so an id assigned through AddAdvancedAddSettings can reach the
        ''' view's variable.
        ''' </summary>
        Private Sub OnSaveAdvancedAddSettingsCmd(ByRef advancedAddId As Integer, advName As String)
            _Service.AddAdvancedAddSettings(advancedAddId, advName)
        End Sub
        Private Sub OnApplyAllAdvancedAddCmd(ForceApply As Boolean)
            ' ForceApply is passed through unchanged, and SortAll follows as after the other bulk
            ' adds.
            _Service.ApplyAllAdvancedAdd(ForceApply)
            _Service.SortAll()
        End Sub
    End Class
End Namespace

' Main view contract of the bundle editor, extending the favorites view. The user edits a tree of
' sections and documents, and each add, remove, move, rename, sort, save or generate request is
' raised as an event. The handler answers through the DocumentsAdded/Updated/Deleted and
' SectionsAdded/Updated/Deleted calls, each of which takes the data context and a refresh flag. It
' also drives the progress calls, StatusMsg and ViewEnabled.
Imports DocBundle.Core
Imports DocBundle.Data
Imports EPDM.Interop.epdm

Namespace View
    Public Interface IMainView
        Inherits IFavoriteView

        ''' <summary>
        ''' advancedAddId is ByRef, so a handler can write the saved settings id back to the view
        ''' that raised the event.
        ''' </summary>
        Event SaveAdvancedAddSettingsCmd(ByRef advancedAddId As Integer, advName As String)

        Property Id() As Integer
        ''' <summary>
        ''' Default parameterised property: view(context) gets or sets the bundle for the given data
        ''' context.
        ''' </summary>
        Default Property Bundle(context As Context) As Bundle

        Event AddDocumentCmd As Action(Of List(Of String), Integer)
        Event AddFilesCmd As Action(Of String(), Integer)
        Event GenerateBundleCmd As DOnGenerateBundleCmd
        Event SaveBundleCmd As Action
        Event GenerateReport As Action(Of Boolean)
        ''' <summary>
        ''' RemoveCmd and MoveCmd carry lists of Node, so several tree nodes are handled in one
        ''' request.
        ''' </summary>
        Event RemoveCmd As Action(Of List(Of Node), Boolean, Boolean, Boolean)
        Event AddSectionCmd As Action(Of String, Integer)
        Event MoveCmd As Action(Of List(Of Node), Node, Boolean)
        Event RenameCmd As Action(Of Node, String)
        Event ExpandCmd As Action(Of Node, Boolean)

        Property Saved() As Boolean

        Event ShowSettingsFrmCmd As Action

        Event Displayed As Action(Of Boolean)

        Event AddParentReferencesCmd As Action(Of EdmStrLst5, Integer)

        Event ApplyAdvancedAddSettingsCmd As Action(Of Integer)

        Property Numbering() As Boolean
        Event NumberingChanged As Action(Of Boolean)
        Event CloseCmd As Action
        Event DeleteFavorite As Action

        Event RenameCvdFile As Action

        Event UpdateViewForSection As Action(Of Integer, Boolean)
        Event GoToCmd As Action(Of Integer)
        Event ApplyAllAdvancedAddCmd As Action(Of Boolean)

        ''' <summary>
        ''' When loading of documents is very long, no need to save docBundle
        ''' </summary>
        Property NoSave() As Boolean

        Sub DocumentsAdded(documents As List(Of Document), context As Context, refresh As Boolean)
        Sub DocumentsUpdated(documentIds As List(Of Integer), context As Context, refresh As Boolean)
        Sub DocumentsDeleted(documentIds As List(Of Integer), context As Context, refresh As Boolean)

        ''' <summary>
        ''' startThenEndProgressBar defaults to True. None of the other update calls has this
        ''' option.
        ''' </summary>
        Sub SectionsAdded(sections As List(Of Section), context As Context, refresh As Boolean, Optional startThenEndProgressBar As Boolean = True)
        Sub SectionsUpdated(sectionIds As List(Of Integer), context As Context, refresh As Boolean)
        Sub SectionsDeleted(sectionIds As List(Of Integer), context As Context, refresh As Boolean)
        Sub UpdateNames(context As Context)

        Property StatusMsg() As String

        Event UnlockCvdFileCmd As Action

        Property ViewEnabled() As Boolean

        ''' <summary>
        ''' StartProgressBar
        ''' </summary>
        Sub ProgressStart(count As Integer)

        ''' <summary>
        ''' StepProgressBar
        ''' </summary>
        Sub ProgressStep()

        ''' <summary>
        ''' EndProgressBar
        ''' </summary>
        Sub ProgressEnd()

        Event SortSections As EventHandler(Of Boolean)
        Event SortDocuments As EventHandler(Of Boolean)

        Property SortSectionsChecked() As Boolean
        Property SortDocumentsChecked() As Boolean

        ''' <summary>
        ''' Three of the flags are ByRef, so a handler can change whether not-found files,
        ''' impossible conversions and deleted documents are ignored, and the raiser sees the new
        ''' values. deleteIfExists is passed by value.
        ''' </summary>
        Delegate Sub DOnGenerateBundleCmd(ByRef ignoreNotFoundFiles As Boolean, deleteIfExists As Boolean, ByRef ignoreNotPossibleConversion As Boolean, ByRef ignoreDeletedDocuments As Boolean)

    End Interface
End Namespace

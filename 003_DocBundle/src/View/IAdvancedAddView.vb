' View contract for advanced-add settings, extending the favorites view. The user builds a list of
' conditions, picks a reference file, configuration and folder, and sets drawing and used-in
' options. The view then raises commands to validate, apply or save these settings. The presenter
' reads and writes the state through properties and controls availability through EnableApply and
' the CanExecuteVaidateCmd and CanCreateLinkToProject flags.
Imports DocBundle.Core
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace View
    Public Interface IAdvancedAddView
        Inherits IFavoriteView

        Property Id As Integer
        Property RefFilePath As String
        Property RefFileId As Integer
        Property RefFolderId As Integer
        Property LastSavedPath As String

        Event AddConditionCmd As Action(Of Condition)
        Event DeleteConditionCmd As Action(Of Integer)
        Event DeleteFavoriteCmd As Action
        ''' <summary>
        ''' Default parameterised property: view(context) gets or sets the conditions, with a data
        ''' context passed on every access.
        ''' </summary>
        Default Property Conditions(context As DocBundle.Data.Context) As List(Of Condition)
        Property ISAllSectionConditionIsTrue As Boolean

        Event ValidateAdvancedAddSettingsCmd As Action

        Event ApplyAdvancedAddSettingsCmd As Action

        ''' <summary>
        ''' AddAsmCmdForMock is the string-typed counterpart of this event.
        ''' </summary>
        Event AddAsmCmd As Action(Of EdmStrLst5)
        Event AddAsmCmdForMock As Action(Of String)
        Property Configurations() As List(Of String)
        Property ConfigName() As String

        Event SectionAdded As Action

        Property CanExecuteVaidateCmd() As Boolean

        Property AddUsedInFiles() As Boolean
        Property UsedInFilesTypes() As String
        Property InsertHeadFile() As Boolean
        Property AnalyseMode() As DocBundle.Core.AnalyseMode
        Property FolderId() As Integer
        Property RefFolderPath() As String
        Property SubFolder() As Boolean
        Property DrawSameNamed3D() As Boolean
        Property DrawSameReferencedConfiguration() As Boolean
        Property DrawSameFolder3D() As Boolean

        Event FolderSelected As Action(Of String)

        Event SaveAdvancedAddSettingsCmd As Action
        Property BundleId() As Integer
        Property AdvName() As String

        Property CreateLinkToProject() As Boolean
        Property CanCreateLinkToProject() As Boolean
        Sub EnableApply(enable As Boolean)

        ''' <summary>
        ''' Uses the standard EventHandler signature, unlike the Action-typed events above it.
        ''' </summary>
        Event AnalyseModeChanged As EventHandler

        ''' <summary>
        ''' For continues tests only, nedded when using Form.Show()
        ''' </summary>
        Event AddeFileCmdForMock As Action(Of ePDMFile)

    End Interface
End Namespace

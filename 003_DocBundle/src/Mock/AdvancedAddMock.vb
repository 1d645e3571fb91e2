' A test double for the advanced-add view that lets a presenter be driven without a user
' interface. It implements IAdvancedAddView with plain auto-properties and events, so values
' written by the presenter or a test are simply stored and read back. A test calls LoadPresenter
' to build an AdvancedAddPresenter around this instance. It then sets properties and calls the
' Raise methods or Apply, which fire the view events the presenter reacts to.
Imports DocBundle.Core
Imports DocBundle.Data
Imports DocBundle.View

Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Namespace Mock
Public Class AdvancedAddMock
    Implements DocBundle.View.IAdvancedAddView

    Public Sub LoadPresenter()
        ' The presenter is created with this view and kept only in a local variable. The mock
        ' holds no reference to it afterwards.
        Dim p As New Presenter.AdvancedAddPresenter(Me)
    End Sub

    Public Sub RaiseAddFolder(ByVal path As String)
        ' Simulates a user choosing a folder. In Visual Basic, RaiseEvent with no subscribed
        ' handler does nothing, so these helpers are harmless if the presenter ignores an event.
        RaiseEvent FolderSelected(path)
    End Sub

    ''' <summary>
    ''' The string overload fires AddAsmCmdForMock, not AddAsmCmd, which expects an EdmStrLst5 that
    ''' tests would otherwise have to build.
    ''' </summary>
    Public Sub RaiseAddAsmCmd(ByVal path As String)
        RaiseEvent AddAsmCmdForMock(path)
    End Sub

    ''' <summary>
    ''' This overload of RaiseAddAsmCmd fires AddeFileCmdForMock with an ePDMFile, letting tests add
    ''' a file object instead of a path.
    ''' </summary>
    Public Sub RaiseAddAsmCmd(ByVal eFile As ePDMFile)
        RaiseEvent AddeFileCmdForMock(eFile)
    End Sub

    Public Sub RaiseLoadFavoriteCmd()
        RaiseEvent LoadFavoriteCmd()
    End Sub
    ''' <summary>
    ''' Replays the apply sequence in a fixed order: validate, optionally save, then apply. Handlers
    ''' run synchronously, so validation has finished before saving starts. For example, with
    ''' CreateLinkToProject False only the validate and apply events fire; with it True all three
    ''' fire.
    ''' </summary>
    Public Sub Apply()
        RaiseEvent ValidateAdvancedAddSettingsCmd()
        If CreateLinkToProject Then
            RaiseEvent SaveAdvancedAddSettingsCmd()
        End If
        RaiseEvent ApplyAdvancedAddSettingsCmd()
    End Sub
    Public Sub RaiseOverWriteFavoriteCmd()
        ' Always passes False, so tests exercise only that branch of the overwrite handling.
        RaiseEvent OverWriteFavoriteCmd(False)
    End Sub
    Public Property EdmVault As EPDM.Interop.epdm.EdmVault5 Implements View.IView.EdmVault

    Public Property EdmFolderId As Integer Implements View.IView.EdmFolderId

    Public Property EdmFileId As Integer Implements View.IView.EdmFileId

    Public Property IsTaskMode As Boolean Implements View.IView.IsTaskMode

    Public Event SaveFavoriteCmd As Action(Of String, Boolean, Boolean) Implements View.IFavoriteView.SaveFavoriteCmd

    Public Property Favorites As List(Of String) Implements View.IFavoriteView.Favorites

    Public Property Favorite As String Implements View.IFavoriteView.Favorite

    Public Event LoadFavoriteCmd As Action Implements View.IFavoriteView.LoadFavoriteCmd

    Public Event ShowHelpCmd As Action Implements View.IFavoriteView.ShowHelpCmd

    Public Event AddFavoriteCmd As Action Implements View.IFavoriteView.AddFavoriteCmd

    Public Event OverWriteFavoriteCmd As Action(Of Boolean) Implements View.IFavoriteView.OverWriteFavoriteCmd

    Public Property Id As Integer Implements View.IAdvancedAddView.Id

    Public Property RefFilePath As String Implements View.IAdvancedAddView.RefFilePath

    Public Property RefFileId As Integer Implements View.IAdvancedAddView.RefFileId

    Public Property RefFolderId As Integer Implements View.IAdvancedAddView.RefFolderId

    ''' <summary>
    ''' Single backing list shared by every context value.
    ''' </summary>
    Private _conditions As List(Of Condition)
    ''' <summary>
    ''' The context argument is ignored. Setting Conditions(a) and then reading Conditions(b)
    ''' returns the same list, so the mock cannot keep separate condition sets per context.
    ''' </summary>
    Public Property Conditions(context As Context) As List(Of Condition) Implements View.IAdvancedAddView.Conditions
        Get
            Return _conditions
        End Get
        Set(ByVal Value As List(Of Condition))
            _conditions = Value
        End Set
    End Property

    Public Event AddConditionCmd As Action(Of Condition) Implements View.IAdvancedAddView.AddConditionCmd

    Public Event DeleteConditionCmd As Action(Of Integer) Implements View.IAdvancedAddView.DeleteConditionCmd

    Public Event ValidateAdvancedAddSettingsCmd As Action Implements View.IAdvancedAddView.ValidateAdvancedAddSettingsCmd

    Public Event ApplyAdvancedAddSettingsCmd As Action Implements View.IAdvancedAddView.ApplyAdvancedAddSettingsCmd

    Public Event AddAsmCmd As Action(Of EPDM.Interop.epdm.EdmStrLst5) Implements View.IAdvancedAddView.AddAsmCmd

    Public Property Configurations As List(Of String) Implements View.IAdvancedAddView.Configurations

    Public Property ConfigName As String Implements View.IAdvancedAddView.ConfigName

    Public Property DrawSameNamed3D As Boolean Implements View.IAdvancedAddView.DrawSameNamed3D

    Public Property DrawSameFolder3D As Boolean Implements View.IAdvancedAddView.DrawSameFolder3D

    Public Event SectionAdded As Action Implements View.IAdvancedAddView.SectionAdded

    Public Event DeleteFavoriteCmd As Action Implements View.IAdvancedAddView.DeleteFavoriteCmd

    Public Property CanExecuteVaidateCmd As Boolean Implements View.IAdvancedAddView.CanExecuteVaidateCmd

    Public Property AddUsedInFiles As Boolean Implements View.IAdvancedAddView.AddUsedInFiles

    Public Property UsedInFilesTypes As String Implements View.IAdvancedAddView.UsedInFilesTypes

    Public Property InsertHeadFile As Boolean Implements View.IAdvancedAddView.InsertHeadFile

    Public Property AnalyseMode As AnalyseMode Implements View.IAdvancedAddView.AnalyseMode

    Public Property FolderId As Integer Implements View.IAdvancedAddView.FolderId

    Public Property RefFolderPath As String Implements View.IAdvancedAddView.RefFolderPath

    Public Property SubFolder As Boolean Implements View.IAdvancedAddView.SubFolder

    Public Event FolderSelected As Action(Of String) Implements View.IAdvancedAddView.FolderSelected

    Public Event SaveAdvancedAddSettingsCmd As Action Implements View.IAdvancedAddView.SaveAdvancedAddSettingsCmd

    Public Property BundleId As Integer Implements View.IAdvancedAddView.BundleId

    Public Property AdvName As String Implements View.IAdvancedAddView.AdvName

    Public Property CreateLinkToProject As Boolean Implements View.IAdvancedAddView.CreateLinkToProject

    Public Property CanCreateLinkToProject As Boolean Implements View.IAdvancedAddView.CanCreateLinkToProject

    Public Property LastSavedPath As String Implements View.IAdvancedAddView.LastSavedPath

    Public Property DrawSameReferencedConfiguration As Boolean Implements View.IAdvancedAddView.DrawSameReferencedConfiguration

    Private _IsAllSectionConditionIsTrue As Boolean
    Public Property ISAllSectionConditionIsTrue As Boolean Implements View.IAdvancedAddView.ISAllSectionConditionIsTrue
        Get
            Return _IsAllSectionConditionIsTrue
        End Get
        Set(ByVal value As Boolean)
            _IsAllSectionConditionIsTrue = value
        End Set
    End Property

    ''' <summary>
    ''' Intentionally empty, so the mock does not record whether the presenter enabled or disabled
    ''' Apply. Tests cannot assert on that state.
    ''' </summary>
    Public Sub EnableApply(enable As Boolean) Implements View.IAdvancedAddView.EnableApply

    End Sub

    Public Event AnalyseModeChanged As EventHandler Implements View.IAdvancedAddView.AnalyseModeChanged

    ''' <summary>
    ''' These two events exist only for the mock path and are fired solely by the RaiseAddAsmCmd
    ''' overloads above.
    ''' </summary>
    Public Event AddAsmCmdForMock As Action(Of String) Implements View.IAdvancedAddView.AddAsmCmdForMock
    Public Event AddeFileCmdForMock As Action(Of ePDMFile) Implements View.IAdvancedAddView.AddeFileCmdForMock

End Class
End Namespace

' Connects the advanced-add settings view to its service and keeps the view's Apply button in step
' with the current input. The constructor loads favorites, then fetches the settings for the
' view's id or creates and registers new ones. It copies positive reference ids from the view into
' those settings, pushes them back into the view and sets the initial Apply state. DefineDelegates
' must run before AddViewHandlers, because the delegate fields it fills are what get attached.
' RemoveViewHandlers detaches those same stored instances. Most command handlers forward to the
' service and then call EnableApply.
Imports DocBundle.Core
Imports DocBundle.Services
Imports DocBundle.View
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace Presenter
Public Class AdvancedAddPresenter
    Inherits Presenter(Of IAdvancedAddView, AdvancedAddService)

    ''' <summary>
    ''' Each delegate field keeps the exact instance attached in AddViewHandlers, so
    ''' RemoveViewHandlers can detach it again.
    ''' </summary>
    Private _dValidateAdvancedAddSettingsCmd As Action

    Private _dLoadFavoriteCmd As Action

    Private _dShowHelpCmd As Action

    Private _dDeleteFavorite As Action

    Private _dDeleteConditionCmd As Action(Of Integer)

    Private _dAddAsmCmd As Action(Of EdmStrLst5)

    Private _dSaveFavoriteCmd As Action(Of String, Boolean, Boolean)

    Private _dFolderSelectedCmd As Action(Of String)

    Private _dAddFavoriteCmd As Action

    Private _dOverWriteFavoriteCmd As Action(Of Boolean)
    Public Sub New(view As IAdvancedAddView)
        MyBase.New(view)
        _Service.LoadFavorites()
        ' These are read before the settings change, and they are used only for the FILE-mode
        ' check further down.
        Dim refFileId = view.RefFileId
        Dim refFolderId = view.RefFolderId
        Dim id = view.Id

        Dim advancedAdd = _Service.GetAdvancedAdd(id)
        ' When there are no stored settings for this id, new default settings are created and
        ' registered with the service before the values below are applied.
        If advancedAdd Is Nothing Then
            advancedAdd = New AdvancedAddSettings
            _Service.Add(advancedAdd)
        End If

        ' A view value of zero or less keeps the stored id. For example, view 0 and stored 17
        ' gives 17, while view 9 gives 9.
        advancedAdd.RefFileId = If(_View.RefFileId > 0, _View.RefFileId, advancedAdd.RefFileId)
        advancedAdd.RefFolderId = If(_View.RefFolderId > 0, _View.RefFolderId, advancedAdd.RefFolderId)
        ' The mode is forced to FILE only when both view ids are positive. Otherwise the stored
        ' mode is kept.
        If refFileId > 0 AndAlso refFolderId > 0 Then
            advancedAdd.AnalyseMode = AnalyseMode.FILE
        End If
        _View.CreateLinkToProject = True
        ' Creating a link is only allowed while the settings have no positive BundleId.
        _View.CanCreateLinkToProject = advancedAdd.BundleId <= 0
        _Service.UpdateViewFromContext(advancedAdd)
        ' EnableApply throws for an unsupported AnalyseMode, so construction fails in that case
        ' too.
        EnableApply()
    End Sub

    Public Overrides Sub DefineDelegates()
        _dDeleteConditionCmd = New Action(Of Integer)(AddressOf OnDeleteConditionCmd)
        _dValidateAdvancedAddSettingsCmd = New Action(AddressOf OnValidateAdvancedAddSettingsCmd)
        _dAddAsmCmd = New Action(Of EdmStrLst5)(AddressOf OnAddAsmCmd)

        _dLoadFavoriteCmd = New Action(AddressOf OnLoadFavoriteCmd)
        _dShowHelpCmd = New Action(AddressOf OnShowHelpCmd)
        _dAddFavoriteCmd = New Action(AddressOf OnAddFavoriteCmd)
        _dOverWriteFavoriteCmd = New Action(Of Boolean)(AddressOf OnOverWriteFavoriteCmd)
        _dSaveFavoriteCmd = New Action(Of String, Boolean, Boolean)(AddressOf OnSaveFavoriteCmd)
        _dDeleteFavorite = New Action(AddressOf OnDeleteFavorite)
        _dFolderSelectedCmd = New Action(Of String)(AddressOf OnFolderSelectedCmd)
    End Sub

    Public Overrides Sub AddViewHandlers()
        ' The handlers added here with AddressOf are removed with AddressOf in RemoveViewHandlers.
        AddHandler _View.AddConditionCmd, AddressOf OnAddConditionCmd
        AddHandler _View.DeleteConditionCmd, _dDeleteConditionCmd
        AddHandler _View.ValidateAdvancedAddSettingsCmd, _dValidateAdvancedAddSettingsCmd
        AddHandler _View.AddAsmCmd, _dAddAsmCmd
        AddHandler _View.AddAsmCmdForMock, AddressOf OnAddAsmCmdForMock
        AddHandler _View.AddeFileCmdForMock, AddressOf OnAddeFileCmdForMock
        AddHandler _View.LoadFavoriteCmd, _dLoadFavoriteCmd
        AddHandler _View.ShowHelpCmd, _dShowHelpCmd
        AddHandler _View.AddFavoriteCmd, _dAddFavoriteCmd
        AddHandler _View.OverWriteFavoriteCmd, _dOverWriteFavoriteCmd
        AddHandler _View.SaveFavoriteCmd, _dSaveFavoriteCmd
        AddHandler _View.DeleteFavoriteCmd, _dDeleteFavorite
        AddHandler _View.FolderSelected, _dFolderSelectedCmd
        AddHandler _View.AnalyseModeChanged, AddressOf OnAnalyseModeChanged
    End Sub

    ''' <summary>
    ''' The two mock handlers use AddAsmFile overloads that take a path or an ePDMFile. Unlike
    ''' OnAddAsmCmd, they do not recompute Apply.
    ''' </summary>
    Private Sub OnAddAsmCmdForMock(obj As String)
        _Service.AddAsmFile(obj)
    End Sub

    Private Sub OnAddeFileCmdForMock(obj As ePDMFile)
        _Service.AddAsmFile(obj)
    End Sub

    ''' <summary>
    ''' A mode switch changes which fields EnableApply checks, so Apply is re-evaluated.
    ''' </summary>
    Private Sub OnAnalyseModeChanged(sender As Object, e As EventArgs)
        EnableApply()
    End Sub

    Public Overrides Sub RemoveViewHandlers()
        RemoveHandler _View.AddConditionCmd, AddressOf OnAddConditionCmd
        RemoveHandler _View.AddAsmCmdForMock, AddressOf OnAddAsmCmdForMock
        RemoveHandler _View.AddeFileCmdForMock, AddressOf OnAddeFileCmdForMock
        RemoveHandler _View.AnalyseModeChanged, AddressOf OnAnalyseModeChanged
        RemoveHandler _View.DeleteConditionCmd, _dDeleteConditionCmd
        RemoveHandler _View.ValidateAdvancedAddSettingsCmd, _dValidateAdvancedAddSettingsCmd
        RemoveHandler _View.AddAsmCmd, _dAddAsmCmd
        RemoveHandler _View.LoadFavoriteCmd, _dLoadFavoriteCmd
        RemoveHandler _View.ShowHelpCmd, _dShowHelpCmd
        RemoveHandler _View.AddFavoriteCmd, _dAddFavoriteCmd
        RemoveHandler _View.OverWriteFavoriteCmd, _dOverWriteFavoriteCmd
        RemoveHandler _View.SaveFavoriteCmd, _dSaveFavoriteCmd
        RemoveHandler _View.DeleteFavoriteCmd, _dDeleteFavorite
        RemoveHandler _View.FolderSelected, _dFolderSelectedCmd
    End Sub

    Private Sub OnAddConditionCmd(condition As Condition)
        _Service.AddOrUpdateCondition(condition)
        EnableApply()
    End Sub

    Private Sub OnDeleteConditionCmd(conditionId As Integer)
        _Service.DeleteCondition(conditionId)
        EnableApply()
    End Sub

    ''' <summary>
    ''' This copies view values into the service context only, and the Apply state is left
    ''' unchanged.
    ''' </summary>
    Private Sub OnValidateAdvancedAddSettingsCmd()
        _Service.UpdateContextFromView()
    End Sub

    Private Sub OnAddAsmCmd(edmStrLst As EdmStrLst5)
        _Service.AddAsmFile(edmStrLst)
        EnableApply()
    End Sub

    Private Sub OnLoadFavoriteCmd()
        _Service.LoadFavorite()
        EnableApply()
    End Sub

    Private Sub OnShowHelpCmd()
        _Service.ShowHelp()
    End Sub

    Private Sub OnAddFavoriteCmd()
        _Service.AddFavorite()
    End Sub

    Private Sub OnOverWriteFavoriteCmd(deleteSectionsLinkedToAdvAdd As Boolean)
        _Service.OverWriteFavorite()
    End Sub

    Private Sub OnSaveFavoriteCmd(favName As String, edit As Boolean, dontAddDocuments As Boolean)
        ' Saving needs a non-empty collection from the view for the service context. If it is
        ' empty, a DocBundleException with EmptyConditionList is raised and nothing is saved.
        If _View(_Service.Context).Count > 0 Then
            _Service.SaveFavorite(favName, edit)
        Else
            Throw New DocBundleException(DocBundleErrorCode.EmptyConditionList, Nothing)
        End If
    End Sub

    Private Sub OnDeleteFavorite()
        _Service.DeleteFavorite(_View.Favorite)
    End Sub

    Private Sub OnFolderSelectedCmd(folderPath As String)
        _Service.UpdateFolderView(folderPath)
        EnableApply()
    End Sub

    ''' <summary>
    ''' Apply is enabled only when the current mode's reference data is complete and the view's
    ''' collection for the context is non-empty.
    ''' </summary>
    Private Sub EnableApply()
        Dim aControlValue As Boolean
        Select Case _View.AnalyseMode
            ' Both file modes need a non-empty RefFilePath plus a positive RefFileId and a
            ' positive RefFolderId. For example, path set, file id 4 and folder id 0 gives False.
            Case AnalyseMode.FILE, AnalyseMode.FILEWITHOUTDEPENDENCIES
                aControlValue = Not String.IsNullOrEmpty(_View.RefFilePath) AndAlso _View.RefFileId > 0 AndAlso _
                    _View.RefFolderId > 0
            ' FOLDER mode checks RefFolderPath together with FolderId, not RefFolderId.
            Case AnalyseMode.FOLDER
                aControlValue = Not String.IsNullOrEmpty(_View.RefFolderPath) AndAlso _
                                _View.FolderId > 0
            Case Else
                ' Any new AnalyseMode value must be handled here, or every caller of EnableApply
                ' throws.
                Throw New NotSupportedException
        End Select

        ' The count check comes last and applies to every mode. For example, a valid FOLDER path
        ' with FolderId 5 but a count of 0 keeps Apply disabled.
        aControlValue = aControlValue AndAlso _View(_Service.Context).Count > 0
        _View.EnableApply(aControlValue)
    End Sub
End Class

End Namespace

' Small helper classes nested in Generate each hold one captured value (a group, ID, name, folder
' path, rebuild file or form) and expose one predicate or action that tests or adds items against
' it. Most have a copy constructor that copies only that value from another instance. The copy
' leaves the other fields unset. VaultContext supplies the vault and the owning Generate, so
' FolderFilter and RebuildListBuilder can call back into Generate's IsContainFolder and
' addFileToList.
Imports myPDMStandard2013
Imports EPDM.Interop.epdm

Namespace myPDMtools
Partial Public Class Generate
    Implements EPDM.Interop.epdm.IEdmAddIn5
    Partial Private Class SearchGroupMatcher
        Public group As EPDM.Interop.epdm.IEdmUserGroup7
        Friend Function IsSameGroup(ByVal groupRights As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights) As Boolean
            ' Groups are compared by name, not by object identity, so two different group objects
            ' with equal names match. The group field must be assigned first, or reading Name
            ' fails.
            Return groupRights.NameOfGroup = group.Name
        End Function
    End Class
    Private Class FavoriteSearchMatcher
        Public searchId As Integer
        Public Sub New(ByVal other As FavoriteSearchMatcher)
            ' When other is Nothing, searchId keeps its default of 0, and it then matches only
            ' favorites whose SearchID is 0.
            If other IsNot Nothing Then
                searchId = other.searchId
            End If
        End Sub
        Friend Function MatchesFavorite(ByVal favorite As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchFavorite) As Boolean
            Return favorite.SearchID = searchId
        End Function
    End Class
    Private Class GroupRightsMatcher
        Public group As EPDM.Interop.epdm.IEdmUserGroup7
        Public Sub New(ByVal other As GroupRightsMatcher)
            If other IsNot Nothing Then
                group = other.group
            End If
        End Sub
        Friend Function MatchesGroup(ByVal groupRights As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights) As Boolean
            Return groupRights.NameOfGroup = group.Name
        End Function
    End Class
    Private Class FolderFilter
        Public folderPath As String
        Public context As VaultContext
        Public Sub New(ByVal other As FolderFilter)
            If other IsNot Nothing Then
                folderPath = other.folderPath
            End If
        End Sub
        Friend Function ContainsFolder(ByVal folderId As String) As Boolean
            ' Delegates to the owner's IsContainFolder with the stored path and the context's
            ' vault. The copy constructor does not copy context, so context and its owner must be
            ' assigned before this is called.
            Return context.owner.IsContainFolder(folderId, folderPath, context.vault)
        End Function
    End Class
    Private Class VaultContext
        Public vault As EPDM.Interop.epdm.EdmVault5
        Public owner As Generate
        Public Sub New(ByVal other As VaultContext)
            If other IsNot Nothing Then
                ' Only vault is copied; owner stays Nothing until set, and FolderFilter and
                ' RebuildListBuilder dereference it.
                vault = other.vault
            End If
        End Sub
    End Class
    Private Class RebuildListBuilder
        Public fileList As List(Of myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList)
        Public context As VaultContext
        Public Sub New(ByVal other As RebuildListBuilder)
            If other IsNot Nothing Then
                fileList = other.fileList
            End If
        End Sub
        Friend Sub AddFile(ByVal rebuildFile As myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList)
            ' Ignores the Boolean that TryAddFile returns, for callers that do not need to know
            ' whether the file was added.
            TryAddFile(rebuildFile)
        End Sub
        Friend Function TryAddFile(ByVal rebuildFile As myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList) As Boolean
            ' Hands the file and this builder's list to the owner's addFileToList, whose result is
            ' returned unchanged.
            Return context.owner.addFileToList(rebuildFile, fileList)
        End Function
    End Class
    Private Class RebuildFileMatcher
        Public file As myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList
        Friend Function IsSameFile(ByVal otherFile As myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList) As Boolean
            ' Both IDs must agree, so the same EpdmFileID under another ParentFolderID counts as a
            ' different entry.
            Return otherFile.EpdmFileID = file.EpdmFileID AndAlso otherFile.ParentFolderID = file.ParentFolderID
        End Function
    End Class
    Private Class MenuMatcher
        Public menuId As Integer
        Public Sub New(ByVal other As MenuMatcher)
            If other IsNot Nothing Then
                menuId = other.menuId
            End If
        End Sub
        Friend Function MatchesMenu(ByVal menu As myPDMStandard2013.DataRecovery.DataRecoveryConfigData.clMenu) As Boolean
            ' The integer is turned into text before comparing. For example, 42 becomes "42", so
            ' sID matches only when it holds that plain decimal form.
            Return menu.sID = CStr(menuId)
        End Function
    End Class
    Private Class GroupNameMatcher
        Public group As EPDM.Interop.epdm.IEdmUserGroup7
        Public Sub New(ByVal other As GroupNameMatcher)
            If other IsNot Nothing Then
                group = other.group
            End If
        End Sub
        Friend Function MatchesName(ByVal groupName As String) As Boolean
            Return groupName = group.Name
        End Function
    End Class
    Private Class CounterNameMatcher
        Public counterName As String
        Friend Function MatchesName(ByVal counter As torneLix.RD.Tools.SmartCounter.clTypeCounter) As Boolean
            Return counter.Name = counterName
        End Function
    End Class
    Private Class RangeCounterMatcher
        Public rangeForm As torneLix.RD.Tools.SmartCounter.frmRangeCounter
        Friend Function MatchesSelected(ByVal counter As torneLix.RD.Tools.SmartCounter.clTypeCounter) As Boolean
            ' Reads the combo box text on every call, so matches follow whatever counter name the
            ' form currently shows.
            Return counter.Name = rangeForm.swfcbCounterName.Text
        End Function
    End Class
    Private Class MessageTaskToggler
        Public messageTask As ucPDMmessageTask
        Public owner As Generate
        Friend Sub OnToolChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Disables the message task only while index 8 is selected in the tools combo. Any
            ' other index, including -1 for no selection, enables it.
            messageTask.Enabled = owner.spOptions.swfcbTools.SelectedIndex <> 8
        End Sub
    End Class
End Class
End Namespace

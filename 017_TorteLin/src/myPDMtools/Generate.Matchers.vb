Imports myPDMStandard2013
Imports EPDM.Interop.epdm

Namespace myPDMtools
Partial Public Class Generate
    Implements EPDM.Interop.epdm.IEdmAddIn5
    Partial Private Class af
        Public gb As EPDM.Interop.epdm.IEdmUserGroup7
        Friend Function IsSameGroup(ByVal m1 As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights) As Boolean
            Return m1.NameOfGroup = gb.Name
        End Function
    End Class
    ''' <summary>
    ''' Copy constructors copy only the ID, folder, vault or list field, so owner and context must
    ''' be set on the new object before its matcher is called.
    ''' </summary>
    Private Class FavoriteSearchMatcher
        Public searchId As Integer
        Public Sub New(ByVal other As FavoriteSearchMatcher)
            If other IsNot Nothing Then
                searchId = other.searchId
            End If
        End Sub
        Friend Function MatchesFavorite(ByVal m1 As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchFavorite) As Boolean
            Return m1.SearchID = searchId
        End Function
    End Class
    Private Class GroupRightsMatcher
        Public group As EPDM.Interop.epdm.IEdmUserGroup7
        Public Sub New(ByVal other As GroupRightsMatcher)
            If other IsNot Nothing Then
                group = other.group
            End If
        End Sub
        Friend Function MatchesGroup(ByVal m1 As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights) As Boolean
            Return m1.NameOfGroup = group.Name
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
        Friend Function ContainsFolder(ByVal m1 As String) As Boolean
            Return context.owner.IsContainFolder(m1, folderPath, context.vault)
        End Function
    End Class
    Private Class VaultContext
        Public vault As EPDM.Interop.epdm.EdmVault5
        Public owner As Generate
        Public Sub New(ByVal other As VaultContext)
            If other IsNot Nothing Then
                vault = other.vault
            End If
        End Sub
    End Class
    ''' <summary>
    ''' The copy shares the same list object, so files added through either builder land in one
    ''' list.
    ''' </summary>
    Private Class RebuildListBuilder
        Public fileList As List(Of myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList)
        Public context As VaultContext
        Public Sub New(ByVal other As RebuildListBuilder)
            If other IsNot Nothing Then
                fileList = other.fileList
            End If
        End Sub
        ''' <summary>
        ''' This drops the result of addFileToList; call TryAddFile when the caller needs to know
        ''' whether the file was added.
        ''' </summary>
        Friend Sub AddFile(ByVal a0 As myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList)
            TryAddFile(a0)
        End Sub
        Friend Function TryAddFile(ByVal m1 As myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList) As Boolean
            Return context.owner.addFileToList(m1, fileList)
        End Function
    End Class
    Private Class RebuildFileMatcher
        Public file As myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList
        Friend Function IsSameFile(ByVal m1 As myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList) As Boolean
            ' Both the file ID and the parent folder ID must match, so one file reached through
            ' two folders gives two entries.
            Return m1.EpdmFileID = file.EpdmFileID AndAlso m1.ParentFolderID = file.ParentFolderID
        End Function
    End Class
    Private Class MenuMatcher
        Public menuId As Integer
        Public Sub New(ByVal other As MenuMatcher)
            If other IsNot Nothing Then
                menuId = other.menuId
            End If
        End Sub
        Friend Function MatchesMenu(ByVal m As myPDMStandard2013.DataRecovery.DataRecoveryConfigData.clMenu) As Boolean
            ' The ID is compared as text: 42 matches "42" but not "042".
            Return m.sID = CStr(menuId)
        End Function
    End Class
    Private Class GroupNameMatcher
        Public group As EPDM.Interop.epdm.IEdmUserGroup7
        Public Sub New(ByVal other As GroupNameMatcher)
            If other IsNot Nothing Then
                group = other.group
            End If
        End Sub
        Friend Function MatchesName(ByVal m1 As String) As Boolean
            Return m1 = group.Name
        End Function
    End Class
    Private Class CounterNameMatcher
        Public counterName As String
        Friend Function MatchesName(ByVal m1 As torneLix.RD.Tools.SmartCounter.clTypeCounter) As Boolean
            Return m1.Name = counterName
        End Function
    End Class
    Private Class RangeCounterMatcher
        Public rangeForm As torneLix.RD.Tools.SmartCounter.frmRangeCounter
        Friend Function MatchesSelected(ByVal m As torneLix.RD.Tools.SmartCounter.clTypeCounter) As Boolean
            ' This reads the combo box text at call time, so the match follows the current
            ' selection, not the one when the matcher was made.
            Return m.Name = rangeForm.swfcbCounterName.Text
        End Function
    End Class
    Private Class MessageTaskToggler
        Public messageTask As ucPDMmessageTask
        Public owner As Generate
        Friend Sub OnToolChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Only index 8 disables the panel; no selection (-1) leaves it enabled.
            messageTask.Enabled = owner.spOptions.swfcbTools.SelectedIndex <> 8
        End Sub
    End Class
End Class
End Namespace

' Stand-in for the PDM vault's batch utilities (get, check-in, add, change state, clear local
' cache), its history, revision numbers and BOM layouts, and file templates. Each works on the
' vault's data file and the files in the vault folder.
Namespace EPDM.Interop.epdm

    Partial Friend Class EdmBatchGet
        Implements IEdmBatchGet

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _files As New List(Of Integer)
        Private ReadOnly _folders As New List(Of Integer)
        Private _lock As Boolean

        Public Sub New(vault As EdmVault5)
            _vault = vault
        End Sub

        Public Sub AddSelection(poVault As IEdmVault5, ByRef ppoSelection() As EdmSelItem) Implements IEdmBatchGet.AddSelection
            If ppoSelection Is Nothing Then Return
            For Each s As EdmSelItem In ppoSelection
                If s.mlDocID = 0 Then _folders.Add(s.mlProjID) Else _files.Add(s.mlDocID)
            Next
        End Sub

        Public Sub AddSelectionEx(poVault As IEdmVault5, lFileID As Integer, lFolderID As Integer, Optional oVersion As Object = Nothing) Implements IEdmBatchGet.AddSelectionEx
            _files.Add(lFileID)
        End Sub

        ''' <summary>Expands the selected folders into their files, sub folders included; Egcf_Lock checks them out too.</summary>
        Public Sub CreateTree(lParentWnd As Integer, lEdmGetCmdFlags As Integer) Implements IEdmBatchGet.CreateTree
            _vault.CheckLoggedIn()
            _lock = (lEdmGetCmdFlags And CInt(EdmGetCmdFlags.Egcf_Lock)) <> 0
            For Each folderId As Integer In _folders
                Dim rel As String = CStr(_vault.Store.FolderEl(folderId).Attribute("path"))
                For Each f As XElement In _vault.Store.Section("folders").Elements("folder").Where(Function(x) CInt(x.Attribute("id")) = folderId OrElse rel = "" OrElse CStr(x.Attribute("path")).StartsWith(rel & "\", StringComparison.OrdinalIgnoreCase))
                    _files.AddRange(New EdmFolder(_vault, CInt(f.Attribute("id"))).FileEls().Select(Function(e) CInt(e.Attribute("id"))))
                Next
            Next
            _folders.Clear()
        End Sub

        Public Sub GetFiles(lParentWnd As Integer, Optional poCallback As Object = Nothing) Implements IEdmBatchGet.GetFiles
            For Each id As Integer In _files.Distinct()
                Dim f As New EdmFile(_vault, id)
                f.GetFileCopy(lParentWnd)
                If _lock Then f.LockFile(0, lParentWnd)
            Next
        End Sub
    End Class

    Partial Friend Class EdmBatchUnlock
        Implements IEdmBatchUnlock

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _files As New List(Of Integer)

        Public Sub New(vault As EdmVault5)
            _vault = vault
        End Sub

        Public Property Comment As String = "" Implements IEdmBatchUnlock.Comment

        Public Sub AddSelection(poVault As IEdmVault5, ByRef ppoSelection() As EdmSelItem) Implements IEdmBatchUnlock.AddSelection
            If ppoSelection Is Nothing Then Return
            _files.AddRange(ppoSelection.Where(Function(s) s.mlDocID <> 0).Select(Function(s) s.mlDocID))
        End Sub

        Public Function CreateTree(lParentWnd As Integer, lEdmUnlockBuildTreeFlags As Integer) As Boolean Implements IEdmBatchUnlock.CreateTree
            _vault.CheckLoggedIn()
            _files.RemoveAll(Function(id) _vault.Store.FileEl(id) Is Nothing OrElse Not New EdmFile(_vault, id).IsLocked)
            Return _files.Count > 0
        End Function

        Public Sub UnlockFiles(lParentWnd As Integer, Optional poCallback As Object = Nothing) Implements IEdmBatchUnlock.UnlockFiles
            For Each id As Integer In _files.Distinct()
                Call New EdmFile(_vault, id).UnlockFile(lParentWnd, Comment)
            Next
        End Sub
    End Class

    Partial Friend Class EdmBatchAdd
        Implements IEdmBatchAdd

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _items As New List(Of Tuple(Of String, Integer, String, Integer, Integer))

        Public Sub New(vault As EdmVault5)
            _vault = vault
        End Sub

        Public Function AddFileFromPath(bsLocalPath As String, lDestFolderID As Integer, Optional lID As Integer = 0, Optional bsNewName As String = "", Optional lEdmAddFlags As Integer = 0) As Integer Implements IEdmBatchAdd.AddFileFromPath
            _items.Add(Tuple.Create(bsLocalPath, lDestFolderID, bsNewName, lEdmAddFlags, lID))
            Return _items.Count
        End Function

        Public Function CommitAdd(lParentWnd As Integer, ByRef ppoAddedFiles() As EdmFileInfo, Optional lEdmAddFlags As Integer = 0) As Integer Implements IEdmBatchAdd.CommitAdd
            Dim done As New List(Of EdmFileInfo)
            For Each it As Tuple(Of String, Integer, String, Integer, Integer) In _items
                Dim info As New EdmFileInfo With {.mbsPath = it.Item1, .mlFolderID = it.Item2, .mlArg = it.Item5}
                Try
                    Dim folder As New EdmFolder(_vault, it.Item2)
                    info.mlFileID = folder.AddFile(lParentWnd, it.Item1, it.Item3, it.Item4)
                    info.mpoObject = New EdmFile(_vault, info.mlFileID)
                Catch ex As COMException
                    info.mhResult = ex.ErrorCode
                End Try
                done.Add(info)
            Next
            _items.Clear()
            ppoAddedFiles = done.ToArray()
            Return done.Count
        End Function
    End Class

    Partial Friend Class EdmBatchChangeState
        Implements IEdmBatchChangeState4

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _files As New List(Of Tuple(Of Integer, Integer))
        Private _target As String

        Public Sub New(vault As EdmVault5)
            _vault = vault
        End Sub

        Public Property Comment As String = "" Implements IEdmBatchChangeState4.Comment

        Public Sub AddFile(lFileID As Integer, lFolderID As Integer) Implements IEdmBatchChangeState4.AddFile
            _files.Add(Tuple.Create(lFileID, lFolderID))
        End Sub

        ''' <summary>The transitions that lead on from the states of all the files added.</summary>
        Public Sub GetAvailableTransitionList(ByRef ppoTransitions() As EdmChangeStateTransitionInfo) Implements IEdmBatchChangeState4.GetAvailableTransitionList
            _vault.CheckLoggedIn()
            Dim st As VaultStore = _vault.Store
            Dim states As List(Of Integer) = _files.Select(Function(f) CInt(st.FileEl(f.Item1).Attribute("state"))).Distinct().ToList()
            ppoTransitions = st.Section("workflows").Descendants("transition").Where(Function(t) states.Contains(CInt(t.Attribute("from")))).
                Select(Function(t) New EdmChangeStateTransitionInfo With {.moName = CStr(t.Attribute("name")), .mlTransitionID = CInt(t.Attribute("id"))}).ToArray()
        End Sub

        Public Function CreateTree(bsStateOrTransitionName As String) As Boolean Implements IEdmBatchChangeState4.CreateTree
            _target = bsStateOrTransitionName
            Return _files.Count > 0
        End Function

        Public Function ShowDlg(lParentWnd As Integer) As Boolean Implements IEdmBatchChangeState4.ShowDlg
            Return _target IsNot Nothing
        End Function

        Public Sub ChangeState2(lParentWnd As Integer, Optional bsPassword As String = "") Implements IEdmBatchChangeState4.ChangeState2
            For Each f As Tuple(Of Integer, Integer) In _files
                Call New EdmFile(_vault, f.Item1).ChangeState(_target, f.Item2, Comment, lParentWnd, 0, bsPassword)
            Next
        End Sub
    End Class

    ''' <summary>The vault folder is the only local copy here, so clearing the cache keeps every file.</summary>
    Partial Friend Class EdmClearLocalCache
        Implements IEdmClearLocalCache3

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _paths As New List(Of String)

        Public Sub New(vault As EdmVault5)
            _vault = vault
        End Sub

        Public Sub AddFolder(bsFolderPath As String, Optional bRecursive As Boolean = False) Implements IEdmClearLocalCache.AddFolder
            _paths.Add(bsFolderPath)
        End Sub

        Public Sub AddFileByPath(bsFilePath As String) Implements IEdmClearLocalCache3.AddFileByPath
            _paths.Add(bsFilePath)
        End Sub

        Public Sub CommitClear(Optional poCallback As Object = Nothing) Implements IEdmClearLocalCache.CommitClear
            _vault.CheckLoggedIn()
            _vault.Store.Sync()
            _paths.Clear()
        End Sub
    End Class

    Partial Friend Class EdmHistory
        Implements IEdmHistory

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _files As New List(Of Integer)

        Public Sub New(vault As EdmVault5)
            _vault = vault
        End Sub

        Public Sub AddFile(lFileID As Integer) Implements IEdmHistory.AddFile
            _files.Add(lFileID)
        End Sub

        ''' <summary>Versions and state changes of the files added, oldest first.</summary>
        Public Sub GetHistory(ByRef ppoItems() As EdmHistoryItem, Optional lEdmHistoryType As Integer = 0) Implements IEdmHistory.GetHistory
            Dim items As New List(Of EdmHistoryItem)
            For Each id As Integer In _files
                Dim e As XElement = _vault.Store.FileEl(id)
                If e Is Nothing Then Continue For
                For Each h As XElement In e.Elements().Where(Function(x) x.Name = "version" OrElse x.Name = "event")
                    Dim item As New EdmHistoryItem With {.mbsUserName = CStr(h.Attribute("user")), .moDate = DateTime.Parse(CStr(h.Attribute("date"))), .mbsComment = CStr(h.Attribute("comment"))}
                    If h.Name = "version" Then
                        item.meType = 1
                        item.moData = New EdmCmdData With {.mlObjectID1 = id, .mlLongData1 = CInt(h.Attribute("no"))}
                    Else
                        item.meType = 2
                        item.moData = New EdmCmdData With {.mlObjectID1 = id, .mbsStrData1 = CStr(h.Attribute("transition")), .mbsStrData2 = CStr(h.Attribute("state"))}
                    End If
                    items.Add(item)
                Next
            Next
            ppoItems = items.OrderBy(Function(i) i.moDate).ToArray()
        End Sub
    End Class

    ''' <summary>Revision numbers: schemes in the data file, each with a format ("%1" etc.) and counters.</summary>
    Partial Friend Class EdmRevisionMgr
        Implements IEdmRevisionMgr2

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _pending As New List(Of Tuple(Of Integer, EdmRevCounter(), Boolean))

        Public Sub New(vault As EdmVault5)
            _vault = vault
        End Sub

        Private ReadOnly Property Section As XElement
            Get
                Return _vault.Store.Section("revisions")
            End Get
        End Property

        Public Function GetRevisionNumberIDFromFile(lFileID As Integer, ByRef pbCached As Boolean) As Integer Implements IEdmRevisionMgr2.GetRevisionNumberIDFromFile
            pbCached = False
            Dim scheme As XElement = Section.Elements("scheme").FirstOrDefault()
            Return If(scheme Is Nothing, 0, CInt(scheme.Attribute("id")))
        End Function

        Public Sub GetRevisionNumbers(oRevNoID As Object, ByRef ppoRevNos() As EdmRevNo) Implements IEdmRevisionMgr2.GetRevisionNumbers
            ppoRevNos = Section.Elements("scheme").Where(Function(s) oRevNoID Is Nothing OrElse CInt(oRevNoID) = 0 OrElse CInt(s.Attribute("id")) = CInt(oRevNoID)).
                Select(Function(s) New EdmRevNo With {.mlRevNoID = CInt(s.Attribute("id")), .mbsName = CStr(s.Attribute("name")), .mbsData = CStr(s.Attribute("format"))}).ToArray()
        End Sub

        Public Sub GetRevisionNumberComponents2(lRevNoID As Integer, ByRef ppoComponents() As EdmRevComponent2) Implements IEdmRevisionMgr2.GetRevisionNumberComponents2
            ppoComponents = Section.Descendants("component").Where(Function(c) CInt(c.Attribute("id")) = lRevNoID OrElse CInt(c.Parent.Attribute("id")) = lRevNoID).
                Select(Function(c) New EdmRevComponent2 With {.mlComponentID = CInt(c.Attribute("id")), .mbsComponentName = CStr(c.Attribute("name")), .mbsData = CStr(c.Attribute("data")), .mlEdmRevComponentFlags = CInt(If(c.Attribute("flags"), New XAttribute("flags", 0)))}).ToArray()
        End Sub

        Public Sub SetRevisionCounters(lFileID As Integer, ByRef ppoCounters() As EdmRevCounter) Implements IEdmRevisionMgr2.SetRevisionCounters
            _pending.Add(Tuple.Create(lFileID, ppoCounters, False))
        End Sub

        Public Sub IncrementRevision(lFileID As Integer) Implements IEdmRevisionMgr2.IncrementRevision
            _pending.Add(Tuple.Create(lFileID, CType(Nothing, EdmRevCounter()), True))
        End Sub

        ''' <summary>Writes the revisions: counters set, then incremented, formatted by the file's scheme.</summary>
        Public Sub Commit(bsComment As String, ByRef ppoErrors() As EdmRevError) Implements IEdmRevisionMgr2.Commit
            _vault.CheckLoggedIn()
            Dim errors As New List(Of EdmRevError)
            For Each p As Tuple(Of Integer, EdmRevCounter(), Boolean) In _pending
                Dim e As XElement = _vault.Store.FileEl(p.Item1)
                If e Is Nothing Then errors.Add(New EdmRevError With {.mlFileID = p.Item1, .mhError = &H80040000 Or 5}) : Continue For
                Dim counter As Integer = CInt(If(e.Attribute("revCounter"), New XAttribute("revCounter", 0)))
                If p.Item2 IsNot Nothing AndAlso p.Item2.Length > 0 Then counter = p.Item2(0).mlCounter
                If p.Item3 Then counter += 1
                e.SetAttributeValue("revCounter", counter)
                Dim scheme As XElement = Section.Elements("scheme").FirstOrDefault()
                Dim format As String = If(scheme Is Nothing, "%1", CStr(scheme.Attribute("format")))
                e.SetAttributeValue("revision", format.Replace("%1", counter.ToString()))
            Next
            _pending.Clear()
            _vault.Store.Save()
            ppoErrors = errors.ToArray()
        End Sub
    End Class

    Partial Friend Class EdmBomMgr
        Implements IEdmBomMgr

        Private ReadOnly _vault As EdmVault5

        Public Sub New(vault As EdmVault5)
            _vault = vault
        End Sub

        Public Sub GetBomLayouts(ByRef ppoRetLayouts() As EdmBomLayout) Implements IEdmBomMgr.GetBomLayouts
            ppoRetLayouts = _vault.Store.Section("boms").Elements("layout").Select(Function(l) New EdmBomLayout With {.mbsLayoutName = CStr(l.Attribute("name")), .mlLayoutID = CInt(l.Attribute("id"))}).ToArray()
        End Sub
    End Class

    ''' <summary>A computed BOM: one row per file the file references, one column per layout column.</summary>
    Partial Friend Class EdmBom
        Implements EdmBomView

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _fileId As Integer
        Private ReadOnly _layout As XElement
        Private ReadOnly _cfg As String

        Public Sub New(vault As EdmVault5, fileId As Integer, layout As XElement, cfg As String)
            _vault = vault
            _fileId = fileId
            _layout = layout
            _cfg = cfg
        End Sub

        Public Sub GetColumns(ByRef ppoColumns() As EdmBomColumn) Implements EdmBomView.GetColumns
            ppoColumns = _layout.Elements("column").Select(Function(c)
                                                               Dim def As XElement = _vault.Store.VariableEl(CStr(c.Attribute("variable")))
                                                               Return New EdmBomColumn With {.mbsCaption = CStr(c.Attribute("caption")), .meType = CType(CInt(If(c.Attribute("type"), New XAttribute("type", 0))), EdmBomColumnType), .mlVariableID = If(def Is Nothing, 0, CInt(def.Attribute("id")))}
                                                           End Function).ToArray()
        End Sub

        Public Sub GetRows(ByRef ppoRows() As EdmBomCell) Implements EdmBomView.GetRows
            Dim e As XElement = _vault.Store.FileEl(_fileId)
            ppoRows = e.Elements("ref").GroupBy(Function(r) CInt(r.Attribute("file"))).
                Select(Function(g) CType(New EdmBomRow(_vault, g.Key, CInt(g.First().Attribute("folder")), g.Count(), CStr(g.First().Attribute("cfg"))), EdmBomCell)).ToArray()
        End Sub
    End Class

    Partial Friend Class EdmBomRow
        Implements EdmBomCell

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _fileId As Integer
        Private ReadOnly _folderId As Integer
        Private ReadOnly _qty As Integer
        Private ReadOnly _cfg As String

        Public Sub New(vault As EdmVault5, fileId As Integer, folderId As Integer, qty As Integer, cfg As String)
            _vault = vault
            _fileId = fileId
            _folderId = folderId
            _qty = qty
            _cfg = cfg
        End Sub

        Public Function GetPathName() As String Implements EdmBomCell.GetPathName
            Return New EdmFile(_vault, _fileId).GetLocalPath(_folderId)
        End Function

        Public Sub GetVar(lVariableID As Integer, eColumnType As EdmBomColumnType, ByRef poValue As Object, ByRef poComputedValue As Object, ByRef pbsConfiguration As String, ByRef pbReadOnly As Boolean) Implements EdmBomCell.GetVar
            pbsConfiguration = _cfg
            pbReadOnly = True
            If eColumnType = EdmBomColumnType.swBomType_PrimaryQuantity Then
                poValue = _qty
                poComputedValue = _qty
                Return
            End If
            Dim def As XElement = _vault.Store.VariableEl(lVariableID)
            Dim v As XElement = If(def Is Nothing, Nothing, VarValues.Read(_vault.Store.FileEl(_fileId), CStr(def.Attribute("name")), _cfg, 0))
            poValue = If(v Is Nothing, Nothing, CObj(v.Value))
            poComputedValue = poValue
        End Sub
    End Class

    ''' <summary>A file template: running it creates the folders it lists in the current folder.</summary>
    Partial Friend Class EdmTemplate
        Implements IEdmTemplate53

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _el As XElement

        Public Sub New(vault As EdmVault5, el As XElement)
            _vault = vault
            _el = el
        End Sub

        Public Function GetMenuString() As String Implements IEdmTemplate53.GetMenuString
            Return CStr(_el.Attribute("name"))
        End Function

        Public Function RunEx(lParentWnd As Integer, lCurrentFolderID As Integer, ByRef ppoOutput() As EdmData) As EdmRefreshFlag Implements IEdmTemplate53.RunEx
            Dim current As IEdmFolder5 = New EdmFolder(_vault, lCurrentFolderID)
            Dim made As New List(Of EdmData)
            For Each f As XElement In _el.Elements("folder")
                Dim folder As IEdmFolder5 = current.CreateFolderPath(CStr(f.Attribute("path")), lParentWnd)
                made.Add(New EdmTemplateOutput(EdmDataType.EdmDT_Folder, folder.LocalPath))
            Next
            ppoOutput = made.ToArray()
            Return EdmRefreshFlag.EdmRefresh_FileList
        End Function
    End Class

    Partial Friend Class EdmTemplateOutput
        Implements EdmData

        Private ReadOnly _type As EdmDataType
        Private ReadOnly _path As String

        Public Sub New(type As EdmDataType, path As String)
            _type = type
            _path = path
        End Sub

        Public ReadOnly Property Type As EdmDataType Implements EdmData.Type
            Get
                Return _type
            End Get
        End Property

        Public Function [Get](eProperty As EdmDataPropertyType) As Object Implements EdmData.Get
            Return _path
        End Function
    End Class

End Namespace

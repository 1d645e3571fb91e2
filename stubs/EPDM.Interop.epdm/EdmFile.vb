' Stand-in for a PDM vault file (IEdmFile5..IEdmFile11): a file on disk in a vault folder, with
' its id, versions, check-out, state, variables and references kept in the vault's data file.
' Check-out and check-in change that data only; the file on disk stays as it is.
Namespace EPDM.Interop.epdm

    Partial Friend Class EdmFile
        Inherits EdmVaultObject
        Implements IEdmFile11, IEdmEnumeratorVersion5, IEdmEnumeratorCustomReference6

        Public Sub New(vault As EdmVault5, id As Integer)
            MyBase.New(vault, id)
        End Sub

        Friend ReadOnly Property El As XElement
            Get
                Return Found(Store.FileEl(_id), "file")
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return CStr(El.Attribute("name"))
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectType As EdmObjectType
            Get
                Return EdmObjectType.EdmObject_File
            End Get
        End Property

        Friend ReadOnly Property FirstFolderId As Integer
            Get
                Return VaultStore.FileFolders(El).FirstOrDefault()
            End Get
        End Property

        Public ReadOnly Property CurrentVersion As Integer Implements IEdmFile5.CurrentVersion
            Get
                Return CInt(El.Attribute("version"))
            End Get
        End Property

        Public ReadOnly Property CurrentRevision As String Implements IEdmFile5.CurrentRevision
            Get
                Return If(CStr(El.Attribute("revision")), "")
            End Get
        End Property

        Public ReadOnly Property CurrentState As IEdmState5 Implements IEdmFile5.CurrentState
            Get
                Return New EdmState(_vault, CInt(El.Attribute("state")))
            End Get
        End Property

        Public ReadOnly Property IsLocked As Boolean Implements IEdmFile5.IsLocked
            Get
                Return El.Attribute("lockedBy") IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property LockedByUserID As Integer Implements IEdmFile5.LockedByUserID
            Get
                Return If(IsLocked, CInt(El.Attribute("lockedBy")), 0)
            End Get
        End Property

        Public ReadOnly Property LockedByUser As IEdmUser5 Implements IEdmFile5.LockedByUser
            Get
                If Not IsLocked Then Return Nothing
                Return New EdmUser(_vault, LockedByUserID)
            End Get
        End Property

        Public ReadOnly Property LockedInFolder As IEdmFolder5 Implements IEdmFile5.LockedInFolder
            Get
                If Not IsLocked Then Return Nothing
                Return New EdmFolder(_vault, CInt(El.Attribute("lockedIn")))
            End Get
        End Property

        Public ReadOnly Property LockedOnComputer As String Implements IEdmFile5.LockedOnComputer
            Get
                Return If(CStr(El.Attribute("lockedOn")), "")
            End Get
        End Property

        Public ReadOnly Property LockPath As String Implements IEdmFile5.LockPath
            Get
                If Not IsLocked Then Return ""
                Return GetLocalPath(CInt(El.Attribute("lockedIn")))
            End Get
        End Property

        Public ReadOnly Property FileType As EdmFileType Implements IEdmFile5.FileType
            Get
                Select Case IO.Path.GetExtension(Name).ToLowerInvariant()
                    Case ".sldprt", ".sldasm", ".slddrw"
                        Return EdmFileType.EdmFileType_SolidWorks
                End Select
                Return EdmFileType.EdmFileType_Document
            End Get
        End Property

        Public Function GetLocalPath(lFolderID As Integer) As String Implements IEdmFile5.GetLocalPath
            If lFolderID = 0 Then lFolderID = FirstFolderId
            Return IO.Path.Combine(New EdmFolder(_vault, lFolderID).LocalPath, Name)
        End Function

        ''' <summary>The version of the local copy: the current one while the file is on disk, else 0.</summary>
        Public Function GetLocalVersionNo(lFolderID As Integer) As Integer Implements IEdmFile5.GetLocalVersionNo
            ' In this stub, an existing local file always reports the file's current version, so
            ' an outdated local copy looks current. The PDM API reports the version actually held
            ' in the local folder.
            If IO.File.Exists(GetLocalPath(lFolderID)) Then Return CurrentVersion
            Return 0
        End Function

        ''' <summary>Gets the local copy; with a folder id or path (and a file name) it copies the file there.</summary>
        Public Sub GetFileCopy(lParentWnd As Integer, Optional ByRef poVersionNoOrRevisionName As Object = Nothing, Optional ByRef poPathOrFolderID As Object = Nothing, Optional lEdmGetFlags As Integer = 0, Optional bsLocalFileName As String = "") Implements IEdmFile5.GetFileCopy
            _vault.CheckLoggedIn()
            ' In this stub, poVersionNoOrRevisionName is ignored. It always copies the file now in
            ' the first vault folder, and it throws when that folder holds no local copy. The PDM
            ' API instead gets the requested version or revision from the archive.
            Dim src As String = GetLocalPath(FirstFolderId)
            If Not IO.File.Exists(src) Then Throw New COMException("The file '" & src & "' has no copy in the vault folder.", &H80040000 Or 11)
            Dim dest As String = Nothing
            If TypeOf poPathOrFolderID Is String AndAlso CStr(poPathOrFolderID) <> "" Then
                dest = CStr(poPathOrFolderID).Replace("\"c, IO.Path.DirectorySeparatorChar)
                If IO.Directory.Exists(dest) Then dest = IO.Path.Combine(dest, If(String.IsNullOrEmpty(bsLocalFileName), Name, bsLocalFileName))
            ElseIf Not String.IsNullOrEmpty(bsLocalFileName) Then
                dest = bsLocalFileName.Replace("\"c, IO.Path.DirectorySeparatorChar)
            End If
            If dest IsNot Nothing AndAlso Not String.Equals(VaultStore.NormalizePath(dest), VaultStore.NormalizePath(src), StringComparison.OrdinalIgnoreCase) Then
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(VaultStore.NormalizePath(dest)))
                IO.File.Copy(src, dest, True)
            End If
            If (lEdmGetFlags And CInt(EdmGetFlag.EdmGet_Refs)) <> 0 Then
                For Each r As XElement In El.Elements("ref")
                    Dim child As XElement = Store.FileEl(CInt(r.Attribute("file")))
                    If child IsNot Nothing Then Call New EdmFile(_vault, CInt(child.Attribute("id"))).GetFileCopy(lParentWnd, Nothing, Nothing, lEdmGetFlags)
                Next
            End If
        End Sub

        ''' <summary>Checks the file out to the logged-in user on this computer.</summary>
        Public Sub LockFile(lParentFolderID As Integer, Optional lParentWnd As Integer = 0, Optional lEdmLockFlags As Integer = 0) Implements IEdmFile5.LockFile
            _vault.CheckLoggedIn()
            Dim e As XElement = El
            If e.Attribute("lockedBy") IsNot Nothing Then
                If CInt(e.Attribute("lockedBy")) = _vault.UserId AndAlso CStr(e.Attribute("lockedOn")) = Environment.MachineName Then Return
                Throw New COMException("The file '" & Name & "' is already checked out.", &H80040000 Or 12)
            End If
            ' In this stub, lEdmLockFlags is ignored, so no lock flag changes what a check-out
            ' does.
            If lParentFolderID = 0 Then lParentFolderID = FirstFolderId
            e.SetAttributeValue("lockedBy", _vault.UserId)
            e.SetAttributeValue("lockedIn", lParentFolderID)
            e.SetAttributeValue("lockedOn", Environment.MachineName)
            Dim path As String = GetLocalPath(lParentFolderID)
            e.SetAttributeValue("stamp", If(IO.File.Exists(path), IO.File.GetLastWriteTimeUtc(path).Ticks, 0))
            Store.Save()
        End Sub

        ''' <summary>Checks the file in: a new version when the local file changed (or it was just added), then no lock.</summary>
        Public Sub UnlockFile(lParentWnd As Integer, Optional bsComment As String = "", Optional lEdmUnlockFlags As Integer = 0, Optional poCallback As Object = Nothing) Implements IEdmFile5.UnlockFile
            _vault.CheckLoggedIn()
            Dim e As XElement = El
            If e.Attribute("lockedBy") Is Nothing Then Throw New COMException("The file '" & Name & "' is not checked out.", &H80040000 Or 13)
            If CInt(e.Attribute("lockedBy")) <> _vault.UserId Then Throw New COMException("The file '" & Name & "' is checked out by another user.", &H80040000 Or 9)
            Dim path As String = GetLocalPath(CInt(e.Attribute("lockedIn")))
            Dim stamp As Long = If(IO.File.Exists(path), IO.File.GetLastWriteTimeUtc(path).Ticks, 0)
            Dim user As String = CStr(_vault.UserEl.Attribute("name"))
            If e.Attribute("added") IsNot Nothing Then
                Dim v As XElement = e.Elements("version").LastOrDefault()
                If v IsNot Nothing Then v.SetAttributeValue("comment", If(bsComment, "")) : v.SetAttributeValue("date", DateTime.Now.ToString("s"))
            ElseIf stamp <> CLng(If(e.Attribute("stamp") Is Nothing, 0L, CLng(e.Attribute("stamp")))) Then
                Dim n As Integer = CurrentVersion + 1
                e.SetAttributeValue("version", n)
                e.Add(New XElement("version", New XAttribute("no", n), New XAttribute("user", user), New XAttribute("date", DateTime.Now.ToString("s")), New XAttribute("comment", If(bsComment, ""))))
            End If
            If IO.File.Exists(path) Then Store.ReadCadData(e, path)
            If (lEdmUnlockFlags And EdmUnlockFlag.EdmUnlock_KeepLocked) <> 0 Then
                ' Checked in and kept checked out: the new version is the base of the next one.
                e.SetAttributeValue("added", Nothing)
                e.SetAttributeValue("stamp", stamp)
            Else
                ClearLock(e)
            End If
            Store.Save()
        End Sub

        Private Shared Sub ClearLock(e As XElement)
            e.SetAttributeValue("lockedBy", Nothing)
            e.SetAttributeValue("lockedIn", Nothing)
            e.SetAttributeValue("lockedOn", Nothing)
            e.SetAttributeValue("stamp", Nothing)
            e.SetAttributeValue("added", Nothing)
        End Sub

        Public Sub UndoLockFile(lParentWnd As Integer, Optional bForce As Boolean = False) Implements IEdmFile5.UndoLockFile
            _vault.CheckLoggedIn()
            Dim e As XElement = El
            If e.Attribute("lockedBy") Is Nothing Then Return
            If CInt(e.Attribute("lockedBy")) <> _vault.UserId AndAlso Not bForce Then Throw New COMException("The file '" & Name & "' is checked out by another user.", &H80040000 Or 9)
            ClearLock(e)
            Store.Save()
        End Sub

        Public Sub Refresh() Implements IEdmFile5.Refresh
            Store.ReloadIfChanged()
        End Sub

        Public Function GetEnumeratorVariable(Optional bsFilePath As String = "") As IEdmEnumeratorVariable5 Implements IEdmFile5.GetEnumeratorVariable
            _vault.CheckLoggedIn()
            Return New EdmEnumeratorVariable(_vault, _id)
        End Function

        ''' <summary>The configurations the file's variables are kept under, "@" (the file itself) first.</summary>
        Public Function GetConfigurations(Optional ByRef poVersion As Object = Nothing) As EdmStrLst5 Implements IEdmFile5.GetConfigurations
            ' In this stub, poVersion is ignored: the list always comes from the file's present
            ' data, not from the version the caller asks for.
            Dim cfgs As New List(Of String) From {"@"}
            For Each v As XElement In El.Elements("var")
                Dim c As String = CStr(v.Attribute("cfg"))
                If Not cfgs.Contains(c, StringComparer.OrdinalIgnoreCase) Then cfgs.Add(c)
            Next
            For Each c As XElement In El.Elements("configuration")
                If Not cfgs.Contains(CStr(c.Attribute("name")), StringComparer.OrdinalIgnoreCase) Then cfgs.Add(CStr(c.Attribute("name")))
            Next
            Return New EdmStrList(cfgs)
        End Function

        Public Function GetReferenceTree(lFolderID As Integer, Optional lVersion As Integer = 0) As IEdmReference5 Implements IEdmFile5.GetReferenceTree
            _vault.CheckLoggedIn()
            ' In this stub, lVersion is ignored, so the tree always reflects the file's present
            ' references, not those of an older version as in the PDM API.
            If lFolderID = 0 Then lFolderID = FirstFolderId
            Return New EdmReference(_vault, _id, lFolderID, "", "")
        End Function

        Public Function GetFirstFolderPosition() As IEdmPos5 Implements IEdmFile5.GetFirstFolderPosition
            Return New EdmPos(VaultStore.FileFolders(El).Select(Function(f) CObj(New EdmFolder(_vault, f))))
        End Function

        Public Function GetNextFolder(poPos As IEdmPos5) As IEdmFolder5 Implements IEdmFile5.GetNextFolder
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmFolder5)
        End Function

        ''' <summary>Moves the file to a state: a state id or name, or a transition id or name from the current state.</summary>
        Public Sub ChangeState(oStateIDorName As Object, lFolderID As Integer, bsComment As String, Optional lParentWnd As Integer = 0, Optional lEdmStateFlags As Integer = 0, Optional bsPassword As String = "") Implements IEdmFile5.ChangeState
            _vault.CheckLoggedIn()
            Dim e As XElement = El
            Dim current As Integer = CInt(e.Attribute("state"))
            ' In this stub, bsPassword and lEdmStateFlags are ignored, so no transition ever asks
            ' for or checks a password.
            Dim stateEl As XElement = Store.StateEl(current)
            Dim wf As XElement = If(stateEl Is Nothing, Nothing, stateEl.Parent)
            If wf Is Nothing Then Throw New COMException("The file '" & Name & "' is in no workflow.", &H80040000 Or 14)
            Dim key As String = CStr(oStateIDorName)
            Dim transition As XElement = wf.Elements("transition").FirstOrDefault(Function(t) CInt(t.Attribute("from")) = current AndAlso
                (CStr(t.Attribute("id")) = key OrElse String.Equals(CStr(t.Attribute("name")), key, StringComparison.OrdinalIgnoreCase) OrElse
                 CStr(t.Attribute("to")) = key OrElse String.Equals(CStr(Store.StateEl(CInt(t.Attribute("to"))).Attribute("name")), key, StringComparison.OrdinalIgnoreCase)))
            If transition Is Nothing Then Throw New COMException("No transition leads from the state of '" & Name & "' to '" & key & "'.", &H80040000 Or 15)
            If e.Attribute("lockedBy") IsNot Nothing Then Throw New COMException("The file '" & Name & "' is checked out.", &H80040000 Or 12)
            e.SetAttributeValue("state", CInt(transition.Attribute("to")))
            e.Add(New XElement("event", New XAttribute("type", "state"), New XAttribute("user", CStr(_vault.UserEl.Attribute("name"))), New XAttribute("date", DateTime.Now.ToString("s")),
                               New XAttribute("transition", CStr(transition.Attribute("name"))), New XAttribute("state", CStr(Store.StateEl(CInt(transition.Attribute("to"))).Attribute("name"))),
                               New XAttribute("comment", If(bsComment, ""))))
            Store.Save()
        End Sub

        Public Sub Rename(lParentWnd As Integer, bsNewName As String, Optional bMoveLocalFile As Boolean = True) Implements IEdmFile5.Rename
            ' In this stub, bMoveLocalFile is dropped: RenameEx always renames the local copies,
            ' even when the caller passes False.
            RenameEx(lParentWnd, bsNewName, 0)
        End Sub

        Public Sub RenameEx(lParentWnd As Integer, bsNewName As String, Optional lEdmRenameFlags As Integer = 0) Implements IEdmFile5.RenameEx
            _vault.CheckLoggedIn()
            Dim e As XElement = El
            For Each f As Integer In VaultStore.FileFolders(e)
                If Store.FileElIn(f, bsNewName) IsNot Nothing AndAlso Not String.Equals(Name, bsNewName, StringComparison.OrdinalIgnoreCase) Then Throw New COMException("A file '" & bsNewName & "' is already in the folder.", &H80040000 Or 8)
            Next
            For Each f As Integer In VaultStore.FileFolders(e)
                Dim oldPath As String = GetLocalPath(f)
                Dim newPath As String = IO.Path.Combine(IO.Path.GetDirectoryName(oldPath), bsNewName)
                If IO.File.Exists(oldPath) AndAlso Not String.Equals(oldPath, newPath, StringComparison.Ordinal) Then IO.File.Move(oldPath, newPath)
            Next
            e.SetAttributeValue("name", bsNewName)
            Store.Save()
        End Sub

        Public Sub Move(lParentWnd As Integer, lSrcFolderID As Integer, lDestFolderID As Integer, Optional lEdmMoveFlags As Integer = 0) Implements IEdmFile5.Move
            _vault.CheckLoggedIn()
            Dim e As XElement = El
            Dim link As XElement = e.Elements("in").FirstOrDefault(Function(x) CInt(x.Attribute("folder")) = lSrcFolderID)
            If link Is Nothing Then Throw New COMException("The file is not in the source folder.", &H80040000 Or 16)
            If Store.FileElIn(lDestFolderID, Name) IsNot Nothing Then Throw New COMException("A file '" & Name & "' is already in the destination folder.", &H80040000 Or 8)
            Dim src As String = GetLocalPath(lSrcFolderID)
            Dim dest As String = GetLocalPath(lDestFolderID)
            If IO.File.Exists(src) Then IO.File.Move(src, dest)
            link.SetAttributeValue("folder", lDestFolderID)
            If e.Attribute("lockedIn") IsNot Nothing AndAlso CInt(e.Attribute("lockedIn")) = lSrcFolderID Then e.SetAttributeValue("lockedIn", lDestFolderID)
            Store.Save()
        End Sub

        ''' <summary>The bill of materials of the file: one row per referenced file, columns from the layout in the data file.</summary>
        Public Function GetComputedBOM(oBomLayoutNameOrID As Object, Optional lVersionNo As Integer = 0, Optional bsConfiguration As String = "", Optional lEdmBomFlags As Integer = 0) As EdmBomView Implements IEdmFile5.GetComputedBOM
            _vault.CheckLoggedIn()
            Dim layout As XElement = Store.Section("boms").Elements("layout").FirstOrDefault(Function(l) CStr(l.Attribute("name")) = CStr(oBomLayoutNameOrID) OrElse CStr(l.Attribute("id")) = CStr(oBomLayoutNameOrID))
            If layout Is Nothing Then Return Nothing
            ' In this stub, lVersionNo and lEdmBomFlags are ignored; the rows always come from the
            ' file's present references.
            Return New EdmBom(_vault, _id, layout, bsConfiguration)
        End Function

        '------------------------------------------------------------ versions
        Private Function VersionObjs() As IEnumerable(Of Object)
            Return El.Elements("version").Select(Function(v) CObj(New EdmVersion(Me, CInt(v.Attribute("no")), CStr(v.Attribute("comment")))))
        End Function

        Public Function GetFirstVersionPosition() As IEdmPos5 Implements IEdmEnumeratorVersion5.GetFirstVersionPosition
            Return New EdmPos(VersionObjs())
        End Function

        Public Function GetNextVersion(poPos As IEdmPos5) As IEdmVersion5 Implements IEdmEnumeratorVersion5.GetNextVersion
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmVersion5)
        End Function

        Public Function GetVersion(lVersionNo As Integer) As IEdmVersion5 Implements IEdmEnumeratorVersion5.GetVersion
            Return CType(VersionObjs().FirstOrDefault(Function(v) CType(v, EdmVersion).VersionNo = lVersionNo), IEdmVersion5)
        End Function

        '------------------------------------------------------------ user-defined references
        Public Sub AddReference(lFileID As Integer, lFolderID As Integer, Optional lRefCount As Integer = 1) Implements IEdmEnumeratorCustomReference5.AddReference
            _vault.CheckLoggedIn()
            Dim e As XElement = El
            If Not e.Elements("ref").Any(Function(r) CInt(r.Attribute("file")) = lFileID AndAlso CInt(r.Attribute("folder")) = lFolderID) Then
                e.Add(New XElement("ref", New XAttribute("file", lFileID), New XAttribute("folder", lFolderID), New XAttribute("cfg", ""), New XAttribute("custom", "1")))
                Store.Save()
            End If
        End Sub

        Public Sub RemoveReference(lFileID As Integer, lFolderID As Integer) Implements IEdmEnumeratorCustomReference5.RemoveReference
            _vault.CheckLoggedIn()
            El.Elements("ref").Where(Function(r) CInt(r.Attribute("file")) = lFileID AndAlso CInt(r.Attribute("folder")) = lFolderID).Remove()
            Store.Save()
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            Return SameEntry(obj)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return _id
        End Function
    End Class

    Partial Friend Class EdmVersion
        Implements IEdmVersion5

        Private ReadOnly _file As EdmFile
        Private ReadOnly _no As Integer
        Private ReadOnly _comment As String

        Public Sub New(file As EdmFile, no As Integer, comment As String)
            _file = file
            _no = no
            _comment = comment
        End Sub

        Public ReadOnly Property VersionNo As Integer Implements IEdmVersion5.VersionNo
            Get
                Return _no
            End Get
        End Property

        Public ReadOnly Property Comment As String Implements IEdmVersion5.Comment
            Get
                Return If(_comment, "")
            End Get
        End Property

        Public Sub GetFileCopy(lParentWnd As Integer, Optional oPathOrFolderID As Object = Nothing, Optional lEdmGetFlags As Integer = 0) Implements IEdmVersion5.GetFileCopy
            ' In this stub, an integer folder id is dropped here, and EdmFile.GetFileCopy ignores
            ' the version number passed on. So this never gets an older version, and with a folder
            ' id it copies nothing beyond the vault folder. The PDM API gets this version to the
            ' given folder.
            Dim target As Object = If(TypeOf oPathOrFolderID Is String, oPathOrFolderID, Nothing)
            _file.GetFileCopy(lParentWnd, CObj(_no), target, lEdmGetFlags)
        End Sub
    End Class

End Namespace

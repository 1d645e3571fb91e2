' Stand-in for a PDM vault folder (IEdmFolder5..IEdmFolder10): a directory under the vault root,
' known by its id in the vault's data file. Adding, deleting and renaming act on the disk and on
' the data together.
Namespace EPDM.Interop.epdm

    Partial Friend Class EdmFolder
        Inherits EdmVaultObject
        Implements IEdmFolder10

        Public Sub New(vault As EdmVault5, id As Integer)
            MyBase.New(vault, id)
        End Sub

        Private ReadOnly Property El As XElement
            Get
                Return Found(Store.FolderEl(_id), "folder")
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Dim rel As String = CStr(El.Attribute("path"))
                If rel = "" Then Return _vault.Name
                Return rel.Substring(rel.LastIndexOf("\"c) + 1)
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectType As EdmObjectType
            Get
                Return EdmObjectType.EdmObject_Folder
            End Get
        End Property

        Public ReadOnly Property LocalPath As String Implements IEdmFolder5.LocalPath
            Get
                Return Store.FullPath(CStr(El.Attribute("path")))
            End Get
        End Property

        Public ReadOnly Property ParentFolder As IEdmFolder5 Implements IEdmFolder5.ParentFolder
            Get
                Dim rel As String = CStr(El.Attribute("path"))
                If rel = "" Then Return Nothing
                Dim i As Integer = rel.LastIndexOf("\"c)
                Dim parent As XElement = Store.FolderElByRel(If(i < 0, "", rel.Substring(0, i)))
                Return New EdmFolder(_vault, CInt(parent.Attribute("id")))
            End Get
        End Property

        Private Function SubFolderEls() As IEnumerable(Of XElement)
            Dim rel As String = CStr(El.Attribute("path"))
            Dim prefix As String = If(rel = "", "", rel & "\")
            Return Store.Section("folders").Elements("folder").Where(Function(e)
                                                                         Dim p As String = CStr(e.Attribute("path"))
                                                                         Return p <> "" AndAlso e.Attribute("deleted") Is Nothing AndAlso p.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) AndAlso p.Length > prefix.Length AndAlso p.IndexOf("\"c, prefix.Length) < 0 AndAlso IO.Directory.Exists(Store.FullPath(p))
                                                                     End Function).ToList()
        End Function

        Friend Function FileEls() As IEnumerable(Of XElement)
            Return Store.Section("files").Elements("file").Where(Function(e) e.Attribute("deleted") Is Nothing AndAlso VaultStore.FileFolders(e).Contains(_id)).ToList()
        End Function

        Public Function GetFirstSubFolderPosition() As IEdmPos5 Implements IEdmFolder5.GetFirstSubFolderPosition
            _vault.CheckLoggedIn()
            Return EdmPos.ById(SubFolderEls(), Function(id) New EdmFolder(_vault, id))
        End Function

        Public Function GetNextSubFolder(poPos As IEdmPos5) As IEdmFolder5 Implements IEdmFolder5.GetNextSubFolder
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmFolder5)
        End Function

        Public Function GetFirstFilePosition() As IEdmPos5 Implements IEdmFolder5.GetFirstFilePosition
            _vault.CheckLoggedIn()
            Return EdmPos.ById(FileEls(), Function(id) New EdmFile(_vault, id))
        End Function

        Public Function GetNextFile(poPos As IEdmPos5) As IEdmFile5 Implements IEdmFolder5.GetNextFile
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmFile5)
        End Function

        Public Function GetFile(bsFileName As String) As IEdmFile5 Implements IEdmFolder5.GetFile
            _vault.CheckLoggedIn()
            Dim e As XElement = Store.FileElIn(_id, bsFileName)
            If e Is Nothing Then Return Nothing
            Return New EdmFile(_vault, CInt(e.Attribute("id")))
        End Function

        Public Sub Refresh() Implements IEdmFolder5.Refresh
            Store.ReloadIfChanged()
            Store.Sync()
        End Sub

        ''' <summary>Copies the file into this folder and adds it to the vault checked out to the caller; returns its id.</summary>
        Public Function AddFile(lParentWnd As Integer, bsSrcPath As String, Optional bsNewName As String = "", Optional lEdmAddFlags As Integer = 0) As Integer Implements IEdmFolder5.AddFile
            _vault.CheckLoggedIn()
            Dim src As String = If(bsSrcPath, "").Replace("\"c, IO.Path.DirectorySeparatorChar)
            Dim name As String = If(String.IsNullOrEmpty(bsNewName), IO.Path.GetFileName(src), bsNewName)
            If String.IsNullOrEmpty(name) Then Throw New COMException("No file name to add.", &H80040000 Or 7)
            Dim dest As String = IO.Path.Combine(LocalPath, name)
            Dim existing As XElement = Store.FileElIn(_id, name, True)
            If existing IsNot Nothing AndAlso existing.Attribute("deleted") Is Nothing Then Throw New COMException("The file '" & name & "' is already in the folder.", &H80040000 Or 8)
            If src <> "" AndAlso Not String.Equals(VaultStore.NormalizePath(src), VaultStore.NormalizePath(dest), StringComparison.OrdinalIgnoreCase) Then
                IO.File.Copy(src, dest, True)
            ElseIf Not IO.File.Exists(dest) Then
                IO.File.WriteAllBytes(dest, New Byte() {})
            End If
            If existing IsNot Nothing Then existing.Remove()
            Dim e As XElement = Store.AddFileRecord(_id, name, _vault.UserEl)
            e.SetAttributeValue("lockedBy", _vault.UserId)
            e.SetAttributeValue("lockedIn", _id)
            e.SetAttributeValue("lockedOn", Environment.MachineName)
            e.SetAttributeValue("stamp", IO.File.GetLastWriteTimeUtc(dest).Ticks)
            e.SetAttributeValue("added", "1")
            Store.ReadCadData(e, dest)
            Store.Save()
            Return CInt(e.Attribute("id"))
        End Function

        Public Function AddFile2(lParentWnd As Integer, bsSrcPath As String, ByRef plErrorCode As Integer, Optional bsNewName As String = "", Optional lEdmAddFlags As Integer = 0) As Integer Implements IEdmFolder5.AddFile2
            Try
                plErrorCode = 0
                Return AddFile(lParentWnd, bsSrcPath, bsNewName, lEdmAddFlags)
            Catch ex As COMException
                plErrorCode = ex.ErrorCode
                Return 0
            End Try
        End Function

        Public Sub AddFiles(lParentWnd As Integer, ByRef ppoFiles() As EdmAddFileInfo, Optional poCallback As Object = Nothing) Implements IEdmFolder5.AddFiles
            If ppoFiles Is Nothing Then Return
            For i As Integer = 0 To ppoFiles.Length - 1
                ppoFiles(i).mlFileID = AddFile(lParentWnd, ppoFiles(i).mbsPath, ppoFiles(i).mbsNewName, ppoFiles(i).mlEdmAddFlags)
            Next
        End Sub

        Public Function AddFolder(lParentWnd As Integer, bsFolderName As String, Optional ByRef poData As EdmFolderData = Nothing) As IEdmFolder5 Implements IEdmFolder5.AddFolder
            _vault.CheckLoggedIn()
            Dim full As String = IO.Path.Combine(LocalPath, bsFolderName)
            IO.Directory.CreateDirectory(full)
            Dim e As XElement = Store.AddFolderRecord(Store.RelPath(full))
            Store.Save()
            Return New EdmFolder(_vault, CInt(e.Attribute("id")))
        End Function

        ''' <summary>Creates the folders of a path below this folder, as many as are missing, and returns the last.</summary>
        Public Function CreateFolderPath(bsFolderPath As String, Optional lParentWnd As Integer = 0) As IEdmFolder5 Implements IEdmFolder5.CreateFolderPath
            _vault.CheckLoggedIn()
            Dim current As IEdmFolder5 = Me
            For Each part As String In bsFolderPath.Split(New Char() {"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim found As IEdmFolder5 = _vault.GetFolderFromPath(IO.Path.Combine(current.LocalPath, part))
                current = If(found, current.AddFolder(lParentWnd, part))
            Next
            Return current
        End Function

        ''' <summary>Deletes the file from this folder: the local file goes, the record stays as deleted until destroyed.</summary>
        Public Sub DeleteFile(lParentWnd As Integer, lFileID As Integer, Optional bForce As Boolean = False) Implements IEdmFolder5.DeleteFile
            _vault.CheckLoggedIn()
            Dim e As XElement = Store.FileEl(lFileID)
            If e Is Nothing Then Throw EdmVault5.NotFound("file", lFileID)
            If e.Attribute("lockedBy") IsNot Nothing AndAlso CInt(e.Attribute("lockedBy")) <> _vault.UserId Then
                Throw New COMException("The file is checked out by another user.", &H80040000 Or 9)
            End If
            Dim path As String = IO.Path.Combine(LocalPath, CStr(e.Attribute("name")))
            If IO.File.Exists(path) Then
                IO.File.SetAttributes(path, IO.FileAttributes.Normal)
                IO.File.Delete(path)
            End If
            e.SetAttributeValue("deleted", DateTime.Now.ToString("s"))
            e.SetAttributeValue("lockedBy", Nothing)
            e.SetAttributeValue("lockedIn", Nothing)
            e.SetAttributeValue("lockedOn", Nothing)
            Store.Save()
        End Sub

        Public Sub DeleteFolder(lParentWnd As Integer, lFolderID As Integer, Optional bForce As Boolean = False) Implements IEdmFolder5.DeleteFolder
            _vault.CheckLoggedIn()
            Dim sub5 As New EdmFolder(_vault, lFolderID)
            Dim pos As IEdmPos5 = sub5.GetFirstSubFolderPosition()
            While Not pos.IsNull
                sub5.DeleteFolder(lParentWnd, sub5.GetNextSubFolder(pos).ID, bForce)
            End While
            For Each f As XElement In sub5.FileEls()
                sub5.DeleteFile(lParentWnd, CInt(f.Attribute("id")), bForce)
            Next
            Dim path As String = sub5.LocalPath
            If IO.Directory.Exists(path) Then IO.Directory.Delete(path, True)
            Store.FolderEl(lFolderID).SetAttributeValue("deleted", DateTime.Now.ToString("s"))
            Store.Save()
        End Sub

        Public Sub Rename(lParentWnd As Integer, bsNewName As String, Optional lFlags As Integer = 0) Implements IEdmFolder5.Rename
            _vault.CheckLoggedIn()
            Dim oldRel As String = CStr(El.Attribute("path"))
            If oldRel = "" Then Throw New COMException("The root folder can't be renamed.", &H80040000 Or 10)
            Dim newFull As String = IO.Path.Combine(IO.Path.GetDirectoryName(LocalPath), bsNewName)
            IO.Directory.Move(LocalPath, newFull)
            Dim newRel As String = Store.RelPath(newFull)
            For Each f As XElement In Store.Section("folders").Elements("folder")
                Dim p As String = CStr(f.Attribute("path"))
                If String.Equals(p, oldRel, StringComparison.OrdinalIgnoreCase) Then
                    f.SetAttributeValue("path", newRel)
                ElseIf p.StartsWith(oldRel & "\", StringComparison.OrdinalIgnoreCase) Then
                    f.SetAttributeValue("path", newRel & p.Substring(oldRel.Length))
                End If
            Next
            Store.Save()
        End Sub

        Public Function GetCard(bsExtension As String) As IEdmCard5 Implements IEdmFolder5.GetCard
            Dim id As Integer = GetCardID(bsExtension)
            If id = 0 Then Return Nothing
            Return New EdmCard(_vault, id)
        End Function

        ''' <summary>The card for files of this extension ("." is the folder card), from the data file.</summary>
        Public Function GetCardID(bsExtension As String) As Integer Implements IEdmFolder5.GetCardID
            _vault.CheckLoggedIn()
            Dim ext As String = If(bsExtension, "").TrimStart("."c).ToLowerInvariant()
            If bsExtension = "." Then ext = "."
            For Each c As XElement In Store.Section("cards").Elements("card")
                Dim exts() As String = If(CStr(c.Attribute("extensions")), "").ToLowerInvariant().Split(New Char() {";"c, ","c, " "c}, StringSplitOptions.RemoveEmptyEntries)
                If exts.Contains(ext) OrElse (ext <> "." AndAlso exts.Contains("*")) Then Return CInt(c.Attribute("id"))
            Next
            Return 0
        End Function

        ''' <summary>Rights come from the folder permissions of the logged-in user; without any, the user has all rights.</summary>
        Public Function HasRightsEx(lEdmRights As Integer, Optional lOwnerID As Integer = 0) As Boolean Implements IEdmFolder5.HasRightsEx
            _vault.CheckLoggedIn()
            Dim owner As Integer = If(lOwnerID = 0, _vault.UserId, lOwnerID)
            Dim perm As XElement = Store.Section("permissions").Elements("permission").FirstOrDefault(Function(p) CInt(p.Attribute("owner")) = owner AndAlso CInt(p.Attribute("folder")) = _id)
            If perm Is Nothing Then Return True
            Return (CInt(perm.Attribute("rights")) And lEdmRights) = lEdmRights
        End Function

        Public Function BrowseForFolder(lParentWnd As Integer, bsCaption As String) As IEdmFolder5 Implements IEdmFolder5.BrowseForFolder
            Return _vault.BrowseForFolder2(lParentWnd, bsCaption, Me, 0)
        End Function

        ''' <summary>Removes for good the records of files deleted in this folder (and below) before the date.</summary>
        Public Sub DestroyDeletedItems(bRecursive As Boolean, oDeletedBefore As Date, ByRef ppoFiles() As EdmFileInfo, ByRef ppoErrors() As EdmBatchDelErrInfo) Implements IEdmFolder5.DestroyDeletedItems
            _vault.CheckLoggedIn()
            Dim folders As New List(Of Integer) From {_id}
            If bRecursive Then
                Dim rel As String = CStr(El.Attribute("path"))
                folders.AddRange(Store.Section("folders").Elements("folder").Where(Function(f) rel = "" OrElse CStr(f.Attribute("path")).StartsWith(rel & "\", StringComparison.OrdinalIgnoreCase)).Select(Function(f) CInt(f.Attribute("id"))))
            End If
            Dim done As New List(Of EdmFileInfo)
            For Each e As XElement In Store.Section("files").Elements("file").Where(Function(x) x.Attribute("deleted") IsNot Nothing).ToList()
                Dim inFolder As Integer = VaultStore.FileFolders(e).FirstOrDefault(Function(f) folders.Contains(f))
                If inFolder = 0 OrElse DateTime.Parse(CStr(e.Attribute("deleted"))) > oDeletedBefore Then Continue For
                done.Add(New EdmFileInfo With {.mlFileID = CInt(e.Attribute("id")), .mlFolderID = inFolder, .mbsPath = IO.Path.Combine(New EdmFolder(_vault, inFolder).LocalPath, CStr(e.Attribute("name"))), .mhResult = 0})
                e.Remove()
            Next
            Store.Section("folders").Elements("folder").Where(Function(f) f.Attribute("deleted") IsNot Nothing AndAlso folders.Contains(CInt(f.Attribute("id"))) AndAlso
                                                                 Not Store.Section("files").Elements("file").Any(Function(x) VaultStore.FileFolders(x).Contains(CInt(f.Attribute("id"))))).Remove()
            Store.Save()
            ppoFiles = done.ToArray()
            ppoErrors = New EdmBatchDelErrInfo() {}
        End Sub

        ''' <summary>
        ''' Two folder objects count as equal here when they name the same entry, and the hash is
        ''' the id; real COM interop objects do not override Equals and so compare only by
        ''' reference.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Return SameEntry(obj)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return _id
        End Function
    End Class

End Namespace

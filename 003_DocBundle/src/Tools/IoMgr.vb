' Singleton helper for building file paths and for creating, finding and deleting folders and
' files, both in a vault through the EPDM interop API and on local disk, plus lock and open-file
' checks. Most vault-aware methods first ask the vault for the folder or file by path and fall
' back to plain System.IO calls when the vault returns nothing. Folder deletion walks vault files,
' local leftovers and subfolders before removing the folder itself, and retries a failed pass once
' after a pause of about three seconds. Failures the caller must see are raised as
' DocBundleException; the only shared state is the lazily created instance.
Imports System.IO
Imports DocBundle.Core
Imports EPDM.Interop.epdm
Imports MyPDM

Namespace Tools

    Public Class IoMgr
        ''' <summary>
        ''' Created on the first read of INSTANCE and returned unchanged on every later read.
        ''' </summary>
        Private Shared _Instance As IoMgr
        Public Shared ReadOnly Property INSTANCE() As IoMgr
            Get
                If (_Instance Is Nothing) Then
                    _Instance = New IoMgr()
                End If
                Return _Instance
            End Get
        End Property


        ''' <summary>
        ''' The constructor is private, so INSTANCE is the only way to obtain an IoMgr.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Empty or null arguments throw ArgumentNullException, and a missing leading dot is added.
        ''' For example ("C:\out", "part", "pdf") gives "C:\out\part.pdf", while ("C:\out",
        ''' "part.PDF", ".pdf") keeps the name as is because the suffix test ignores case.
        ''' </summary>
        Public Function CombinePath(ByVal folder As String, ByVal fileName As String, ByVal extension As String)
            If String.IsNullOrEmpty(folder) Then
                Throw New ArgumentNullException("folder")
            End If

            If String.IsNullOrEmpty(fileName) Then
                    Throw New ArgumentNullException("fileName")
                End If

                If String.IsNullOrEmpty(extension) Then
                    Throw New ArgumentNullException("extension")
                End If

                If Not extension.StartsWith(".") Then
                    extension = "." + extension
                End If

                If fileName.EndsWith(extension, StringComparison.OrdinalIgnoreCase) Then
                    Return Path.Combine(folder, fileName)
                End If

                Return Path.Combine(folder, fileName + extension)
        End Function

        ''' <summary>
        ''' Returns the existing vault folder when the path is already known. Otherwise it recurses
        ''' up the parent chain until some ancestor resolves, then creates each missing level on the
        ''' way back down. For example, with only "C:\Vault" known, "C:\Vault\A\B" first creates A
        ''' and then B under it.
        ''' </summary>
        Public Function CreateFolder(ByVal path As String, edmVault As EPDM.Interop.epdm.IEdmVault5) As EPDM.Interop.epdm.IEdmFolder5

            Dim fromPath As EPDM.Interop.epdm.IEdmFolder5 = edmVault.GetFolderFromPath(path)

            If fromPath IsNot Nothing Then
                Return fromPath
            End If

            Dim fold As DirectoryInfo = New DirectoryInfo(path)
            Dim parentDirName As String = System.IO.Path.GetDirectoryName(fold.FullName)
            fromPath = edmVault.GetFolderFromPath(parentDirName)

            If fromPath Is Nothing Then
                'PARENT FOLDER UNKNOWN, CREATING
                fromPath = CreateFolder(parentDirName, edmVault)
            End If

            Return CType(fromPath.CreateFolderPath(fold.Name, 0), EPDM.Interop.epdm.IEdmFolder5)
        End Function

        ''' <summary>
        ''' True when the path or any of its ancestors resolves to a vault folder. The recursion
        ''' climbs one level per call and stops with False once GetDirectoryName returns an empty
        ''' result at the root.
        ''' </summary>
        Public Function IsEpdmFolder(folderPath As String, edmVault As EPDM.Interop.epdm.IEdmVault5) As Boolean

            Dim fromPath As EPDM.Interop.epdm.IEdmFolder5 = edmVault.GetFolderFromPath(folderPath)

            If fromPath IsNot Nothing Then
                Return True
            End If

            Dim info As DirectoryInfo = New DirectoryInfo(folderPath)
            Dim parentDirName As String = Path.GetDirectoryName(info.FullName)

            If String.IsNullOrEmpty(parentDirName) Then
                Return False
            End If

            Return IsEpdmFolder(parentDirName, edmVault)
        End Function

        ''' <summary>
        ''' Checks local disk first and then asks the vault. Any exception from the vault lookup
        ''' counts as "does not exist", and a null or empty path returns False.
        ''' </summary>
        Public Function FolderExits(folderPath As String, edmVault As EPDM.Interop.epdm.EdmVault5) As Boolean

            If String.IsNullOrEmpty(folderPath) Then
                Return False
            End If

            Dim result As Boolean = False

            If Directory.Exists(folderPath) Then
                result = True
            Else
                Try
                    result = ((CType(edmVault, IEdmVault7)).GetFolderFromPath(folderPath) IsNot Nothing)
                Catch ex As Exception
                    result = False
                End Try

            End If

            Return result
        End Function

        ''' <summary>
        ''' Vault folders go through the recursive private overload; if that pass records an error,
        ''' the folder is refreshed and the pass is retried once after the wait below. A folder
        ''' known only on disk has its file attributes cleared so the recursive Delete is not
        ''' blocked by read-only files. If the folder is in neither place, the method returns
        ''' without error.
        ''' </summary>
        Public Sub DeleteFolder(folderPath As String, edmVault As EPDM.Interop.epdm.EdmVault5)
            Dim folder As IEdmFolder5 = CType(edmVault, IEdmVault7).GetFolderFromPath(folderPath)
            Dim deleteError As Boolean = False

            If folder IsNot Nothing Then
                DeleteFolder(folder, deleteError)

                If deleteError Then
                    folder.Refresh()

                    Dim seconds As Double = DateAndTime.Timer
                    Do
                        Application.DoEvents()
                    Loop Until ((DateAndTime.Timer - seconds + 86400) Mod 86400) > 3.0

                    deleteError = False
                    DeleteFolder(folder, deleteError)
                End If
            ElseIf Directory.Exists(folderPath) Then

                Try
                    Dim dirInfo As DirectoryInfo = New DirectoryInfo(folderPath)
                    SetAttributesNormal(dirInfo)
                    dirInfo.Delete(True)
                Catch ex As Exception
                    deleteError = True
                End Try

            End If

            If deleteError Then
                Throw New DocBundleException(DocBundleErrorCode.CANNOT_DETETE_DIRECTORY, Nothing)
            End If

        End Sub

        ''' <summary>
        ''' Depth first: files in subfolders are reset before this folder's files; the directories'
        ''' own attributes are left unchanged.
        ''' </summary>
        Private Sub SetAttributesNormal(dirInfo As DirectoryInfo)
            For Each dir As DirectoryInfo In dirInfo.GetDirectories()
                SetAttributesNormal(dir)
            Next

            For Each file As FileInfo In dirInfo.GetFiles()
                file.Attributes = FileAttributes.Normal
            Next
        End Sub

        ''' <summary>
        ''' A lock held by the user in _Shared.CURRENT_USER_ID passes; any other holder's name is
        ''' looked up for the error.
        ''' </summary>
        Public Sub CheckFileIsLockedByAnotherUser(edmFile As EPDM.Interop.epdm.IEdmFile5, edmVault As EPDM.Interop.epdm.EdmVault5)
            If edmFile.IsLocked AndAlso Not edmFile.LockedByUserID = _Shared.CURRENT_USER_ID Then

                Dim user = CType(CType(edmVault, IEdmVault7).GetObject(EdmObjectType.EdmObject_User, edmFile.LockedByUserID), IEdmUser5)

                Throw New DocBundleException(DocBundleErrorCode.FILE_LOCKED_BY_ANOTHER_USER, edmFile.LockPath, user.Name)
            End If
        End Sub

        ''' <summary>
        ''' String.Equals here is an ordinal, case-sensitive comparison with the local machine name.
        ''' </summary>
        Public Sub CheckFileIsLockedInAnotherComputer(edmFile As EPDM.Interop.epdm.IEdmFile5, edmVault As EPDM.Interop.epdm.EdmVault5)
            If (edmFile.IsLocked AndAlso Not edmFile.LockedOnComputer.Equals(My.Computer.Name)) Then
                Throw New DocBundleException(DocBundleErrorCode.FILE_LOCKED_IN_ANOTHER_COMPUTER, edmFile.LockPath, edmFile.LockedOnComputer)
            End If
        End Sub

        ''' <summary>
        ''' For a vault file, both lock checks run first so that a lock throws before anything is
        ''' deleted; the deletion itself goes through the parent folder resolved from the path. A
        ''' file found in neither the vault nor on disk is a no-op.
        ''' </summary>
        Public Sub DeleteFile(ByVal filePath As String, ByVal edmVault As EPDM.Interop.epdm.EdmVault5)
            Dim edmFolder As IEdmFolder5 = Nothing
            Dim edmFile As IEdmFile5 = CType(edmVault, IEdmVault7).GetFileFromPath(filePath, edmFolder)

            If edmFile IsNot Nothing Then
                CheckFileIsLockedByAnotherUser(edmFile, edmVault)

                CheckFileIsLockedInAnotherComputer(edmFile, edmVault)

                Dim info As FileInfo = New FileInfo(filePath)
                Dim dirPath As String = Path.GetDirectoryName(info.FullName)
                Dim edmFolderParent As IEdmFolder5 = CType(edmVault, IEdmVault7).GetFolderFromPath(dirPath)
                edmFolderParent.DeleteFile(0, edmFile.ID, True)
            Else
                If File.Exists(filePath) Then
                    File.Delete(filePath)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Order per level: vault files, leftover local files, subfolders, the local directory,
        ''' then removal from the parent vault folder. deleteError is shared across the recursion,
        ''' so one failing level marks the whole run while its siblings still proceed.
        ''' </summary>
        Private Sub DeleteFolder(currentFolder As IEdmFolder5, ByRef deleteError As Boolean)
            Dim pos As IEdmPos5 = currentFolder.GetFirstFilePosition()
            While Not pos.IsNull
                Dim edmFile As IEdmFile5 = CType(currentFolder.GetNextFile(pos), IEdmFile5)
                Dim localPath As String = edmFile.GetLocalPath(currentFolder.ID)
                currentFolder.DeleteFile(0, edmFile.ID, True)
            End While
            ' Errors deleting individual local files are ignored; whatever remains makes the later
            ' folder removal fail and set deleteError.
            Try
                Dim files As String() = Directory.GetFiles(currentFolder.LocalPath)
                For Each localFile As String In files
                    Try
                        File.Delete(localFile)
                    Catch ex2 As Exception
                    End Try
                Next
            Catch ex3 As Exception
            End Try
            Dim pos2 As IEdmPos5 = currentFolder.GetFirstSubFolderPosition()
            While Not pos2.IsNull
                Dim edmFolder As IEdmFolder5 = CType(currentFolder.GetNextSubFolder(pos2), IEdmFolder5)
                DeleteFolder(edmFolder, deleteError)
            End While

            Try
                DeleteLocalFolder(currentFolder.LocalPath)
                currentFolder.ParentFolder.DeleteFolder(0, currentFolder.ID, True)
            Catch ex5 As Exception
                If Not deleteError Then
                    deleteError = True
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Files are deleted one by one first so that a single undeletable file does not stop the
        ''' others. All errors are swallowed, so callers get no signal of failure.
        ''' </summary>
        Public Sub DeleteLocalFolder(stTempExportFolder As String)
            Try
                If Directory.Exists(stTempExportFolder) Then
                    Dim stFiles As String() = Directory.GetFiles(stTempExportFolder)
                    For Each stFile As String In stFiles
                        Try
                            File.Delete(stFile)
                        Catch ex As Exception
                        End Try
                    Next
                    Directory.Delete(stTempExportFolder, True)
                End If
            Catch ex2 As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Opening with FileShare.None raises an IOException while another handle is open.
        ''' FileNotFoundException is also an IOException, so a missing file reports True as well;
        ''' other exception types propagate to the caller.
        ''' </summary>
        Public Function IsFileInUse(file As FileInfo) As Boolean
            Dim stream As FileStream = Nothing
            Try
                stream = file.Open(FileMode.Open, FileAccess.Read, FileShare.None)
            Catch ex As IOException
                Return True
            Finally
                If stream IsNot Nothing Then
                    stream.Close()
                End If
            End Try
            Return False
        End Function
    End Class

End Namespace

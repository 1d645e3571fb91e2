' Places a generated document, first written to a temporary path, at its final path outside the
' vault. It deals with earlier copies there by overwriting them, deleting them or moving them into
' a subfolder, with optional numbered or computed names. CopyFileOutOfVault is the entry point for
' files on disk: it chooses the policy, hands old files to MoveOldFile or DeleteLocalFile, and
' finishes with CopyFilePDF, which copies from the path that ComputePathTempory builds in the
' temporary folder. MoveOldFilePDM and MoveFileOnPDM perform the same kind of move for files held
' in the vault, through the PDM API and _riedmOnCmdVault. Errors are logged and also appended,
' each after "<BR>", to the caller's stErrorPath text, and each method returns a Boolean for
' success.
Imports EPDM.Interop.epdm
Imports System.IO
Imports System.Text.RegularExpressions


Namespace DocPublication
Partial Public Class GenerateDoc

    ''' <summary>
    ''' Returns True when the final path holds a fresh copy of the temporary file, and also for a
    ''' policy not listed below; returns False on any failed move, delete or copy. lsFileAdd
    ''' carries, in lower case, the final paths already added by calls that share the list. The Move
    ''' and Delete branches add to it and skip its entries while scanning, so one output is not
    ''' removed by another written through the same list.
    ''' </summary>
    Private Function CopyFileOutOfVault(ByVal SettingFile As DocPublicationTaskConfigData.SettingsExportPath, ByVal sFinalPath As String, ByVal stmpFinalPdfComputedFullPath As String, ByVal oSourceFielConverter As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, ByRef stErrorPath As String, ByVal ofile As GeneratedFile, ByVal lsFileAdd As List(Of String)) As Boolean
        Try

            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg038.1"))

            ' Overwrite and Replace simply take the old file's place. Move and Delete first deal
            ' with older files. Any other value records the final path but copies nothing.
            Select Case SettingFile.OverWriteOldVersion
                Case DocPublicationTaskConfigData.enmReplaceType.Overwrite, DocPublicationTaskConfigData.enmReplaceType.Replace
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-2"))
                    ' The result of this delete is ignored, because CopyFilePDF also clears the
                    ' read-only flag and deletes an existing target before copying.
                    DeleteLocalFile(sFinalPath)
                    Return CopyFilePDF(sFinalPath, stmpFinalPdfComputedFullPath)
                Case DocPublicationTaskConfigData.enmReplaceType.Move, DocPublicationTaskConfigData.enmReplaceType.Delete
                    'Supprimer ou déplacer le fichier existant.
                    If SettingFile.OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Move Then
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-1"))
                    Else
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-1.1"))
                    End If
                    ' The scan by partial name runs when no suffix is used or when old files are
                    ' deleted. A numbered move handles only the file at the exact final path, and
                    ' a Var move is refused.
                    If SettingFile.Move_Type = DocPublicationTaskConfigData.enmMoveSuffixe.None Or SettingFile.OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Delete Then
                        If Not String.IsNullOrEmpty(ofile.ConfigName) Then
                            ' The configuration is set before the partial name is computed, so the
                            ' converter works on the configuration of this output.
                            oSourceFielConverter.Configuration = ofile.ConfigName
                        End If
                        Dim stPartialName As String = SettingFile.GetPatialName(oSourceFielConverter, myPDMStandard)
                        ' Placeholder tokens left in the partial name are filled with this
                        ' output's layer and extension. When either value is empty, its token
                        ' stays in the name unchanged.
                        If Not String.IsNullOrEmpty(ofile.LayerName) Then stPartialName = stPartialName.Replace("I#LayerName", ofile.LayerName)
                        If Not String.IsNullOrEmpty(ofile.extension) Then stPartialName = stPartialName.Replace("I#NewFileExtension", ofile.extension)
                        If SettingFile.OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Delete Then
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-3.1") & stPartialName)
                        Else
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-3") & stPartialName)
                        End If
                        ' An empty partial name would match every file through Contains. The scan
                        ' is skipped and the new file is copied over the final path.
                        If stPartialName = "" Then
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-4"))
                            Return CopyFilePDF(sFinalPath, stmpFinalPdfComputedFullPath)
                        End If

                        ' Directory.GetFiles lists only the folder of the final path, not its
                        ' subfolders, so files already moved into the archive subfolder there are
                        ' not matched again.
                        Dim stFiles As String() = Directory.GetFiles(Path.GetDirectoryName(sFinalPath))
                        Dim stmsg As String = vbNewLine

                        For Each sFile As String In stFiles
                            ' A file matches when its name contains the partial name and its
                            ' extension equals the final file's, both compared ignoring case. For
                            ' example, with partial name "p100" and a final path ending
                            ' "P100_A.pdf", "P100_B.PDF" matches but "P100_B.dxf" does not, and
                            ' neither does any path listed in lsFileAdd.
                            If Path.GetFileName(sFile).ToLower().Contains(stPartialName.ToLower) AndAlso Path.GetExtension(sFile).ToLower() = Path.GetExtension(sFinalPath).ToLower() AndAlso Not lsFileAdd.Contains(sFile.ToLower) Then
                                ' The existence check covers a file that disappeared between the
                                ' listing and this step. A failed delete or move stops the whole
                                ' publication with False.
                                If File.Exists(sFile) Then
                                    If SettingFile.OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Delete Then
                                        If Not DeleteLocalFile(sFile) Then Return False
                                    Else
                                        If Not MoveOldFile(SettingFile, sFile, stErrorPath) Then Return False
                                    End If
                                End If
                                ' Each matched path is listed for the log, including one that had
                                ' disappeared before it could be handled.
                                stmsg &= Chr(9) & sFile & vbNewLine
                            End If
                        Next
                        If SettingFile.OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Delete Then
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-5") & stmsg)
                        Else
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-4") & stmsg)
                        End If

                    Else
                        'Copier directement car déjà avec extension et pas de delete avant
                        If SettingFile.Move_Type = DocPublicationTaskConfigData.enmMoveSuffixe.NumberFile Then
                            ' With numbered suffixes, only the file at the exact final path is
                            ' moved aside, taking a number from the count of similar files in the
                            ' subfolder.
                            If File.Exists(sFinalPath) Then
                                If Not MoveOldFile(SettingFile, sFinalPath, stErrorPath) Then Return False
                            End If
                        ElseIf SettingFile.Move_Type = DocPublicationTaskConfigData.enmMoveSuffixe.Var Then
                            ' A Var-named move is not carried out for files outside the vault, so
                            ' the method returns False without copying.
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-1.2"))
                            Return False
                        End If
                    End If
                    ' Recorded in lower case so that the scans for the next files of this run leave it.
                    lsFileAdd.Add(sFinalPath.ToLower())
                    'supprimer ancien pdf 
                    DeleteLocalFile(sFinalPath)
                    Return CopyFilePDF(sFinalPath, stmpFinalPdfComputedFullPath)
                Case Else
                    ' The final path is recorded so later scans sharing lsFileAdd skip it, yet no
                    ' copy is made and the result is True.
                    lsFileAdd.Add(sFinalPath.ToLower())
                    Return True
            End Select
        Catch ex As Exception
            ' Any unexpected error is added to stErrorPath together with the final path, then
            ' logged, and the method returns False.
            stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044") & sFinalPath & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ": " & ex.Message
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves a vault file into the configured subfolder beneath its own folder, creating that
    ''' subfolder through the vault when it is missing, and names the moved file according to
    ''' Move_Type. A Move_Type not handled by the Select falls off the end of the function, which in
    ''' Visual Basic returns False.
    ''' </summary>
    Private Function MoveOldFilePDM(ByVal SettingFile As DocPublicationTaskConfigData.SettingsExportPath, ByVal edmFileTomove As IEdmFile6, ByVal edmFolderTomove As IEdmFolder5, ByRef stErrorPath As String) As Boolean
        Try

            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & SettingFile.Move_DirectorySubFolder & " --> " & edmFileTomove.Name)
            edmFileTomove.GetLocalPath(edmFolderTomove.ID)
            Dim stDirectoryPath As String = Path.Combine(edmFolderTomove.LocalPath, SettingFile.Move_DirectorySubFolder)
            Dim oSubFolder As IEdmFolder5
            ' The vault is asked for a folder at the combined local path. Nothing means the folder
            ' does not exist yet, so it is created as a child of the file's folder.
            oSubFolder = _riedmOnCmdVault.GetFolderFromPath(stDirectoryPath)

            If oSubFolder Is Nothing Then
                Try
                    oSubFolder = edmFolderTomove.AddFolder(0, SettingFile.Move_DirectorySubFolder, New EdmFolderData)
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-2") & SettingFile.Move_DirectorySubFolder & ": " & ex.Message)
                    Return False
                End Try
            End If
            ' This second check covers the case where both the lookup and the creation leave
            ' oSubFolder empty.
            If oSubFolder Is Nothing Then
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-2") & SettingFile.Move_DirectorySubFolder)
                Return False
            End If

            Select Case SettingFile.Move_Type
                Case DocPublicationTaskConfigData.enmMoveSuffixe.None
                    Return MoveFileOnPDM(edmFileTomove, edmFolderTomove, oSubFolder, edmFileTomove.Name, stErrorPath)
                Case DocPublicationTaskConfigData.enmMoveSuffixe.NumberFile
                    Dim EdmPos5 As IEdmPos5
                    Dim EdmFile5 As IEdmFile5
                    ' The index starts at 1 and grows for each file in the subfolder whose name
                    ' contains this file's base name and shares its extension. For example, moving
                    ' "A.pdf" into a subfolder holding "A-1.pdf" and "A-2.pdf" gives 3 and the
                    ' name "A-3.pdf".
                    Dim intIndextmp As Integer = 1
                    EdmPos5 = oSubFolder.GetFirstFilePosition()
                    Do Until EdmPos5.IsNull
                        EdmFile5 = oSubFolder.GetNextFile(EdmPos5)
                        If EdmFile5.Name.ToLower.Contains(Path.GetFileNameWithoutExtension(edmFileTomove.Name).ToLower()) AndAlso Path.GetExtension(EdmFile5.Name.ToLower()) = Path.GetExtension(edmFileTomove.Name.ToLower()) Then
                            intIndextmp += 1
                        End If
                    Loop
                    Dim stnewName As String = Path.GetFileNameWithoutExtension(edmFileTomove.Name) & "-" & CStr(intIndextmp) & Path.GetExtension(edmFileTomove.Name)
                    Return MoveFileOnPDM(edmFileTomove, edmFolderTomove, oSubFolder, stnewName, stErrorPath)

                Case DocPublicationTaskConfigData.enmMoveSuffixe.Var
                    Dim oFieldConverter2 As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2
                    Dim stNewname As String
                    ' The converter is built from the file and its folder, so GetMoveFileName
                    ' fills the configured name pattern from that file's data and keeps the given
                    ' extension.
                    oFieldConverter2 = New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(edmFileTomove, edmFolderTomove)
                    stNewname = SettingFile.GetMoveFileName(oFieldConverter2, Path.GetExtension(edmFileTomove.Name), myPDMStandard)
                    Return MoveFileOnPDM(edmFileTomove, edmFolderTomove, oSubFolder, stNewname, stErrorPath)
            End Select
        Catch ex As Exception
            ' Errors in the lookup, folder creation or naming are reported the same way and give
            ' False.
            stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & ": " & ex.Message
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & ": " & ex.Message))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Tries a real vault move first, and otherwise falls back to adding a copy to the subfolder
    ''' and deleting the original. Returns True once the file sits in oSubFolder under stnewName.
    ''' </summary>
    Private Function MoveFileOnPDM(ByVal edmFileTomove As IEdmFile6, ByVal edmFolderTomove As IEdmFolder5, ByVal oSubFolder As IEdmFolder5, ByVal stnewName As String, ByRef stErrorPath As String) As Boolean
        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-3", stnewName, edmFolderTomove.Name))
        Dim stOldName As String = edmFileTomove.Name
        Dim bFileMoved As Boolean
        Try
            ' renommer le fichier pour pouvoir le déplacer
            edmFileTomove.Rename(0, stnewName & "_tempDocPublication" & System.DateTime.Now.ToString("yyyyMMddHHmmss") & ".PDF", True)
            Try
                'Deplacer le fichier dans le dossier
                edmFileTomove.Move(0, edmFolderTomove.ID, oSubFolder.ID, 0)
                bFileMoved = True
            Catch ex As Exception
                'deja present
                bFileMoved = False
            End Try
            If bFileMoved Then
                'supprimer le fichier présent dans le dossier si présent
                Dim edmFileTodelete As IEdmFile6 = _riedmOnCmdVault.GetFileFromPath(Path.Combine(oSubFolder.LocalPath, stnewName))
                If Not edmFileTodelete Is Nothing Then
                    ' The older file with the target name is removed from the vault and from disk
                    ' before the moved file is renamed, so the rename can take that name.
                    oSubFolder.DeleteFile(intParentWnd, edmFileTodelete.ID, True)
                    DeleteLocalFile(Path.Combine(oSubFolder.LocalPath, stnewName))
                End If
                'renommer fichier deplacer  par le nom original
                edmFileTomove.Rename(0, stnewName, True)
                Return True
            End If
        Catch ex As Exception
            ' After a successful move, any later failure moves the file back and restores its old
            ' name. A failure before or during the move does not return here and falls through to
            ' the copy route below instead.
            If bFileMoved Then
                edmFileTomove.Move(0, oSubFolder.ID, edmFolderTomove.ID, 0)
                edmFileTomove.Rename(0, stOldName, True)
                stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039") & ": " & ex.Message
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039") & ": " & ex.Message)
                Return False
            End If
        End Try
        ' Reached when the move did not happen: the copy route adds a copy of the file to the
        ' subfolder under stnewName, then deletes the original.
        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-5"))
        'deplacer copy de fichier
        Try
            ' A local copy of the file is fetched so that AddFile below has a file on disk to
            ' read.
            edmFileTomove.GetFileCopy(0, Nothing, Nothing, 1, "")
            Dim stfullName As String
            Dim lNewFileID As Integer
            ' This local path may still carry the temporary name set at the start, while the copy
            ' is added under stnewName.
            stfullName = edmFileTomove.GetLocalPath(edmFolderTomove.ID)
            Try
                lNewFileID = oSubFolder.AddFile(intParentWnd, stfullName, stnewName, 0)
            Catch ex As Exception
                stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039") & ": " & ex.Message
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039") & ": " & ex.Message)
                ' A failed add restores the original name and returns before the deletion
                ' block.
                edmFileTomove.Rename(0, stOldName, True)
                Return False
            End Try

            Try
                ' The newly added file is unlocked, which checks it in with the comment
                ' "DocPublication", when the vault returns an object for its ID.
                Dim oFileAdd As IEdmFile5 = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, lNewFileID)
                If Not oFileAdd Is Nothing Then
                    oFileAdd.UnlockFile(0, "DocPublication", 0, Nothing)
                End If
                ' The ID is read before the reference is dropped, because DeleteFile needs only
                ' the ID. A checkout held on the original is undone before the delete.
                Dim longFileId As Long = edmFileTomove.ID
                If edmFileTomove.IsLocked Then
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039-1"))
                    edmFileTomove.UndoLockFile(intParentWnd, True)
                End If
                edmFileTomove = Nothing
                edmFolderTomove.DeleteFile(intParentWnd, CInt(longFileId), True)
                ' The original's local file is removed too, so it stays neither in the vault
                ' folder nor on disk.
                DeleteLocalFile(stfullName)
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039"))
            Catch ex As Exception
                stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039") & ": " & ex.Message
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039") & ": " & ex.Message)
                Return False
            End Try
            Return True
        Catch ex As Exception
            ' This outer handler only logs, and unlike the inner handlers it adds nothing to
            ' stErrorPath.
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves a file on disk into the configured subfolder beside it, replacing any file already at
    ''' the target name, after making sure the folder exists through the vault helper. NumberFile
    ''' appends "-n" before the extension, and every other Move_Type keeps the name.
    ''' </summary>
    Private Function MoveOldFile(ByVal SettingFile As DocPublicationTaskConfigData.SettingsExportPath, ByVal stFullName As String, ByRef stErrorPath As String) As Boolean
        Try
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & SettingFile.Move_DirectorySubFolder)
            Dim stDirectoryPath As String = Path.Combine(Path.GetDirectoryName(stFullName), SettingFile.Move_DirectorySubFolder)
            myPDMStandard.mcPdm.CheckAndCreateFolder(stDirectoryPath, _riedmOnCmdVault)
            Select Case SettingFile.Move_Type
                Case DocPublicationTaskConfigData.enmMoveSuffixe.NumberFile
                    Dim intI As Integer = 1
                    ' Directory.GetFiles returns full paths, so the contains test runs on the
                    ' whole lower-cased path. For example, with "P100.pdf" and a subfolder holding
                    ' "P100-1.pdf", the index becomes 2 and the target becomes "P100-2.pdf".
                    For Each tmpFile As String In Directory.GetFiles(stDirectoryPath)
                        If tmpFile.ToLower.Contains(Path.GetFileNameWithoutExtension(stFullName).ToLower()) AndAlso Path.GetExtension(tmpFile).ToLower() = Path.GetExtension(stFullName).ToLower() Then
                            intI += 1
                        End If
                    Next
                    Try
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1", Path.GetFileNameWithoutExtension(stFullName) & "-" & CStr(intI) & Path.GetExtension(stFullName), SettingFile.Move_DirectorySubFolder))
                        Dim stnewPath As String = Path.Combine(stDirectoryPath, Path.GetFileNameWithoutExtension(stFullName) & "-" & CStr(intI) & Path.GetExtension(stFullName))
                        ' File.Move throws when the target already exists, so a file with that
                        ' name is deleted first.
                        If File.Exists(stnewPath) Then
                            DeleteLocalFile(stnewPath)
                        End If
                        File.Move(stFullName, stnewPath)
                    Catch ex As Exception
                        stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & stFullName & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ": " & ex.Message
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ex.Message)
                        Return False
                    End Try
                    Return True
                Case Else
                    Try
                        ' Without numbering, the file keeps its name and replaces any earlier copy
                        ' in the subfolder.
                        Dim stnewPath As String = Path.Combine(stDirectoryPath, Path.GetFileName(stFullName))
                        If File.Exists(stnewPath) Then
                            DeleteLocalFile(stnewPath)
                        End If
                        File.Move(stFullName, stnewPath)
                    Catch ex As Exception
                        stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & stFullName & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ": " & ex.Message
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ex.Message)
                        Return False
                    End Try
                    Return True
            End Select
        Catch ex As Exception
            stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & ": " & ex.Message
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-1") & ": " & ex.Message))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the temporary file onto the final path in up to three passes. Each pass deletes any
    ''' existing target and then tries the copy up to three times. A pass that throws is logged with
    ''' the passes left, waits one second and lowers intCopy; after three failed passes the method
    ''' returns False.
    ''' </summary>
    Private Function CopyFilePDF(ByVal sFinalPdfFullPath As String, ByVal stmpFinalPdfComputedFullPath As String) As Boolean
        ' Copy file to final location
        Dim intCopy As Integer = 3
        Do
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg047"))
            Dim fiFinalFileComputed As New FileInfo(stmpFinalPdfComputedFullPath)
            Dim fiFinalfile As New FileInfo(sFinalPdfFullPath)
            Try

                If fiFinalfile.Exists Then
                    ' The read-only flag is cleared so that Delete also works on a read-only
                    ' target, and a 200 ms pause follows the delete.
                    fiFinalfile.IsReadOnly = False
                    fiFinalfile.Delete()
                    System.Threading.Thread.Sleep(200)
                End If

                Dim intrecopy As Integer = 3
                ' Each copy is followed by a 200 ms wait and an existence check, and the loop
                ' stops on the first success. One good copy leaves intrecopy at 2, while the
                ' counter reaching 0 after the third copy raises an exception, which the Catch
                ' below treats as a failed pass.
                Do
                    fiFinalFileComputed.CopyTo(sFinalPdfFullPath, True)
                    System.Threading.Thread.Sleep(200)
                    intrecopy -= 1
                Loop While Not (File.Exists(sFinalPdfFullPath) Or intrecopy = 0)

                If intrecopy = 0 Then
                    Throw New ApplicationException(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg048"))
                End If

                Exit Do
            Catch ex As Exception

                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg049") & ex.Message)
                myPDMStandard.myCAD_WriteInLog(Format(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg050"), CStr(intCopy)))
                System.Threading.Thread.Sleep(1000)
                intCopy -= 1
            Finally
                ' Only a failed pass lowers intCopy, so a successful pass leaves it above 0.
                fiFinalFileComputed = Nothing
                fiFinalfile = Nothing
            End Try
        Loop While intCopy > 0
        ' intCopy is 3 after success on the first pass, 2 or 1 after success on a later pass, and
        ' 0 only when all three passes failed.
        If intCopy = 0 Then
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg051"))
            Return False
        Else
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg052"))
            Return True
        End If
    End Function

    ''' <summary>
    ''' Calcul de chemin temporaire
    ''' </summary>
    Private Function ComputePathTempory(ByVal v_fc2RefFile As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, ByVal stFilename As String, ByVal v_ssExtension As String, ByRef r_sTempPdfComputedFullPath As String) As Boolean
        Try
            ' Each segment between two pipes is replaced by the field converter's evaluator. For
            ' example, "P100_|Rev|" becomes "P100_" followed by what the evaluator returns for
            ' "|Rev|". A lone pipe without a partner stays, and the next step strips it.
            stFilename = System.Text.RegularExpressions.Regex.Replace(stFilename, "[|]{1}([^|]*)[|]{1}", AddressOf v_fc2RefFile.matchEvaluatorFunction)
            ' Characters not allowed in Windows file names are removed, and when that changes the
            ' name, the name before stripping is logged.
            Dim stremoveproh As String = myPDMStandard.mcIO.RemoveProhibitedCharacters(stFilename, "\/:*?""<>|")
            If stremoveproh <> stFilename Then
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg054") & " " & stFilename)
                stFilename = stremoveproh
            End If
            r_sTempPdfComputedFullPath = Path.Combine(stFolderTempDocPub, stFilename)
            ' The dot is added here, after GetFullPath, so v_ssExtension must come without a
            ' leading dot. For example, "P100" and "pdf" give "P100.pdf" in the temporary folder.
            r_sTempPdfComputedFullPath = Path.GetFullPath(r_sTempPdfComputedFullPath) & "." & v_ssExtension
            ' A leftover file at that path is deleted so the new export starts fresh. A failed
            ' delete is only logged, and the method still returns True.
            If File.Exists(r_sTempPdfComputedFullPath) Then
                Try
                    File.SetAttributes(r_sTempPdfComputedFullPath, FileAttributes.Normal)
                    File.Delete(r_sTempPdfComputedFullPath)
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg055") & r_sTempPdfComputedFullPath)
                End Try
            End If
            Return True
        Catch ex As Exception
            ' On failure, the message is kept in _rssLastErrorMessage, and
            ' r_sTempPdfComputedFullPath may be unset or only partly built.
            _rssLastErrorMessage = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg056")
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg056") & ex.Message)
            Return False
        End Try
    End Function

End Class
End Namespace

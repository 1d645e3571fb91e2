' Copies each generated file to every export location configured for its extension, either into
' the vault or to a plain folder, and collects the resulting paths and errors as "<BR>"-separated
' text. CopyPDFToFinalyPath works out the target path for each file and export pair. It makes sure
' the folder exists and hands off to CopyFileToVault or CopyFileOutOfVault. CopyFileToVault
' handles any existing file according to the export's OverWriteOldVersion mode, adds the new file,
' fills its card variables, optionally adds references and checks it in. One ILstFileAdded list is
' shared by every copy in a call, so cleanup of old files never touches a file added earlier in
' the same run.
Imports System.Text.RegularExpressions
Imports myPDMStandard2013.Talsaro.ePDMCore
Imports EPDM.Interop.epdm

Namespace DocPublication
Partial Public Class GenerateDoc

    ''' <summary>
    ''' Returns True only if at least one file and export pair matched and every attempted copy
    ''' succeeded. If nothing matched it returns False and replaces stErrorPath with msg114. Success
    ''' paths go to stPathGenerate and errors to stErrorPath, each appended with a "&lt;BR&gt;"
    ''' prefix.
    ''' </summary>
    Private Function CopyPDFToFinalyPath(ByVal glsFiles As List(Of GenerateDoc.GeneratedFile), ByVal lstExport As List(Of DocPublicationTaskConfigData.SettingsExportPath), ByVal v_rtcmTaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData), ByVal FileConveter As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, ByRef stPathGenerate As String, ByRef stErrorPath As String) As Boolean
      Try
        Dim blnSetAllSetCorrect As Boolean = True
        Dim stFinalePath As String
        Dim l_bIsFolderExistOrCreated As Boolean
        Dim l_bIsFolderVault As Boolean

        Dim bCpy As Boolean
        ' Set as soon as any pair is processed, so "nothing matched" can be told apart from "a
        ' copy failed".
        Dim IsIsInFileTreated As Boolean = False
        ' Holds lowercase target paths that were added to the vault during this call and is passed
        ' to both copy routines; the Move/Delete cleanup in CopyFileToVault skips any path already
        ' in this list.
        Dim ILstFileAdded As New List(Of String)
        For Each gftmpGeneratedFile As GenerateDoc.GeneratedFile In glsFiles
          ' An export entry matches when Path_TypeFormat is "*" or equals the file's extension
          ' ignoring case, so a "pdf" file matches both "*" and "PDF" entries; Distinct with
          ' eQualOptions drops entries that comparer treats as equal.
          For Each ignore As DocPublicationTaskConfigData.SettingsExportPath In lstExport.FindAll(Function(x) x.Path_TypeFormat = "*" OrElse String.Equals(x.Path_TypeFormat, gftmpGeneratedFile.extension, StringComparison.OrdinalIgnoreCase)).Distinct(New eQualOptions)
            Call myPDMStandard.myCAD_WriteInLog("---------------------------------------------", False)
            Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg035-2", ignore.Path_Directory, ignore.Path_FileName, "", "", "", ""), False)

            IsIsInFileTreated = True
            ' Errors are caught per pair, so a failure marks the overall result False and records
            ' the message while the loops carry on with the next export.
            Try
              stFinalePath = ignore.GetFinallyPath(FileConveter, gftmpGeneratedFile.Extension, gftmpGeneratedFile.SuffixeName, gftmpGeneratedFile.ConfigName, myPDMStandard,
                                                    TaskConfigMngDocPublication.Configuration.oOptionsSolidWorks.Separator_MultiSheet)
              Dim tmpPdfComputedFullPath As String = gftmpGeneratedFile.TempPdfPath
              ' Fills the placeholders left in the computed path with this file's values; e.g.
              ' "C:\Out\Part_I#LayerName.pdf" with LayerName "L1" becomes "C:\Out\Part_L1.pdf".
              stFinalePath = stFinalePath.Replace("I#NewFileExtension", gftmpGeneratedFile.Extension)
              stFinalePath = stFinalePath.Replace("I#LayerName", gftmpGeneratedFile.LayerName)
              Dim tmpDirectory As String = IO.Path.GetDirectoryName(stFinalePath)

              ' If CheckAndCreateFolder reports failure, an existing folder on disk still counts,
              ' which lets folders outside the vault pass this check.
              l_bIsFolderExistOrCreated = myPDMStandard.mcPdm.CheckAndCreateFolder(tmpDirectory, _riedmOnCmdVault)
              If Not l_bIsFolderExistOrCreated Then l_bIsFolderExistOrCreated = IO.Directory.Exists(tmpDirectory)

              If Not l_bIsFolderExistOrCreated Then
                Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg035-1", tmpDirectory, "", "", "", "", ""), False)
              End If
              ' Vault membership is a case-insensitive substring test of the directory against the
              ' vault root path.
              l_bIsFolderVault = tmpDirectory.ToLower.Contains(_riedmOnCmdVault.RootFolderPath.ToLower)
              bCpy = False
              ' When the folder neither exists nor could be created, bCpy stays False, no copy is
              ' tried and the overall result becomes False.
              If l_bIsFolderExistOrCreated AndAlso l_bIsFolderVault Then
                'si le dossier cible existe et est dans le coffre
                bCpy = CopyFileToVault(ignore, stFinalePath, tmpPdfComputedFullPath, FileConveter, stErrorPath, gftmpGeneratedFile, ILstFileAdded)
              ElseIf l_bIsFolderExistOrCreated AndAlso Not l_bIsFolderVault Then
                'si es dossier cible existe et n'est pas dans le coffre
                Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg046"), False)
                bCpy = CopyFileOutOfVault(ignore, stFinalePath, tmpPdfComputedFullPath, FileConveter, stErrorPath, gftmpGeneratedFile, ILstFileAdded)
              End If

              If bCpy Then
                stPathGenerate = stPathGenerate & "<BR>" & stFinalePath
                Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg100") & stFinalePath, False)
              End If
              If Not bCpy Then blnSetAllSetCorrect = False
            Catch ex As Exception
              blnSetAllSetCorrect = False
              stErrorPath = stErrorPath & "<BR>" & ex.Message
              Call myPDMStandard.myCAD_WriteInLog("Error in For Each gftmpGeneratedFile As DocPublication.GenerateDoc.GeneratedFile In glsFiles", False)
              Call myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try
          Next
        Next
        Call myPDMStandard.myCAD_WriteInLog("---------------------------------------------", False)
        ' No file and export pair matched, which includes an empty glsFiles; the source file's
        ' local path is logged and stErrorPath is overwritten rather than appended.
        If Not IsIsInFileTreated Then
          Call myPDMStandard.myCAD_WriteInLog(FileConveter.File.GetLocalPath(FileConveter.Folder.ID) & ":    " & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg114"), False)
          stErrorPath = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg114")
          Return False
        Else
          Return blnSetAllSetCorrect
        End If

      Catch ex As Exception
        Call myPDMStandard.myCAD_WriteInLog("Error on CopyPDFToFinalyPath", False)
        Call myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Puts the temp file at sFinalPath in the vault, then sets variables and checks it in with
    ''' sFinalComment. It returns False when an overwrite, move or add step fails or the final block
    ''' throws. Some failures, such as a failed lock or delete, are only logged or appended to
    ''' stErrorPath while the method goes on.
    ''' </summary>
    Private Function CopyFileToVault(SettingFile As DocPublicationTaskConfigData.SettingsExportPath, ByVal sFinalPath As String, ByVal stmpFinalPdfComputedFullPath As String, ByVal oSourceFielConverter As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, ByRef stErrorPath As String,
                             ByVal gftmpGeneratedFile As GenerateDoc.GeneratedFile, ByVal lstFileAdded As List(Of String)) As Boolean
      Dim blnSetAllSetCorrect As Boolean = True
      Dim SCommentCheckIn As String = SettingFile.CommentCheckIn
      ' With no configured check-in comment, the msg043 text is used instead.
      If SCommentCheckIn Is Nothing Then SCommentCheckIn = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg043")
      Dim sFinalComment As String
      ' Each "|name|" segment is replaced by what the converter's matchEvaluatorFunction returns
      ' for it; a single unpaired pipe does not match the pattern and stays as written.
      If SCommentCheckIn.Contains("|") Then
        sFinalComment = Regex.Replace(SCommentCheckIn, "[|]{1}([^|]*)[|]{1}", New System.Text.RegularExpressions.MatchEvaluator(AddressOf oSourceFielConverter.matchEvaluatorFunction))
      Else
        sFinalComment = SCommentCheckIn
      End If
      Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg038"), False)
      '-------------------------------W-------------------------------
      Dim tmp_oEdmFolder As EPDM.Interop.epdm.IEdmFolder6 = Nothing
      Dim tmp_oEdmFile As EPDM.Interop.epdm.IEdmFile6
      ' An exception during lookup is treated the same as "no file at that path".
      Try
        tmp_oEdmFile = _riedmOnCmdVault.GetFileFromPath(sFinalPath, tmp_oEdmFolder)
      Catch ex As Exception
        tmp_oEdmFile = Nothing
      End Try

      ' With no vault file at the target, any local file of that name is deleted first, and the
      ' folder is fetched on its own so the add steps below have a folder.
      If tmp_oEdmFile Is Nothing Then
        DeleteLocalFile(sFinalPath)
        tmp_oEdmFolder = _riedmOnCmdVault.GetFolderFromPath(IO.Path.GetDirectoryName(sFinalPath))
      End If

      Select Case SettingFile.OverWriteOldVersion
        ' Checks out the existing file if there is one, then writes the temp file over it; a
        ' failed lock is only logged, but a failed overwrite returns False.
        Case DocPublicationTaskConfigData.enmReplaceType.None
          Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-2"), False)
          If tmp_oEdmFolder IsNot Nothing Then
            Try
              If tmp_oEdmFile Is Nothing = False Then
                tmp_oEdmFile.LockFile(tmp_oEdmFolder.ID, intParentWnd, 0)
                Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg040"), False)
              End If
            Catch ex As Exception
              Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg040") & ex.Message, False)
            End Try
          End If
          Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041"), False)
          If Not OverWriteNeutralFile(tmp_oEdmFile, stmpFinalPdfComputedFullPath, tmp_oEdmFolder, sFinalPath) Then Return False
        '-------------------------------WM-------------------------------
        Case DocPublicationTaskConfigData.enmReplaceType.Move, DocPublicationTaskConfigData.enmReplaceType.Delete
          If SettingFile.OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Move Then
            Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-1"), False)
          Else
            Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-1.1"), False)
          End If


          ' Delete mode always searches the folder for files matching a name pattern, and so does
          ' Move when Move_Type is None; Move with a suffix type only handles the file already at
          ' sFinalPath.
          If SettingFile.Move_Type = DocPublicationTaskConfigData.enmMoveSuffixe.None Or _
             SettingFile.OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Delete Then

            'Recherche sur les fichers identique qui doivent être mise à jour
            tmp_oEdmFolder = Nothing
            ' Clearing the file reference means AddNeutralFile below receives no existing file,
            ' only the freshly fetched folder.
            tmp_oEdmFile = Nothing
            tmp_oEdmFolder = _riedmOnCmdVault.GetFolderFromPath(IO.Path.GetDirectoryName(sFinalPath))

            If Not String.IsNullOrEmpty(gftmpGeneratedFile.ConfigName) Then
              ' The configuration stays set on the shared converter, so later field lookups in
              ' this method also resolve against this generated file's configuration.
              oSourceFielConverter.Configuration = gftmpGeneratedFile.ConfigName
            End If

            Dim stPatternName As String = SettingFile.GetPatialName(oSourceFielConverter, myPDMStandard)
            stPatternName = stPatternName.Replace("I#LayerName", gftmpGeneratedFile.LayerName)
            If Not String.IsNullOrEmpty(gftmpGeneratedFile.Extension) Then stPatternName = stPatternName.Replace("I#NewFileExtension", gftmpGeneratedFile.Extension)
            If SettingFile.OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Move Then
              Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-3") & stPatternName, False)
            Else
              Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-3.1") & stPatternName, False)
            End If

            ' An empty pattern would make Contains match every file with this extension. So
            ' nothing is moved or deleted, and the new file is still added below.
            If stPatternName = "" Then
              Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044-4"), False)
            End If
            'J'ajoute un retour à la ligne
            Dim stfileList As String = vbNewLine
            If stPatternName <> "" AndAlso tmp_oEdmFolder Is Nothing = False Then
              Dim tmeEdmPosFile As IEdmPos5 = tmp_oEdmFolder.GetFirstFilePosition()
              While Not tmeEdmPosFile.IsNull
                Dim tmpEDMFile As IEdmFile5 = tmp_oEdmFolder.GetNextFile(tmeEdmPosFile)
                Try
                  ' A file matches when its name contains the pattern ignoring case, it has the
                  ' same extension as the target and it was not added earlier in this run; e.g.
                  ' pattern "A100" with target "A100_B.pdf" matches "A100_A.pdf" but not
                  ' "A100_A.dxf".
                  If tmpEDMFile.Name.ToLower.Contains(stPatternName.ToLower) AndAlso
                    IO.Path.GetExtension(tmpEDMFile.Name).ToLower = IO.Path.GetExtension(sFinalPath).ToLower AndAlso
                    Not lstFileAdded.Contains(tmpEDMFile.GetLocalPath(tmp_oEdmFolder.ID).ToLower) Then
                    If SettingFile.OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Move Then
                      ' A failed move returns False before the new file is added, while an
                      ' exception for a single file is only logged and the loop moves on to the
                      ' next file.
                      If Not MoveOldFilePDM(SettingFile, tmpEDMFile, tmp_oEdmFolder, stErrorPath) Then Return False
                    Else
                      tmp_oEdmFolder.DeleteFile(0, tmpEDMFile.ID, True)
                    End If
                    ' Each file that was moved or deleted is listed on its own tab-indented line
                    ' for the log entry after the loop.
                    stfileList &= vbTab & tmpEDMFile.GetLocalPath(tmp_oEdmFolder.ID) & vbNewLine
                  End If
                Catch ex As Exception
                  Call myPDMStandard.myCAD_WriteInLog(ex.Message, False)
                End Try
              End While
            End If
            Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-4") & stfileList, False)
          Else
            ' The existing target file is moved aside unless this run added it earlier, in which
            ' case it is left in place.
            If tmp_oEdmFile Is Nothing = False AndAlso Not lstFileAdded.Contains(tmp_oEdmFile.GetLocalPath(tmp_oEdmFolder.ID).ToLower) Then
              If Not MoveOldFilePDM(SettingFile, tmp_oEdmFile, tmp_oEdmFolder, stErrorPath) Then
                Return False
              End If
            End If


          End If
          If Not AddNeutralFile(stmpFinalPdfComputedFullPath, sFinalPath, tmp_oEdmFolder, tmp_oEdmFile) Then
            Return False
          End If
          ' Recording the lowercase path here protects this file from the Move/Delete search of
          ' later exports in the same CopyPDFToFinalyPath call.
          lstFileAdded.Add(sFinalPath.ToLower)

        '-------------------------------W-------------------------------
        Case DocPublicationTaskConfigData.enmReplaceType.Replace
          ' Replace undoes any checkout on the existing file and deletes it, then adds the new
          ' file; a failed delete is only appended to stErrorPath, and the add is still attempted.
          Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg041-2"), False)
          If tmp_oEdmFile IsNot Nothing AndAlso tmp_oEdmFolder IsNot Nothing Then
            Try
              Dim tmpFileId As Long = tmp_oEdmFile.ID
              If tmp_oEdmFile.IsLocked Then
                Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039-1"), False)
                tmp_oEdmFile.UndoLockFile(intParentWnd, True)
              End If

              ' The reference is cleared before the delete so that AddNeutralFile treats the
              ' target as a new file.
              tmp_oEdmFile = Nothing
              tmp_oEdmFolder.DeleteFile(intParentWnd, CInt(tmpFileId), True)
              Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039"), False)
            Catch ex As Exception
              stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039") & ": " & ex.Message
              Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039") & ": " & ex.Message, False)
            End Try
          End If
          ' If no folder is known, it is looked up and then created if needed, and it is used only
          ' when the path lies under the vault root; otherwise Nothing is passed on to
          ' AddNeutralFile.
          If tmp_oEdmFolder Is Nothing Then
            tmp_oEdmFolder = _riedmOnCmdVault.GetFolderFromPath(IO.Path.GetDirectoryName(sFinalPath))
            If tmp_oEdmFolder Is Nothing Then
              If Not myPDMStandard.mcPdm.CheckAndCreateFolder(IO.Path.GetDirectoryName(sFinalPath), _riedmOnCmdVault) Then
                stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg091") & sFinalPath
              Else
                If sFinalPath.ToLower.Contains(_riedmOnCmdVault.RootFolderPath.ToLower) Then
                  tmp_oEdmFolder = _riedmOnCmdVault.GetFolderFromPath(IO.Path.GetDirectoryName(sFinalPath))
                Else
                  tmp_oEdmFolder = Nothing
                End If

              End If
            End If

          End If
          'Add
          If Not AddNeutralFile(stmpFinalPdfComputedFullPath, sFinalPath, tmp_oEdmFolder, tmp_oEdmFile) Then Return False
      End Select

      ' Any exception in this block is reported with msg044 and msg020 and makes the method return
      ' False.
      Try
        Dim tmpoSourceFielConverter As New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(tmp_oEdmFile, tmp_oEdmFolder, "")

        Dim oEdmPdfFileVariableMgr As EPDM.Interop.epdm.IEdmEnumeratorVariable8 = tmp_oEdmFile.GetEnumeratorVariable("")
        If Not String.IsNullOrEmpty(gftmpGeneratedFile.ConfigName) Then
          oSourceFielConverter.Configuration = gftmpGeneratedFile.ConfigName
        End If
        ' A Source containing "|...|" segments is expanded through the converter and I#LayerName
        ' is filled in; any other Source is read as one field name. Blank values are skipped so
        ' existing card values are kept, and SetVar errors are ignored so the loop continues.
        For Each SettingVar As DocPublicationTaskConfigData.EpdmVariable In SettingFile.lsVariables
          Dim SValue As String = ""
          If SettingVar.Source.Contains("|") Then
            SValue = Regex.Replace(SettingVar.Source, "[|]{1}([^|]*)[|]{1}", New System.Text.RegularExpressions.MatchEvaluator(AddressOf oSourceFielConverter.matchEvaluatorFunction))
            If Not String.IsNullOrEmpty(gftmpGeneratedFile.LayerName) Then SValue = SValue.Replace("I#LayerName", gftmpGeneratedFile.LayerName)
          Else
            SValue = oSourceFielConverter.getFieldValue(SettingVar.Source)
          End If
          Try
            If SValue.Trim <> "" Then
              Call oEdmPdfFileVariableMgr.SetVar(SettingVar.Destination, "", SValue)
            End If
          Catch ex As Exception

          End Try
        Next


        ' The variable values are written and the enumerator is closed before the check-in below.
        oEdmPdfFileVariableMgr.Flush()
        oEdmPdfFileVariableMgr.CloseFile(True)
        ' Adds references from the new file either to the source file or, with
        ' Used3DPastToReference, to the files GetChildReferencedFiles finds from it. Each pair is
        ' recorded so it can be removed again if the check-in fails.
        If SettingFile.AddPastToReference Then
          Try
            Dim lstParentToAdd As New List(Of Tuple(Of Integer, Integer))
            'J'ajoute les références de variables
            Dim oEdmPdfFile As EPDM.Interop.epdm.IEdmEnumeratorCustomReference5 = tmp_oEdmFile
            If SettingFile.Used3DPastToReference Then
              Dim mlstReferenced As New Dictionary(Of EPDM.Interop.epdm.IEdmFile5, EPDM.Interop.epdm.IEdmFolder5)
              myPDMStandard.mcPdm.GetChildReferencedFiles(_riedmOnCmdVault, Nothing, _
                                                          New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile(_riedmOnCmdVault, oSourceFielConverter.File, oSourceFielConverter.Folder),
                                                          0, "", mlstReferenced, True)

              For Each item As KeyValuePair(Of EPDM.Interop.epdm.IEdmFile5, EPDM.Interop.epdm.IEdmFolder5) In mlstReferenced
                lstParentToAdd.Add(New Tuple(Of Integer, Integer)(item.Key.ID, item.Value.ID))
                oEdmPdfFile.AddReference(item.Key.ID, item.Value.ID)
              Next
            Else
              lstParentToAdd.Add(New Tuple(Of Integer, Integer)(oSourceFielConverter.File.ID, oSourceFielConverter.Folder.ID))
              oEdmPdfFile.AddReference(oSourceFielConverter.File.ID, oSourceFielConverter.Folder.ID)
            End If
            ' If the check-in with references fails, the references are removed, the file is
            ' fetched again by path and checked in without them, and msg097 is recorded; an
            ' exception in that retry falls to the catch below.
            Try
              tmp_oEdmFile.UnlockFile(intParentWnd, sFinalComment, 44, Nothing)
            Catch ex As Exception
              For Each item In lstParentToAdd
                oEdmPdfFile.RemoveReference(item.Item1, item.Item2)
              Next
              tmp_oEdmFolder = Nothing
              tmp_oEdmFile = Nothing
              tmp_oEdmFile = _riedmOnCmdVault.GetFileFromPath(sFinalPath, tmp_oEdmFolder)
              tmp_oEdmFile.UnlockFile(intParentWnd, sFinalComment, 44, Nothing)

              stErrorPath &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg097") & ex.Message
              Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg097") & ex.Message, False)
            End Try
          Catch ex As Exception
            stErrorPath = stErrorPath & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044") & sFinalPath & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ": " & ex.Message

            Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ex.Message, False)
          End Try

        Else
          ' Without references, the check-in uses flag value 4 instead of the 44 used above.
          tmp_oEdmFile.UnlockFile(intParentWnd, sFinalComment, 4, Nothing)
        End If
        Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg045"), False)
        ' blnSetAllSetCorrect is never changed in this method, so reaching this line returns True.
        Return blnSetAllSetCorrect
      Catch ex As Exception
        ' Records the target path and the exception text in stErrorPath and the log, and then
        ' returns False.
        stErrorPath = stErrorPath & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044") & sFinalPath & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ": " & ex.Message

        Call myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg044") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020") & ex.Message, False)
        Return False
      End Try
    End Function

  End Class
End Namespace

' Takes a PDF built in a temporary file and puts it into the PDM vault, either as a new vault file
' or by overwriting the local copy of an existing one, and copies chosen variable values from the
' source file onto that PDF. It also turns Word, Publisher and Visio documents into PDF through
' Office interop, reading every export option from TaskConfigMngDocPublication.Configuration.
' CreatePDFtabs looks up a Word template in the vault and caches its file and folder objects by
' path. When variables are given, it works on a numbered copy of the template cached in odic, maps
' the variables onto it, then hands its local path to WordGeneratePDF. Word runs in the shared
' WordApplication instance, which these methods never create or quit, while the Publisher and
' Visio methods start and quit their own instance on each call. Most failures are written to the
' log and returned as False rather than thrown.
Imports System.IO
Imports EPDM.Interop.epdm
Imports Microsoft.Office.Interop.Word
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace DocPublication
Partial Public Class GenerateDoc

    ''' <summary>
    ''' Ajoute le fichier PDF neutre au coffre
    ''' </summary>
    Private Function AddNeutralFile(v_sTempPdfComputedFullPath As String, sFinalPath As String, v_iedmFolderPDF As IEdmFolder6, ByRef r_iedmFilePDF As IEdmFile6) As Boolean
        ' The result stays False unless both the vault add and the object lookup succeed.
        AddNeutralFile = False
        Try
            ' AddFile copies the temporary file into the vault folder and returns the new file ID.
            ' Only the name part of sFinalPath is used, so its directory has no effect here.
            Dim lngPdfId As Long = v_iedmFolderPDF.AddFile(intParentWnd, v_sTempPdfComputedFullPath, Path.GetFileName(sFinalPath))
            ' The ID is narrowed to Integer for GetObject, and the file object goes back to the
            ' caller through the ByRef parameter.
            r_iedmFilePDF = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, CInt(lngPdfId))

            Return True
        Catch ex As Exception
            ' On failure the log names the target vault folder, and r_iedmFilePDF keeps whatever
            ' it held before the call.
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg027") & v_iedmFolderPDF.LocalPath & vbNewLine & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Supprime le fichier local durant le process
    ''' </summary>
    Private Function DeleteLocalFile(stFile As String) As Boolean
        ' A missing file leaves the function through Exit Function with its default False and
        ' writes no log, so False can mean either that there was nothing to delete or that the
        ' delete failed.
        If File.Exists(stFile) = False Then Exit Function
        Try
            ' The attributes are reset to Normal first, so a read-only attribute does not make
            ' Delete fail.
            Dim fiLocalFile As FileInfo = New FileInfo(stFile) With {
                  .Attributes = FileAttributes.Normal
            }
            fiLocalFile.Delete()
            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg055.1") & stFile & Environment.NewLine & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ecrase le fichier PDF après publication
    ''' </summary>
    Private Function OverWriteNeutralFile(ByRef iedmFilePDF As IEdmFile6, sTempPdfComputedFullPath As String, ByRef iedmFolderPDF As IEdmFolder6, sFinalPdfComputedFullPath As String) As Boolean
        OverWriteNeutralFile = False
        Try
            Dim lngPdfId As Long
            Dim sFolderPDF As String = Path.GetDirectoryName(sFinalPdfComputedFullPath)

            ' With no folder object supplied, the folder is found from the directory of the final
            ' path. It is passed back ByRef, so the caller can reuse it.
            If iedmFolderPDF Is Nothing Then
                iedmFolderPDF = _riedmOnCmdVault.GetFolderFromPath(sFolderPDF)
            End If

            ' When there is no vault file yet, the PDF is added as a new one, as in
            ' AddNeutralFile, and the method returns here without reaching the disk copy below.
            If iedmFilePDF Is Nothing Then
                Try
                    lngPdfId = iedmFolderPDF.AddFile(intParentWnd, sTempPdfComputedFullPath, Path.GetFileName(sFinalPdfComputedFullPath))
                    iedmFilePDF = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, CInt(lngPdfId))
                    ' The marker is tested on the temporary path but removed from the vault name,
                    ' which comes from the final path. For example "PlanI#LayerName.pdf" becomes
                    ' "Plan.pdf", and a name without the marker is left as it is.
                    If sTempPdfComputedFullPath.Contains("I#LayerName") Then
                        iedmFilePDF.RenameEx(0, iedmFilePDF.Name.Replace("I#LayerName", ""), 0)
                    End If
                    Return True
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg027") & iedmFolderPDF.LocalPath & vbNewLine & ex.Message)
                    Return False
                End Try
            End If

            ' An existing vault file is updated only by replacing its local file on disk
            ' (overwrite True). No check-out or check-in happens in this method.
            Try
                File.Copy(sTempPdfComputedFullPath, sFinalPdfComputedFullPath, True)
                Return True
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg027") & sFinalPdfComputedFullPath & vbNewLine & ex.Message)
                Return False
            End Try

        Catch ex As Exception
            ' This outer handler catches failures outside the two inner blocks, such as the folder
            ' lookup.
            myPDMStandard.myCAD_WriteInLog("Error in OverWriteNeutralFile")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies values from the source file's data card onto the PDF. Each configured pair reads
    ''' Source through a FieldConverter2 bound to the source file and writes the value to the
    ''' Destination variable of the PDF in the "@" configuration. The two enumerator parameters are
    ''' reassigned at once, so any values passed in are not used.
    ''' </summary>
    Private Sub CopyVars(riedmFile As IEdmFile5, riedmParentFolder As IEdmFolder5, iedmFilePDF As IEdmFile6, iedmFolderPDF As IEdmFolder6, iedmEnumVarSource As IEdmEnumeratorVariable8, iedmEnumVarPDF As IEdmEnumeratorVariable8, v_tgVariables As List(Of DocPublicationTaskConfigData.EpdmVariable))
        Try
            Dim FieldConv_PDMSource As New FieldConverter2(riedmFile, riedmParentFolder, "@")
            Dim FieldConv_PDMPDF As New FieldConverter2(iedmFilePDF, iedmFolderPDF, "")

            iedmEnumVarSource = riedmFile.GetEnumeratorVariable()
            iedmEnumVarPDF = iedmFilePDF.GetEnumeratorVariable()

            For Each tgVar As DocPublicationTaskConfigData.EpdmVariable In v_tgVariables
                Dim sValueVar As String = ""

                'récupération de la valeur du cartouche
                sValueVar = FieldConv_PDMSource.getFieldValue(tgVar.Source)
                Try
                    ' Blank or whitespace-only values are skipped, so a blank source never clears
                    ' an existing PDF variable. A failure on one variable is logged and the loop
                    ' moves on to the next.
                    If sValueVar.Trim <> "" Then
                        iedmEnumVarPDF.SetVar(tgVar.Destination, "@", sValueVar)
                    End If
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg057") & ex.Message)
                End Try
            Next
            ' CloseFile(True) flushes the values written to the PDF. The source enumerator is
            ' closed with False because nothing was written to it.
            iedmEnumVarPDF.CloseFile(True)
            iedmEnumVarSource.CloseFile(False)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in CopyVars")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Compares each character with Path.GetInvalidPathChars. The first bad character is logged
    ''' with the whole path and makes the result False, and an empty string counts as valid.
    ''' </summary>
    Private Function IsValidPath(v_sPath As String) As Boolean
        IsValidPath = False

        Try
            For Each str As Char In v_sPath.ToCharArray
                For Each entry As Char In Path.GetInvalidPathChars
                    If str = entry Then
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg058") & v_sPath & ": " & str.ToString)
                        Return False
                    End If
                Next
            Next

            Return True
        Catch ex As Exception
            ' A Nothing argument fails in ToCharArray and ends here with False.
            IsValidPath = False
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Works like IsValidPath but uses the file-name list, which also rejects separators. For
    ''' example "Plan\01.pdf" stops at "\" and returns False.
    ''' </summary>
    Private Function IsValidFilename(v_sFilename As String) As Boolean
        IsValidFilename = False

        Try
            For Each str As Char In v_sFilename.ToCharArray
                For Each entry As Char In Path.GetInvalidFileNameChars
                    If str = entry Then
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg058") & v_sFilename & ": " & str.ToString)
                        Return False
                    End If
                Next
            Next

            Return True
        Catch ex As Exception
            IsValidFilename = False
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Genere un pdf neutre a partir d'un fichier office
    ''' </summary>
    Public Function CreatePDFtabs(sourcefileWord As String, edmSourceFile As IEdmFile10, edmFolderFile As IEdmFolder5, tmpFile As String, Optional listVar As List(Of String) = Nothing) As Boolean
        Dim edmWordFile As IEdmFile10 = Nothing
        Dim WordFolderPdm As IEdmFolder5 = Nothing
        ' The template's vault file and folder are cached per source path. The folder cache is
        ' read only when the file was found in its own cache.
        If _ModelWordFile.TryGetValue(sourcefileWord, edmWordFile) Then _ModelWordFolder.TryGetValue(sourcefileWord, WordFolderPdm)
        ' If either cached object is missing, the template is looked up again. A path unknown to
        ' the vault throws here, outside the Try, so the caller gets an exception rather than
        ' False.
        If edmWordFile Is Nothing Or WordFolderPdm Is Nothing Then
            edmWordFile = _riedmOnCmdVault.GetFileFromPath(sourcefileWord, WordFolderPdm)
            If edmWordFile Is Nothing Then Throw New Exception("File " & sourcefileWord & " not exist")
            ' A local copy is fetched unless the file is checked out on this computer (names
            ' compared case-insensitively), so a checked-out local version is not replaced.
            If edmWordFile.IsLocked = False Or (edmWordFile.IsLocked AndAlso
                                                edmWordFile.LockedOnComputer.ToLower <> My.Computer.Name.ToLower) Then
                myPDMStandard.mcPdm.GetCopyFileFromVault(_riedmOnCmdVault, edmWordFile, WordFolderPdm)
            End If
            ' Dictionary.Add throws on a key that is already present, so the two caches must be
            ' filled together, as they are here.
            _ModelWordFile.Add(sourcefileWord, edmWordFile)
            _ModelWordFolder.Add(sourcefileWord, WordFolderPdm)
        End If
        Try
            ' With variables to map, the template is not converted directly. A copy in the same
            ' vault folder receives the values instead, and that copy is reused through odic for
            ' later calls with the same template path.
            If listVar IsNot Nothing AndAlso listVar.Count > 0 Then
                Try

                    ' FirstOrDefault returns a pair whose Value is Nothing when the template has
                    ' no cached copy yet.
                    Dim cachedEntry = odic.FirstOrDefault(Function(s) s.Key = sourcefileWord)

                    Dim ActionFolderId As Integer
                    Dim ActionFolderPathID As Integer
                    Dim newEpdmFile As IEdmFile5
                    If cachedEntry.Value IsNot Nothing Then
                        ' ActionFolderId actually holds the copy's file ID, and ActionFolderPathID
                        ' holds the folder ID used to resolve its local path.
                        ActionFolderId = cachedEntry.Value.ID
                        ActionFolderPathID = WordFolderPdm.ID
                        newEpdmFile = cachedEntry.Value
                    Else
                        Dim filename As String = Path.GetFileNameWithoutExtension(sourcefileWord)
                        Dim SSplit As String = ""
                        Dim iSplit As Integer = 1
                        Dim existingFile As IEdmFile10 = Nothing
                        ' Looks for the first free name. For example, if "Name.docx" and
                        ' "Name1.docx" exist, SSplit goes from "" to "1" to "2" and "Name2.docx"
                        ' is used. An exception from GetFile counts as "not found".
                        Do While (True)
                            Try
                                existingFile = WordFolderPdm.GetFile(filename & SSplit & Path.GetExtension(edmWordFile.Name))
                            Catch ex As Exception

                                existingFile = Nothing
                            End Try

                            If existingFile Is Nothing Then
                                Exit Do
                            End If
                            SSplit = CStr(iSplit)

                            iSplit += 1
                        Loop

                        Dim finalFilename As String = filename & SSplit & Path.GetExtension(edmWordFile.Name)
                        ' The copy is made from the template's local file, with window handle 0.
                        ActionFolderId = WordFolderPdm.AddFile(0, edmWordFile.GetLocalPath(WordFolderPdm.ID), finalFilename)
                        ActionFolderPathID = WordFolderPdm.ID
                        newEpdmFile = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, ActionFolderId)
                        odic.Add(sourcefileWord, newEpdmFile)
                    End If


                    ' The mapping receives the copy's file ID together with the source file, its
                    ' folder and listVar, before the copy is converted.
                    myPDMStandard.mcPdm.MapAllVar(_riedmOnCmdVault, "", edmSourceFile, ActionFolderId, edmFolderFile, listVar)
                    ' UpdateDataWord is a shared configuration flag. It is set on both paths so
                    ' WordGeneratePDF refreshes the fields, and it stays True after this call.
                    TaskConfigMngDocPublication.Configuration.UpdateDataWord = True
                    Return WordGeneratePDF(newEpdmFile.GetLocalPath(ActionFolderPathID), tmpFile)
                Catch ex As Exception
                    ' This path writes the error to the log and returns False.
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocBundle.msg144", edmFolderFile.LocalPath) & vbNewLine & ex.Message)
                    Return False
                End Try
            End If
            TaskConfigMngDocPublication.Configuration.UpdateDataWord = True

            ' Without variables, the template's own local copy is converted.
            Return WordGeneratePDF(edmWordFile.GetLocalPath(WordFolderPdm.ID), tmpFile)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocBundle.msg144", edmFolderFile.LocalPath) & vbNewLine & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Genere un pdf a partir du fichier local
    ''' </summary>
    Private Function WordGeneratePDF(v_sSourceFullPath As String, v_sPdfFullPath As String) As Boolean
        myPDMStandard.myCAD_WriteInLog("-------------------------------------")
        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg059"))

        WordGeneratePDF = False

        Dim oDoc As Microsoft.Office.Interop.Word.Document = Nothing
        Try
            ' The document opens read-only without conversion prompts, so the source file on disk
            ' is not changed.
            oDoc = WordApplication.Documents.Open(v_sSourceFullPath, False, True)

            ' Fields in every story (body, headers, footers and so on) are updated so mapped
            ' values appear in the PDF. Any error during the update is ignored and the export goes
            ' ahead.
            If TaskConfigMngDocPublication.Configuration.UpdateDataWord Then
                Try
                    For Each oStoryRange As Range In oDoc.StoryRanges
                        For Each oField As Field In oStoryRange.Fields
                            oField.Update()
                        Next
                    Next
                Catch ex As Exception

                End Try
            End If


            Dim optFormat As Microsoft.Office.Interop.Word.WdExportOptimizeFor
            ' True selects print optimisation, False on-screen.
            If TaskConfigMngDocPublication.Configuration.Word_FormatStandard Then
                optFormat = WdExportOptimizeFor.wdExportOptimizeForPrint
            Else
                optFormat = WdExportOptimizeFor.wdExportOptimizeForOnScreen
            End If

            Dim optBookmarks As WdExportCreateBookmarks
            ' A value matching none of the three cases leaves optBookmarks at the enum default of
            ' zero.
            Select Case TaskConfigMngDocPublication.Configuration.Word_Bookmarks
                Case DocPublicationTaskConfigData.enmWordBookmaks.none
                    optBookmarks = WdExportCreateBookmarks.wdExportCreateNoBookmarks
                Case DocPublicationTaskConfigData.enmWordBookmaks.Title
                    optBookmarks = WdExportCreateBookmarks.wdExportCreateHeadingBookmarks
                Case DocPublicationTaskConfigData.enmWordBookmaks.Word
                    optBookmarks = WdExportCreateBookmarks.wdExportCreateWordBookmarks
            End Select

            'Appel de la procedure de publication du PDF
            Dim optPubliMarkup As WdExportItem = WdExportItem.wdExportDocumentWithMarkup
            ' Markup is exported by default; WordExportNoMark switches to content only.
            If TaskConfigMngDocPublication.Configuration.WordExportNoMark Then
                optPubliMarkup = WdExportItem.wdExportDocumentContent
            End If

            ' The whole document is exported without opening the PDF afterwards. The accessibility
            ' tags, bitmap-font and ISO 19005-1 settings come straight from the configuration.
            oDoc.ExportAsFixedFormat(v_sPdfFullPath, WdExportFormat.wdExportFormatPDF, False, optFormat, WdExportRange.wdExportAllDocument, 1, 1,
                                     optPubliMarkup, TaskConfigMngDocPublication.Configuration.Word_IncludeDocProperties, True, optBookmarks,
                                     TaskConfigMngDocPublication.Configuration.Word_StructureTags, TaskConfigMngDocPublication.Configuration.Word_BitmapMissingFonts,
                                     TaskConfigMngDocPublication.Configuration.Word_UseISO19005_1)

            ' Close(False) discards the in-memory field updates, so the source file is never
            ' saved.
            oDoc.Close(False)
            oDoc = Nothing

            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg060"))
            Return True
        Catch ex As Exception
            WordGeneratePDF = False
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg061") & ex.Message)
            ' On failure the document is closed without saving, and any error from closing is
            ' swallowed, so the shared Word instance does not keep the file open.
            If oDoc IsNot Nothing Then
                Try
                    oDoc.Close(False)
                Catch
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Genere un pdf a partir du fichier local
    ''' </summary>
    Private Function PublisherGeneratePDF(v_sSourceFullPath As String, v_sPdfFullPath As String) As Boolean

        myPDMStandard.myCAD_WriteInLog("-------------------------------------")
        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg059-1"))

        PublisherGeneratePDF = False

        Dim oPubliApp As Microsoft.Office.Interop.Publisher.Application = Nothing
        Dim oDoc As Microsoft.Office.Interop.Publisher.Document = Nothing
        Try
            ' Publisher starts a new instance for each call and quits it at the end, unlike Word.
            oPubliApp = New Microsoft.Office.Interop.Publisher.Application
            oDoc = oPubliApp.Open(v_sSourceFullPath, True, True)
            Dim enFixedFormatIntent As Microsoft.Office.Interop.Publisher.PbFixedFormatIntent

            ' Publisher_Quality runs from 0 (minimum) to 3 (commercial). Any other value leaves
            ' the intent variable at zero.
            Select Case TaskConfigMngDocPublication.Configuration.Publisher_Quality
                Case 0
                    enFixedFormatIntent = Microsoft.Office.Interop.Publisher.PbFixedFormatIntent.pbIntentMinimum
                Case 1
                    enFixedFormatIntent = Microsoft.Office.Interop.Publisher.PbFixedFormatIntent.pbIntentStandard
                Case 2
                    enFixedFormatIntent = Microsoft.Office.Interop.Publisher.PbFixedFormatIntent.pbIntentPrinting
                Case 3
                    enFixedFormatIntent = Microsoft.Office.Interop.Publisher.PbFixedFormatIntent.pbIntentCommercial
            End Select

            oDoc.ExportAsFixedFormat(Microsoft.Office.Interop.Publisher.PbFixedFormatType.pbFixedFormatTypePDF, v_sPdfFullPath, enFixedFormatIntent,
                                     TaskConfigMngDocPublication.Configuration.Publisher_IncludeDocProperties, -1, -1, -1, -1, -1, -1, -1, True,
                                     Microsoft.Office.Interop.Publisher.PbPrintStyle.pbPrintStyleDefault, TaskConfigMngDocPublication.Configuration.Publisher_DocStructureTags,
                                     TaskConfigMngDocPublication.Configuration.Publisher_BitmapMissingFonts, TaskConfigMngDocPublication.Configuration.Publisher_UseISO19005_1)
            ' The document is closed before the application quits.
            oDoc.Close()
            oPubliApp.Quit()
            oPubliApp = Nothing

            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg060"))
            Return True
        Catch ex As Exception
            PublisherGeneratePDF = False
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg061") & ex.Message)
            ' On failure the document and then the application are released in turn, and errors
            ' from each are ignored so cleanup always reaches Quit.
            If oDoc IsNot Nothing Then
                Try
                    oDoc.Close()
                Catch
                End Try
            End If
            If oPubliApp IsNot Nothing Then
                Try
                    oPubliApp.Quit()
                Catch
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Genere un pdf a partir du fichier local
    ''' </summary>
    Private Function VisioGeneratePDF(v_sSourceFullPath As String, v_sPdfFullPath As String) As Boolean

        myPDMStandard.myCAD_WriteInLog("-------------------------------------")
        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg059-2"))

        VisioGeneratePDF = False

        Dim oVisioApp As Microsoft.Office.Interop.Visio.Application = Nothing
        Dim oDoc As Microsoft.Office.Interop.Visio.Document = Nothing
        Try
            ' Visio, like Publisher, gets its own instance for each call, and the instance is quit
            ' when the call ends.
            oVisioApp = New Microsoft.Office.Interop.Visio.Application
            oDoc = oVisioApp.Documents.Open(v_sSourceFullPath)

            ' Visio_FormatStandard picks print intent, otherwise screen intent, passed as Integer.
            ' Colour, background, properties, structure tags and ISO 19005-1 all follow the
            ' configuration.
            oDoc.ExportAsFixedFormat(Microsoft.Office.Interop.Visio.VisFixedFormatTypes.visFixedFormatPDF, v_sPdfFullPath, CType(If(TaskConfigMngDocPublication.Configuration.Visio_FormatStandard, Microsoft.Office.Interop.Visio.VisDocExIntent.visDocExIntentPrint, Microsoft.Office.Interop.Visio.VisDocExIntent.visDocExIntentScreen), Integer), Microsoft.Office.Interop.Visio.VisPrintOutRange.visPrintAll, 1, -1,
                                     TaskConfigMngDocPublication.Configuration.Visio_ColorAsBlack, TaskConfigMngDocPublication.Configuration.Visio_IncludeBackground,
                                     TaskConfigMngDocPublication.Configuration.Visio_IncludeDocProperties, TaskConfigMngDocPublication.Configuration.Visio_DocStructureTags, TaskConfigMngDocPublication.Configuration.Visio_UseISO19005_1)
            oDoc.Close()
            oDoc = Nothing
            oVisioApp.Quit()
            oVisioApp = Nothing
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg060"))
            Return True
        Catch ex As Exception
            VisioGeneratePDF = False
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg061") & ex.Message)
            ' Cleanup follows the same order as in the success path: the document is closed first,
            ' then the application quits, and each step's errors are ignored.
            If oDoc IsNot Nothing Then
                Try
                    oDoc.Close()
                Catch
                End Try
            End If
            If oVisioApp IsNot Nothing Then
                Try
                    oVisioApp.Quit()
                Catch
                End Try
            End If
        End Try
    End Function
End Class
End Namespace

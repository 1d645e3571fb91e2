' Converts vault documents into published output and records the outcome: drawings go through
' DraftSight or AutoCAD, and Word, Excel and PowerPoint files go through the Office generators,
' each adding what it produced to the shared glsFiles list. Failures are written to the log and
' added to the error report group; for Office types they are also appended to the file's comment,
' with its status set to Converted_KO. The DWG path keeps its converter objects and the Direct32B
' switch in class fields, so settings applied on first use, and a fallback chosen once, carry over
' to every later file. GetSettingPathByType matches an export path setting against a source type
' and a list of file extensions. WriteReportOK folds a conversion's messages into the comment text
' and decides success.
Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore
Imports myPDMStandard2013

Namespace DocPublication
Partial Public Class GenerateDoc

    ''' <summary>
    ''' Builds the conversion comment and turns the accumulated error text into a pass/fail result.
    ''' stCommentConvert is ByRef, so the caller keeps the appended lines, separated by
    ''' "&lt;BR&gt;", whether the result is True or False.
    ''' </summary>
    Private Function WriteReportOK(ByVal sFilePath As String, ByVal tmpFileAndParent As Library.ePDMFile, ByRef stCommentConvert As String, ByVal stPathGenerate As String, ByVal stCommentSW As String, ByVal stError As String, ByVal GroupReportOk As myPDMReport.MyReportGroup, ByVal GroupReportError As myPDMReport.MyReportGroup) As Boolean
        Try

            myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg031"))
            stCommentConvert = stCommentConvert & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg032") & stPathGenerate
            ' The CAD comment is added only when it is non-empty and does not start with "ok" in
            ' any letter case; for example "OK saved" is dropped, while "Rebuild failed" is
            ' appended after msg033.
            If stCommentSW <> "" AndAlso Left(stCommentSW, 2).ToLower <> "ok" Then
                stCommentConvert = stCommentConvert & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg033") & stCommentSW
            End If
            ' Any error text marks the file as failed: the report entry, the file comment and the
            ' Converted_KO status all carry the combined comment plus error, and False is
            ' returned. With no error text the result is True.
            If stError <> "" Then
                GroupReportError.AddItem(sFilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert & "<BR>" & stError, GetMemoryValue)
                tmpFileAndParent.Comment &= vbCrLf & vbTab & stCommentConvert & "<BR>" & stError
                tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.Converted_KO
                Return False
            End If
            Return True

        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Decides whether an export path setting applies to a file. The source type must equal
    ''' TypeFileSource unless the setting covers All, and a "*" format accepts everything. Otherwise
    ''' the lower-cased format text must contain one of lstExtension as a substring.
    ''' </summary>
    Private Function GetSettingPathByType(ByVal m As DocPublicationTaskConfigData.SettingsExportPath, ByVal TypeFileSource As DocPublicationTaskConfigData.enmTypeFileSource, ByVal lstExtension As List(Of String), ByVal blCheckExtension As Boolean) As Boolean
        If m.Path_TypeSource <> DocPublicationTaskConfigData.enmTypeFileSource.All AndAlso m.Path_TypeSource <> TypeFileSource Then
            Return False
        End If
        If m.Path_TypeFormat = "*" Then Return True
        Dim stInProgess As String = m.Path_TypeFormat.ToLower
        ' With blCheckExtension, product names in the format text are rewritten to their
        ' extensions before matching. Longer names must be replaced before their prefixes:
        ' "parasolid-binary" becomes "x_b" only because it is handled before "parasolid", which
        ' would otherwise leave "x_t-binary". Likewise "solidworks composer" becomes "smg" before
        ' "solidworks" is expanded.
        If blCheckExtension Then
            stInProgess = stInProgess.Replace("SOLIDWORKS COMPOSER".ToLower, "smg")
            ' A single name can expand to a semicolon list; for example "solidworks" becomes
            ' "sldprt;sldasm;slddrw", so any one of those extensions in lstExtension matches.
            stInProgess = stInProgess.Replace("SolidWorks".ToLower, "sldprt;sldasm;slddrw")
            stInProgess = stInProgess.Replace("Parasolid-binary".ToLower, "x_b")
            stInProgess = stInProgess.Replace("Parasolid".ToLower, "x_t")
            stInProgess = stInProgess.Replace("Parasolid".ToLower, "x_t")
            stInProgess = stInProgess.Replace("IGES".ToLower, "igs")
            stInProgess = stInProgess.Replace("STEP-AP203".ToLower, "step203")
            stInProgess = stInProgess.Replace("STEP-AP214".ToLower, "step214")
            stInProgess = stInProgess.Replace("ACIS".ToLower, "sat")
            stInProgess = stInProgess.Replace("VDAFS".ToLower, "vda")
            stInProgess = stInProgess.Replace("VRML".ToLower, "wrl")
            stInProgess = stInProgess.Replace("eDrawings".ToLower, "eprt;easm;edrw")
            stInProgess = stInProgess.Replace("Catia-Graphics".ToLower, "cgr")
            stInProgess = stInProgess.Replace("ProE".ToLower, "prt;asm")
            stInProgess = stInProgess.Replace("Microsoft".ToLower, "xaml")
            stInProgess = stInProgess.Replace("HOOPS".ToLower, "hsf")
            stInProgess = stInProgess.Replace("Illustrator".ToLower, "ai")
            stInProgess = stInProgess.Replace("Photoshop".ToLower, "psd")
            stInProgess = stInProgess.Replace("3DVIA".ToLower, "smg")
            stInProgess = stInProgess.Replace("JPEG".ToLower, "jpg")
        End If

        ' Matching is by substring, not by whole token: an extension "prt" matches
        ' "sldprt;sldasm;slddrw" as well as the "prt;asm" produced from ProE. Both sides are
        ' lower-cased, so letter case in the list does not matter, and an empty list returns
        ' False.
        For Each tmp As String In lstExtension
            If stInProgess.ToLower.Contains(tmp.ToLower) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Converts a DWG/DXF drawing with DraftSight or AutoCAD, chosen by PDF_DWG_ToolsConvert, and
    ''' adds the produced files to glsFiles on success. Every failure path appends to
    ''' stCommentConvert and adds an item to GroupReportError. Any exception is caught, logged, and
    ''' returns False.
    ''' </summary>
    Private Function ExportDWG_DXF(ByVal sFilePath As String, ByVal lLinkFile As List(Of String), ByVal sTempPdfComputedFullPath As String, ByVal glsFiles As List(Of GeneratedFile), ByVal GroupReportError As myPDMReport.MyReportGroup, ByVal fconver As Library.FieldConverter2, ByRef stCommentConvert As String) As Boolean
        Dim blAutoCADRestart As Boolean
        Try
            If TaskConfigMngDocPublication.Configuration.blGenerateDrafsight Then
                If TaskConfigMngDocPublication.Configuration.PDF_DWG_ToolsConvert = DocPublicationTaskConfigData.ConvertDWGType.DraftSight Then
                    'Utilisation de DraftSight
                    If TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Separator_MultiSheet Is Nothing Then TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Separator_MultiSheet = "-"

                    ' The DraftSight converter is created once and kept in a field. The options
                    ' below are applied only at creation, so configuration changes made after the
                    ' first file are not picked up by an existing converter.
                    If oDraftSightConvert Is Nothing Then
                        oDraftSightConvert = GetDraftSightObject()
                        If oDraftSightConvert IsNot Nothing Then
                            oDraftSightConvert.blNoExportModel = TaskConfigMngDocPublication.Configuration.PDF_Drafsight_NoExportModel
                            oDraftSightConvert.intTypeExport = CType(CInt(TaskConfigMngDocPublication.Configuration.GetOptionMultiSheets(eTaskGenerateMethode.DrafSight)), ClDraftSightConvert.TypeExport)
                            oDraftSightConvert.blExportMonochrome = TaskConfigMngDocPublication.Configuration.PDF_Monochrome_Draftsight

                            'Manage the picture path 
                            Dim PicturePath As String = ""
                            If TaskConfigMngDocPublication.Configuration.PDF_Drafsight_InsertImageID <> 0 Then
                                Try
                                    Dim fileImage As IEdmFile5 = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, TaskConfigMngDocPublication.Configuration.PDF_Drafsight_InsertImageID)
                                    ' A local copy of the insertion image is fetched from the
                                    ' vault, unless the file is checked out on this machine; in
                                    ' that case the local working copy is kept as is.
                                    If fileImage.IsLocked = False Then
                                        fileImage.GetFileCopy(0, Nothing, Nothing, 1, "")
                                    Else
                                        If fileImage.LockedOnComputer <> My.Computer.Name Then
                                            fileImage.GetFileCopy(0, Nothing, Nothing, 1, "")
                                        End If
                                    End If
                                    PicturePath = fileImage.GetLocalPath(TaskConfigMngDocPublication.Configuration.PDF_Drafsight_InsertImageFolderID)
                                Catch ex As Exception
                                    PicturePath = ""
                                End Try
                            End If
                            oDraftSightConvert.PathPicture = PicturePath

                            oDraftSightConvert.blAddPicture = TaskConfigMngDocPublication.Configuration.PDF_Drafsight_InsertPicture
                            oDraftSightConvert.XPicture = TaskConfigMngDocPublication.Configuration.PDF_Drafsight_InsertImageX
                            oDraftSightConvert.YPicture = TaskConfigMngDocPublication.Configuration.PDF_Drafsight_InsertImageY
                            oDraftSightConvert.RotationPicture = TaskConfigMngDocPublication.Configuration.PDF_Drafsight_InsertImageRotate
                            oDraftSightConvert.ScalePicture = TaskConfigMngDocPublication.Configuration.PDF_Drafsight_InsertImageRadio
                        End If
                    End If
                    ' Creation can fail and return Nothing. The field then stays unset, so the
                    ' next call tries to create the converter again.
                    If oDraftSightConvert Is Nothing Then
                        stCommentConvert &= myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg083")
                        myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg083"))
                        GroupReportError.AddItem(sFilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg083"), GetMemoryValue)
                        Return False
                    End If

                    ' When picture insertion is enabled, the image must exist on disk before
                    ' conversion starts; otherwise the file is reported as failed, with the path
                    ' in quotes.
                    If oDraftSightConvert.blAddPicture AndAlso (File.Exists(oDraftSightConvert.PathPicture) = False) Then
                        stCommentConvert &= myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018-2") & """" & oDraftSightConvert.PathPicture & """"
                        myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018-2") & """" & oDraftSightConvert.PathPicture & """")
                        GroupReportError.AddItem(sFilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018-2") & """" & oDraftSightConvert.PathPicture & """", GetMemoryValue)
                        Return False
                    End If

                    Dim _lsFiles As New List(Of GeneratedFile)
                    ' Fixed page dimensions from the configuration; these are used when no
                    ' per-configuration size list is built below.
                    Dim pWidth As Double = TaskConfigMngDocPublication.Configuration.PDF_Drafsight_FormatWidth
                    Dim pLenght As Double = TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Formatlength

                    ' Stays Nothing unless sizes are read per configuration.
                    Dim lstConfSize As List(Of String()) = Nothing

                    Dim tmpFile As EPDM.Interop.epdm.IEdmFile5 = fconver.File
                    Dim tmpFolder As EPDM.Interop.epdm.IEdmFolder5 = fconver.Folder
                    ' Builds one entry per file configuration, all as strings: index 0 holds the
                    ' configuration name, index 1 the length and index 2 the width.
                    If TaskConfigMngDocPublication.Configuration.PDF_Drafsight_FormatByVAR Then
                        myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction("DocPublication.msg104"))
                        lstConfSize = New List(Of String())
                        Dim ConfMgr = tmpFile.GetConfigurations()
                        Dim confpos As EPDM.Interop.epdm.IEdmPos5 = ConfMgr.GetHeadPosition
                        ' Walks the configuration list with the vault's head-position/GetNext
                        ' iteration until the position is null.
                        While Not confpos.IsNull
                            Dim confSize(2) As String
                            Dim cConfstr As String = ConfMgr.GetNext(confpos)
                            myPDMStandard.ralreTia_WriteInLog(vbTab & cConfstr)
                            confSize(0) = cConfstr
                            Dim tmpFileWithVar As New Library.FieldConverter2(tmpFile, tmpFolder, cConfstr)
                            ' In mapping mode, a single variable holds a format name that the
                            ' converter resolves to width and length. Otherwise two variables hold
                            ' the length and width directly.
                            If TaskConfigMngDocPublication.Configuration.PDF_Drafsight_FormatByVARMapping Then
                                Dim stWidth As String = 0
                                Dim stLength As String = 0
                                oDraftSightConvert.GetFormatSizebyName(tmpFileWithVar.getFieldValue(TaskConfigMngDocPublication.Configuration.PDF_Drafsight_VARFMappingFormat), stWidth, stLength)
                                confSize(1) = stLength
                                confSize(2) = stWidth
                                tmpFileWithVar = Nothing
                            Else
                                confSize(1) = tmpFileWithVar.getFieldValue(TaskConfigMngDocPublication.Configuration.PDF_Drafsight_VARFFormatlength)
                                confSize(2) = tmpFileWithVar.getFieldValue(TaskConfigMngDocPublication.Configuration.PDF_Drafsight_VARFFormatWidth)
                                myPDMStandard.ralreTia_WriteInLog(vbTab & vbTab & "Width: " & confSize(1) & vbTab & "Height: " & confSize(2))
                                tmpFileWithVar = Nothing
                            End If
                            lstConfSize.Add(confSize)
                        End While
                    ElseIf TaskConfigMngDocPublication.Configuration.PDF_Drafsight_FormatAuto Then
                        oDraftSightConvert.blFormatAuto = True
                        oDraftSightConvert.oMapping = oDraftSightConvert.GetNodesMapping()
                        oDraftSightConvert.stFormatDefault = TaskConfigMngDocPublication.Configuration.PDF_Drafsight_MappingFormatAutoDefault

                    End If



                    Dim sMessage As String = ""
                    ' Conversion receives both the fixed size and the optional per-configuration
                    ' list, plus the separator used in multi-sheet output names.
                    If oDraftSightConvert.ConvertFile(sFilePath, sTempPdfComputedFullPath, sMessage, _lsFiles, pLenght, pWidth, lstConfSize, TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Separator_MultiSheet) Then
                        stCommentConvert &= sMessage
                        glsFiles.AddRange(_lsFiles)
                        Return True

                    Else
                        ' Only a failure that produced no files at all triggers a DraftSight
                        ' restart and one retry. A failure that already produced some files is
                        ' reported without retrying.
                        If _lsFiles.Count = 0 Then
                            oDraftSightConvert.RestartDraftsight()
                            sMessage = ""
                            If oDraftSightConvert.ConvertFile(sFilePath, sTempPdfComputedFullPath, sMessage, _lsFiles, pLenght, pWidth, lstConfSize, TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Separator_MultiSheet) Then
                                stCommentConvert &= sMessage
                                glsFiles.AddRange(_lsFiles)
                                Return True
                            Else
                                stCommentConvert &= sMessage
                                myPDMStandard.ralreTia_WriteInLog(stCommentConvert)
                                GroupReportError.AddItem(sFilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert, GetMemoryValue)
                                Return False
                            End If

                        Else
                            stCommentConvert &= sMessage
                            myPDMStandard.ralreTia_WriteInLog(stCommentConvert)
                            GroupReportError.AddItem(sFilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert, GetMemoryValue)
                            Return False
                        End If
                    End If
                Else

                    If TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Separator_MultiSheet Is Nothing Then TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Separator_MultiSheet = "-"

                    Dim _lsFiles As New List(Of GeneratedFile)

                    ' The AutoCAD converter is likewise created once and cached in a field, with
                    ' its options taken from the shared DraftSight settings.
                    If oAutoCADConvert Is Nothing Then
                        oAutoCADConvert = GetAutoCADObject()
                        If oAutoCADConvert IsNot Nothing Then
                            oAutoCADConvert.blNoExportModel = TaskConfigMngDocPublication.Configuration.PDF_Drafsight_NoExportModel
                            oAutoCADConvert.intTypeExport = CType(CInt(TaskConfigMngDocPublication.Configuration.GetOptionMultiSheets(eTaskGenerateMethode.DrafSight)), clConvertAutoCAD.TypeExport)
                        End If
                    End If
                    If oAutoCADConvert Is Nothing Then
                        stCommentConvert &= myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg083_1")
                        myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg083_1"))
                        GroupReportError.AddItem(sFilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg083_1"), GetMemoryValue)
                        Return False
                    End If
                    Dim sMessage As String = ""

                    ' Once Direct32B has been set, every later file skips the regular conversion
                    ' and goes straight to the 32-bit route.
                    If Direct32B Then
                        If oAutoCADConvert.ConvertWith32Bits(sFilePath, lLinkFile, sTempPdfComputedFullPath, sMessage, _lsFiles, TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Separator_MultiSheet, blAutoCADRestart) Then
                            stCommentConvert &= sMessage
                            glsFiles.AddRange(_lsFiles)
                            Return True
                        Else
                            stCommentConvert &= sMessage
                            GroupReportError.AddItem(sFilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert, GetMemoryValue)
                            Return False
                        End If
                    End If


                    ' Regular conversion is tried twice; only after both attempts fail does the
                    ' method switch to the 32-bit route.
                    If oAutoCADConvert.ConvertFile(sFilePath, lLinkFile, sTempPdfComputedFullPath, sMessage, _lsFiles, TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Separator_MultiSheet, blAutoCADRestart) Then
                        stCommentConvert &= sMessage
                        glsFiles.AddRange(_lsFiles)
                        Return True
                    Else
                        sMessage = ""
                        If oAutoCADConvert.ConvertFile(sFilePath, lLinkFile, sTempPdfComputedFullPath, sMessage, _lsFiles, TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Separator_MultiSheet, blAutoCADRestart) Then
                            stCommentConvert &= sMessage
                            glsFiles.AddRange(_lsFiles)
                            Return True

                        Else
                            sMessage = "Start AutoCAD conversion with 32Bits"
                            ' Setting the field here makes the 32-bit route the first choice for
                            ' the rest of the run, not just for this file.
                            Direct32B = True
                            If oAutoCADConvert.ConvertWith32Bits(sFilePath, lLinkFile, sTempPdfComputedFullPath, sMessage, _lsFiles, TaskConfigMngDocPublication.Configuration.PDF_Drafsight_Separator_MultiSheet, blAutoCADRestart) Then
                                stCommentConvert &= sMessage
                                glsFiles.AddRange(_lsFiles)
                                Return True

                            Else
                                stCommentConvert &= sMessage
                                GroupReportError.AddItem(sFilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert, GetMemoryValue)
                                Return False
                            End If
                        End If
                    End If
                End If
            Else
                ' With DWG generation switched off in the configuration, the file is reported in
                ' the error group.
                stCommentConvert &= myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg081")
                GroupReportError.AddItem(sFilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg081"), GetMemoryValue)
                Return True
            End If
        Catch ex As Exception
            ' msg023 is added to the comment and the report, while the exception itself goes to
            ' the error log.
            stCommentConvert &= myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg023")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
            GroupReportError.AddItem(sFilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg023"), GetMemoryValue)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a Word document to PDF at the temporary path and registers that single path as the
    ''' generated file. The source is read from the file's local path in its parent folder. On
    ''' failure, or when Office generation is disabled, the error goes to the report, the log and
    ''' the file comment, and the status becomes Converted_KO.
    ''' </summary>
    Private Function ExportWord(tmpFileAndParent As Library.ePDMFile, sTempPdfComputedFullPath As String, ByVal glsFiles As List(Of GeneratedFile), ByVal GroupReportError As myPDMReport.MyReportGroup) As Boolean
        'Get the file Path 
        Dim _Filepath As String = tmpFileAndParent.File.GetLocalPath(tmpFileAndParent.ParentFolder.ID)

        'Export the PDF to ePDM 
        If TaskConfigMngDocPublication.Configuration.blGenerateOffice Then
            ' Success adds exactly one GeneratedFile, for sTempPdfComputedFullPath; no other
            ' output name is considered.
            If WordGeneratePDF(_Filepath, sTempPdfComputedFullPath) Then
                Dim tmpGenFile As New GeneratedFile(sTempPdfComputedFullPath)
                glsFiles.Add(tmpGenFile)
                Return True
            Else
                GroupReportError.AddItem(_Filepath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025"), GetMemoryValue)
                myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025"))

                tmpFileAndParent.Comment &= vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025")
                tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.Converted_KO
                Return False
            End If
        Else
            GroupReportError.AddItem(_Filepath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080"), GetMemoryValue)
            myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080"))
            tmpFileAndParent.Comment &= vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080")
            tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.Converted_KO
            Return False
        End If

    End Function

    ''' <summary>
    ''' Exports an Excel workbook to PDF. Unlike Word and PowerPoint, it can yield several files,
    ''' named with the multi-sheet separator; these are collected in a local list before being
    ''' merged into glsFiles.
    ''' </summary>
    Private Function ExportExcel(tmpFileAndParent As Library.ePDMFile, sTempPdfComputedFullPath As String, ByVal glsFiles As List(Of GeneratedFile), ByVal GroupReportError As myPDMReport.MyReportGroup) As Boolean
        'Get Excel Options 
        If TaskConfigMngDocPublication.Configuration.Excel_Separator_MultiSheet Is Nothing Then TaskConfigMngDocPublication.Configuration.Excel_Separator_MultiSheet = "-"
        'Get the file Path 
        Dim _Filepath As String = tmpFileAndParent.File.GetLocalPath(tmpFileAndParent.ParentFolder.ID)

        'Export the PDF to ePDM 
        If TaskConfigMngDocPublication.Configuration.blGenerateOffice Then
            Dim _lsFiles As New List(Of GeneratedFile)
            ' The first attempt passes False as the last argument. If it fails, msg016 is logged
            ' and a second attempt runs with True before the file is declared failed.
            If ExcelGeneratePDF(_Filepath, sTempPdfComputedFullPath, _lsFiles, TaskConfigMngDocPublication.Configuration.Excel_Separator_MultiSheet, False) Then
                glsFiles.AddRange(_lsFiles)
                Return True
            Else
                myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg016"))
                If ExcelGeneratePDF(_Filepath, sTempPdfComputedFullPath, _lsFiles, TaskConfigMngDocPublication.Configuration.Excel_Separator_MultiSheet, True) Then
                    glsFiles.AddRange(_lsFiles)
                    Return True
                Else
                    GroupReportError.AddItem(_Filepath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025"), GetMemoryValue)
                    myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025"))
                    tmpFileAndParent.Comment &= vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025")
                    tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.Converted_KO
                    Return False
                End If
            End If
        Else
            GroupReportError.AddItem(_Filepath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg079"), GetMemoryValue)
            myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg079"))
            tmpFileAndParent.Comment &= vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg079")
            tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.Converted_KO
            Return False
        End If


    End Function

    ''' <summary>
    ''' Converts a PowerPoint presentation the same way as ExportWord: one PDF at the temporary path
    ''' on success. On failure, or with Office generation off, it adds a report entry, a log line
    ''' and a file comment, and sets the status to Converted_KO.
    ''' </summary>
    Private Function ExportPowerPoint(tmpFileAndParent As Library.ePDMFile, sTempPdfComputedFullPath As String, ByVal glsFiles As List(Of GeneratedFile), ByVal GroupReportError As myPDMReport.MyReportGroup) As Boolean
        'Get the file Path 
        Dim _Filepath As String = tmpFileAndParent.File.GetLocalPath(tmpFileAndParent.ParentFolder.ID)

        'Export the PDF to ePDM 
        If TaskConfigMngDocPublication.Configuration.blGenerateOffice Then
            If PowerPointGeneratePDF(_Filepath, sTempPdfComputedFullPath) Then
                Dim tmpGenFile As New GeneratedFile(sTempPdfComputedFullPath)
                glsFiles.Add(tmpGenFile)
                Return True
            Else
                GroupReportError.AddItem(_Filepath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025"), GetMemoryValue)
                myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025"))
                tmpFileAndParent.Comment &= vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025")
                tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.Converted_KO
                Return False
            End If
        Else
            ' The disabled case reports msg080-1, which differs from the msg080 that ExportWord
            ' reports.
            GroupReportError.AddItem(_Filepath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080-1"), GetMemoryValue)
            myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080-1"))
            tmpFileAndParent.Comment &= vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080-1")
            tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.Converted_KO
            Return False
        End If

    End Function
End Class
End Namespace

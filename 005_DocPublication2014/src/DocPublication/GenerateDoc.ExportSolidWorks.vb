' Turns one vault file, found by its local path inside its parent folder, into published output
' files, with one export function per source application family. Each export function first checks
' a switch in the task configuration, then calls a converter and adds each file it produces to the
' caller's list of GeneratedFile entries. Each failure path reports under the file path in the
' error report group, appends a localized message to the file's Comment, sets Status to
' TaskErrorWithAskingUser and returns False. Skipped files get Status NoOperation and return True.
' The small helpers at the end decide whether a file and its type qualify, pick drawing layers and
' build converter objects.
Imports System.IO
Imports System.Xml.Serialization
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMSWManager.myPDMSolidWorks

Namespace DocPublication
Partial Public Class GenerateDoc


    ''' <summary>
    ''' Converts the file through PublisherGeneratePDF to the PDF path it is given and returns True
    ''' only when that call succeeds. The list is passed ByVal, but it is a reference type, so the
    ''' caller sees the entry added here.
    ''' </summary>
    Private Function ExportPublisher(ByVal tmpFileAndParent As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile, _
                                     ByVal sTempPdfComputedFullPath As String, _
                                     ByVal glsFiles As List(Of GeneratedFile), _
                                     ByVal GroupReportError As myPDMStandard2013.myPDMReport.MyReportGroup) As Boolean
        ' The local path depends on the parent folder ID. The same path is the key for every
        ' report item this method writes.
        Dim stPath As String = tmpFileAndParent.File.GetLocalPath(tmpFileAndParent.ParentFolder.ID)
        Dim generatedFile As GeneratedFile

        ' When office generation is switched off, this is a failure with TaskErrorWithAskingUser,
        ' not a NoOperation skip as in ExportSolidWorks.
        If TaskConfigMngDocPublication.Configuration.blGenerateOffice Then
            If PublisherGeneratePDF(stPath, sTempPdfComputedFullPath) Then
                ' The entry records the path that was requested, not one returned by the
                ' generator, so it assumes PublisherGeneratePDF writes exactly to
                ' sTempPdfComputedFullPath.
                generatedFile = New GeneratedFile(sTempPdfComputedFullPath)
                glsFiles.Add(generatedFile)
                Return True
            Else
                ' The failure message is written three times over: to the error report group, to
                ' the log and to the file's Comment. GetMemoryValue is passed as the last report
                ' argument and evaluates to 0.
                GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025"), GetMemoryValue)
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025"))
                tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025")
                tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.TaskErrorWithAskingUser
                Return False

            End If
        Else
            GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080-2"), GetMemoryValue)
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080-2"))
            tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080-2")
            tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.TaskErrorWithAskingUser
            Return False
        End If
    End Function


    ''' <summary>
    ''' Same structure and outcomes as ExportPublisher, but it calls VisioGeneratePDF and reports
    ''' key msg080-1 instead of msg080-2 when office generation is disabled.
    ''' </summary>
    Private Function ExportVisio(ByVal tmpFileAndParent As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile, _
                                 ByVal sTempPdfComputedFullPath As String, _
                                 ByVal glsFiles As List(Of GeneratedFile), _
                                 ByVal GroupReportError As myPDMStandard2013.myPDMReport.MyReportGroup) As Boolean
        Dim stPath As String = tmpFileAndParent.File.GetLocalPath(tmpFileAndParent.ParentFolder.ID)
        Dim generatedFile As GeneratedFile
        If TaskConfigMngDocPublication.Configuration.blGenerateOffice Then
            If VisioGeneratePDF(stPath, sTempPdfComputedFullPath) Then

                generatedFile = New GeneratedFile(sTempPdfComputedFullPath)
                glsFiles.Add(generatedFile)
                Return True
            Else
                GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025"), GetMemoryValue)
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025"))
                tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg025")
                tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.TaskErrorWithAskingUser
                Return False


            End If
        Else
            GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080-1"), GetMemoryValue)
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080-1"))
            tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg080-1")
            tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.TaskErrorWithAskingUser
            Return False
        End If
    End Function


    ''' <summary>
    ''' Checks in order: SW generation enabled, a SolidWorks extension, settings loaded, document
    ''' type selected for export, and the layer filter. Only then does it generate, with one retry
    ''' after a fabrication error. glsFiles is ByRef and is replaced by whatever SWGenerate returns,
    ''' so entries the caller put in it before are not kept. stCommentConvert and stCommentSW are
    ''' ByRef outputs the caller reads afterwards.
    ''' </summary>
    Private Function ExportSolidWorks(ByVal tmpFileAndParent As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile, _
                                      ByVal sTempPdfComputedFullPath As String, _
                                      ByRef glsFiles As List(Of GeneratedFile), _
                                      ByVal GroupReportError As myPDMStandard2013.myPDMReport.MyReportGroup, _
                                      ByVal GroupReportOk As myPDMStandard2013.myPDMReport.MyReportGroup, _
                                      ByVal oProcessSW As ClConvertSW, _
                                      ByVal fc2RefFile As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, _
                                      ByRef stCommentConvert As String, _
                                      ByRef stCommentSW As String) As Boolean
        Dim MessageError As String = ""
        Dim FabricationError As Boolean
        Dim stPath As String = tmpFileAndParent.File.GetLocalPath(tmpFileAndParent.ParentFolder.ID)
        ' If SW generation is disabled, execution goes to the Else branch, which skips the file as
        ' NoOperation and returns True.
        If TaskConfigMngDocPublication.Configuration.blGenerateSW Then
            Try
                ' A file without a SolidWorks extension is logged in the error report group but
                ' still counts as a skip (NoOperation, True).
                If IsSolidWorksfile(stPath) Then
                    'Check if the processConverte is correct
                    If oProcessSW.AllSettings Is Nothing Then
                        ' A converter without AllSettings cannot generate anything, so the method
                        ' stops here before any SolidWorks call. The report text is whatever
                        ' stCommentConvert already holds.
                        GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg093"), stCommentConvert)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg093"))
                        tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg093")
                        tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.TaskErrorWithAskingUser
                        Return False
                    End If
                    ' When the document type is not chosen by any configured export format, the
                    ' file is skipped with NoOperation and True, yet the item still goes to the
                    ' error group.
                    If IsTypeToExport(myPDMSW.mcSolidWorks.GetTypeDocByName(stPath)) = False Then
                        GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg045"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg117-1"))
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg117-1"))
                        tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg117-1")
                        tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.NoOperation
                        Return True
                    End If
                    'Check if we want to generate by layer
                    If oProcessSW.AllSettings.GenerateByLayer AndAlso Path.GetExtension(stPath).ToLower = ".slddrw" Then
                        'By VarePDM
                        If oProcessSW.AllSettings.GenerateByVarePDM Then
                            ' Writes the filtered mapping into the shared converter's settings.
                            ' That value stays on oProcessSW until the next drawing handled this
                            ' way overwrites it.
                            oProcessSW.AllSettings.LayerMappingVar_Items = GetLayerToExport(fc2RefFile, TaskConfigMngDocPublication.Configuration.oOptionsSolidWorks.LayerMappingVar_Items)
                            ' With no layer flagged for this file, there is nothing to export.
                            ' That counts as a success and is reported in the OK group.
                            If oProcessSW.AllSettings.LayerMappingVar_Items.Count = 0 Then
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg109"))
                                GroupReportOk.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg034"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg109"), GetMemoryValue)
                                tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg109")
                                tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.NoOperation
                                Return True
                            End If
                            'By SolidWorks
                        ElseIf oProcessSW.AllSettings.LayerSW_Items.Count = 0 Then
                            ' The same no-layer outcome, reached when layers come from the
                            ' SolidWorks list instead of vault variables.
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg109"))
                            GroupReportOk.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg034"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg109"), GetMemoryValue)
                            tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg109")
                            tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.NoOperation
                            Return True
                        End If
                    End If

                    ' The error flag and the message strings are reset here, so nothing from an
                    ' earlier file handled through the same ByRef comment can count toward this
                    ' file's result.
                    FabricationError = False
                    stCommentSW = ""
                    MessageError = ""

                    ' This is the same format list that IsTypeToExport checks, so the type test
                    ' and the generation agree on the formats.
                    Dim lstFormatExport As List(Of String) = TaskConfigMngDocPublication.Configuration.GetListFormatExport()

                    ' SWGenerate reports problems through FabricationError and MessageError and
                    ' returns the produced files. Those values decide the branches below.
                    glsFiles = oProcessSW.SWGenerate(lstFormatExport, stPath, _
                                                     sTempPdfComputedFullPath, stCommentSW, FabricationError, _
                                                     MessageError, tmpFileAndParent.Configuration, tmpFileAndParent)
                    ' Only one retry happens. If the second attempt also sets FabricationError, no
                    ' further restart follows, and the result is judged by the checks below.
                    If FabricationError Then
                        stCommentSW = ""
                        stCommentConvert &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg126")
                        ' Release must come before InitSW, so the retry runs in a freshly
                        ' initialized SolidWorks session rather than the one that failed.
                        oProcessSW.Release()
                        oProcessSW.InitSW()
                        '35046 : One more chance
                        glsFiles = oProcessSW.SWGenerate(lstFormatExport, stPath, _
                                                         sTempPdfComputedFullPath, stCommentSW, FabricationError, _
                                                         MessageError, tmpFileAndParent.Configuration, tmpFileAndParent)
                    End If

                    ' Success needs at least one produced file and an empty MessageError. Files
                    ' produced together with an error message still lead to
                    ' TaskErrorWithAskingUser and False.
                    If Not glsFiles Is Nothing AndAlso glsFiles.Count <> 0 Then
                        If MessageError <> "" Then

                            GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), MessageError & "<BR>" & stCommentSW, GetMemoryValue)
                            myPDMStandard.myCAD_WriteInLog(vbNewLine & vbTab & MessageError & "<BR>" & stCommentSW)
                            tmpFileAndParent.Comment &= vbNewLine & vbTab & MessageError & "<BR>" & stCommentSW
                            tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.TaskErrorWithAskingUser
                            Return False
                        Else
                            Return True
                        End If
                    Else
                        '35711 
                        stCommentConvert &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018")
                        ' The detail message is added only when SWGenerate supplied one. Otherwise
                        ' the report shows the generic msg018 line plus stCommentSW.
                        If MessageError <> "" Then
                            stCommentConvert &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg019") & MessageError
                        End If
                        stCommentConvert &= "<BR>" & stCommentSW

                        ' The report uses the whole accumulated stCommentConvert, including any
                        ' retry note appended earlier in this call.
                        GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert, GetMemoryValue)
                        myPDMStandard.myCAD_WriteInLog(vbNewLine & vbTab & stCommentConvert)
                        tmpFileAndParent.Comment &= vbNewLine & vbTab & stCommentConvert
                        tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.TaskErrorWithAskingUser
                        Return False

                    End If
                Else
                    ' This Else belongs to the IsSolidWorksfile test: the file is not a SolidWorks
                    ' file.
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg021"))
                    GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg022"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg021"), GetMemoryValue)
                    tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg021")
                    tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.NoOperation
                    Return True
                End If

            Catch ex As Exception
                ' Any exception during checks or generation becomes a generic failure with
                ' TaskErrorWithAskingUser, and the exception itself goes to the error log.
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg023"), GetMemoryValue)
                tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg023")
                tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.TaskErrorWithAskingUser
                Return False
            End Try
        Else

            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg078"))
            tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg078")
            ' stCommentSW carries the disabled reason back to the caller. Unlike the other
            ' branches, nothing is added to a report group here.
            stCommentSW = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg078")
            tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.NoOperation
            Return True
        End If

    End Function


    ''' <summary>
    ''' Runs one conversion per entry in lstFormat through a single reusable clConverteDRW. A failed
    ''' format does not stop the loop, and the method returns False if any format failed. An empty
    ''' lstFormat adds nothing and returns True. Files are added to the caller's list, which must
    ''' already exist.
    ''' </summary>
    Private Function Exportedrawings(ByVal tmpFileAndParent As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile, _
                                     ByVal lstFormat As List(Of String), _
                                       ByVal sTempPdfComputedFullPath As String, _
                                       ByRef glsFiles As List(Of GeneratedFile), _
                                       ByVal GroupReportError As myPDMStandard2013.myPDMReport.MyReportGroup, _
                                       ByVal GroupReportOk As myPDMStandard2013.myPDMReport.MyReportGroup, _
                                     ByRef oProcesseDRW As clConverteDRW, _
                                       ByVal fc2RefFile As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, _
                                      ByRef stCommentConvert As String) As Boolean
        Dim MessageError As String = ""
        Dim FabricationError As Boolean = False
        Dim stPath As String
        'VB issue must be a folder to do dirname
        sTempPdfComputedFullPath = Path.GetDirectoryName(sTempPdfComputedFullPath)
        Try
            ' The local path is resolved inside the Try, so a failure to resolve it is handled by
            ' the Catch below.
            stPath = tmpFileAndParent.File.GetLocalPath(tmpFileAndParent.ParentFolder.ID)
            ' When eDrawings generation is off, the file is skipped with NoOperation and True.
            If TaskConfigMngDocPublication.Configuration.blGenerateEdrawings Then
                myPDMStandard.myCAD_WriteInLog(vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg086-2"))
                ' The converter is created and initialized only on first use. Because it is ByRef,
                ' the caller keeps the instance and later files reuse it without running Init
                ' again.
                If oProcesseDRW Is Nothing Then
                    oProcesseDRW = New clConverteDRW(myPDMStandard, TaskConfigMngDocPublication)
                    oProcesseDRW.Init(stPathInstalledFiles)
                End If
                MessageError = ""
                Dim stCom As String = ""
                ' Keeps the output folder, because each Convert call can replace the path with the
                ' file it wrote.
                Dim tmpFolderPdf As String = sTempPdfComputedFullPath
                For Each strformat As String In lstFormat

                    sTempPdfComputedFullPath = tmpFolderPdf 'Because it is modify by refrence at each format
                    ' On success, sTempPdfComputedFullPath now holds the produced file's path, and
                    ' that path is recorded as the generated file.
                    If oProcesseDRW.Convert(fc2RefFile, stPath, strformat, sTempPdfComputedFullPath, stCom) Then
                        glsFiles.Add(New GeneratedFile(sTempPdfComputedFullPath))
                        stCommentConvert &= "<BR>" & stCom
                    Else
                        ' Failure text is appended to stCommentConvert and never cleared inside
                        ' the loop. A second failing format therefore reports the first failure's
                        ' text again, together with its own.
                        stCommentConvert &= myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018") & vbNewLine
                        If MessageError <> "" Then
                            stCommentConvert &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg019") & MessageError
                        End If
                        stCommentConvert &= "<BR>" & stCom
                        GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert, GetMemoryValue)
                        myPDMStandard.myCAD_WriteInLog(vbNewLine & vbTab & stCommentConvert)
                        tmpFileAndParent.Comment &= vbNewLine & vbTab & stCommentConvert
                        tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.TaskErrorWithAskingUser
                        ' The error is only flagged here, so the remaining formats are still
                        ' attempted before the method returns.
                        FabricationError = True
                    End If
                Next
                If FabricationError Then Return False
                Return True
            Else
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg078"))
                tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg078")
                tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.NoOperation
                Return True
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            GroupReportError.AddItem(stPath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg023"), GetMemoryValue)
            tmpFileAndParent.Comment &= vbNewLine & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg023")
            tmpFileAndParent.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.TaskErrorWithAskingUser
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True at the first configured format that accepts this document type. Returns False
    ''' when no format accepts it or the list is empty.
    ''' </summary>
    Private Function IsTypeToExport(ByVal lgTypeDoc As SolidWorks.Interop.swconst.swDocumentTypes_e) As Boolean
        Dim stOptionNumber As String
        Dim stExtKeepChoice As String

        Try
            For Each tmpFormat As String In TaskConfigMngDocPublication.Configuration.GetListFormatExport
                ' Each format entry has the form option¤types. First and Last take the text before
                ' the first separator and after the last one.
                stOptionNumber = tmpFormat.Split("¤"c).First
                stExtKeepChoice = tmpFormat.Split("¤"c).Last
                ' An entry with no separator gives identical First and Last values. That entry
                ' accepts every document type.
                If stOptionNumber <> stExtKeepChoice Then
                    ' The type's numeric enum value must appear as a substring of the types part.
                    ' For example, "X¤3" accepts a type whose value is 3.
                    If Not stExtKeepChoice.Contains(CInt(lgTypeDoc).ToString) Then Continue For
                    Return True
                Else
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            ' If an exception occurs, it is only logged, and the function ends without an explicit
            ' return value.
            myPDMStandard.myCAD_WriteInLog("Error in IsTypeToExport")
            myPDMStandard.myCAD_WriteInLog(ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Keeps, in their original order, the mapping rows whose first element names a file field with
    ''' the value 1. The other elements of each row are passed through unchanged.
    ''' </summary>
    Private Function GetLayerToExport(ByVal edmFiedConv As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, _
                                       ByVal LayerMappingVar_Items As List(Of String())) As List(Of String())
        Dim lst As New List(Of String())
        For Each Layer As String() In LayerMappingVar_Items
            ' Val reads the leading number of the field text. So "1" and "1.0" are kept, while "",
            ' "0" and "2" are dropped.
            If Val(edmFiedConv.getFieldValue(Layer(0))) = 1 Then lst.Add(Layer)
        Next
        Return lst

    End Function

    ''' <summary>
    ''' Returns Nothing when the constructor throws, so callers must test the result before using
    ''' it.
    ''' </summary>
    Private Function GetDraftSightObject() As ClDraftSightConvert
        Try
            Return New ClDraftSightConvert(myPDMStandard, TaskConfigMngDocPublication)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in GetDraftSightObject")
            myPDMStandard.myCAD_WriteInLog(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as GetDraftSightObject. The converter also receives the install path and
    ''' sOptionsDocP, and Nothing means construction failed.
    ''' </summary>
    Private Function GetAutoCADObject() As clConvertAutoCAD
        Try
            Return New clConvertAutoCAD(myPDMStandard, TaskConfigMngDocPublication, stPathInstalledFiles, sOptionsDocP)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in GetAutoCADObject")
            myPDMStandard.myCAD_WriteInLog(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Every report item built with this function gets 0 as its value.
    ''' </summary>
    Private Function GetMemoryValue() As Double
        Return 0
    End Function

    Private Function IsSolidWorksfile(ByVal stPathName As String) As Boolean
        Try
            ' The path is upper-cased before the extension is taken, so the match ignores case. A
            ' null path throws in ToUpper and ends in the Catch, which returns False.
            Select Case Path.GetExtension(stPathName.ToUpper)
                ' Parts, assemblies, drawings, their template extensions and .SLDLFP are the only
                ' extensions accepted.
                Case ".SLDPRT", ".SLDLFP", ".ASMDOT", ".PRTDOT", ".DRWDOT", ".SLDDRW", ".SLDASM"
                    Return True
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
End Namespace

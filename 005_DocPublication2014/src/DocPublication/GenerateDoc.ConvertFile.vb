' Converts one vault file, given with its parent folder, into published output files and records
' the result in report groups and on the file's own comment and status. It clears the local cache
' entry, picks the version to fetch, refuses files locked elsewhere and pulls a local copy. It
' then derives a configuration name and a source family from the file extension and builds a field
' converter that the path, export and copy helpers all share. The matching export routine fills a
' list of generated files, which is copied to every configured destination whose source type and
' format match, and success rows are written. For 3D and drawing extensions with eDrawings
' generation on, a second pass repeats export and copy for the eDrawings formats.
Imports System.IO
Imports myPDMStandard2013
Imports myPDMStandard2013.StandardShared
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports EPDM.Interop.epdm

Namespace DocPublication
Partial Public Class GenerateDoc

    ''' <summary>
    ''' Returns True when the file is treated as converted and False on a handled failure or a
    ''' caught exception. stCommentConvert is ByRef: it is emptied on entry, collects messages from
    ''' this method and the export helpers, and holds them for the caller on return. oProcessSW goes
    ''' only to the SolidWorks exporter and oProcesseDRW only to the eDrawings exporter.
    ''' </summary>
    Private Function ConverteFile(ByVal tmpFileAndParent As ePDMFile, ByVal oProcessSW As ClConvertSW, ByVal oProcesseDRW As clConverteDRW, ByVal GroupReportOk As myPDMReport.MyReportGroup, ByVal GroupReportError As myPDMReport.MyReportGroup, ByRef stCommentConvert As String) As Boolean
        Dim TypeFileSourceEnable As DocPublicationTaskConfigData.enmTypeFileSource
        Dim oProcess As Process = Process.GetCurrentProcess()
        Dim retour As Boolean
        Dim myFile As IEdmFile5
        Dim myFolder As IEdmFolder5
        Dim fieldConverter As FieldConverter2
        Dim TypeExport As String
        ' Filled by whichever export routine runs and then read by CopyPDFToFinalyPath. It is
        ' cleared before the eDrawings pass so first-pass outputs are not copied a second time.
        Dim lstGeneratedFile As New List(Of GeneratedFile)
        Dim retDel As Boolean = True
        ' Emptied first so text left by a previous file is not carried into this file's report
        ' rows.
        stCommentConvert = ""
        Try
            myFile = tmpFileAndParent.File
            myFolder = tmpFileAndParent.ParentFolder

            Try
                ' Asks the vault to drop its local cache entry for this file before any copy is
                ' fetched. Any exception is swallowed, so a failed clear never stops the
                ' conversion.
                Dim clearCache As IEdmClearLocalCache3 = CType(_riedmOnCmdVault.CreateUtility(EdmUtility.EdmUtil_ClearLocalCache), IEdmClearLocalCache3)
                clearCache.AddFileByPath(CObj(myFile).FullPath)
                clearCache.CommitClear(Nothing)
            Catch ex As Exception
            End Try

            'Execution de la conversion'
            Dim FilePath As String = myFile.GetLocalPath(myFolder.ID)
            ' FilePath, the local path inside the parent folder, is used for every later extension
            ' test, log line and report row.
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg010") & " " & FilePath)
            ' Comment builds a running trail for this file; later steps append to it with vbCrLf,
            ' vbTab or "<BR>" separators.
            tmpFileAndParent.Comment += vbCrLf & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg043")

            ' Both objects are refreshed so IsLocked, LockedOnComputer, LockedByUserID and
            ' CurrentVersion, all read below, reflect the vault after the cache clear.
            myFile.Refresh()
            myFolder.Refresh()
            Dim versionfile As Integer
            Dim IsDrw3DOrPart As Boolean
            ' Starts from the caller's allowCheckout and is widened for this file only when a
            ' specific version is asked for.
            Dim blAllowLocked As Boolean = allowCheckout

            'verify if user whant local version of file in vault'
            If TaskConfigMngDocPublication.Configuration.GetLocalVersion = True Then
                myPDMStandard.myCAD_WriteInLog("Export de la version local du fichier :")
                ' A Version above zero means the caller asked for that exact version.
                ' GetLocalVersion is a class field that is set here for a specific version and
                ' cleared otherwise, so later files handled by the same instance do not inherit it.
                ' The lock exception applies to this file only and leaves allowCheckout as the
                ' caller set it.
                If tmpFileAndParent.Version > 0 Then
                    GetLocalVersion = True
                    blAllowLocked = True
                    ' Example: Version 3 on a file whose current version is 5 makes versionfile 3,
                    ' and the log line shows "3/5".
                    versionfile = tmpFileAndParent.Version
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg043-2") & tmpFileAndParent.Version & "/" & myFile.CurrentVersion)
                Else
                    GetLocalVersion = False
                    versionfile = myFile.CurrentVersion
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg043-1") & myFile.CurrentVersion & "/" & myFile.CurrentVersion)
                End If
                'then version of file is current version of file'
            Else
                ' In this branch GetLocalVersion is not touched and keeps whatever value it
                ' already held. The fetch always targets the current version.
                versionfile = myFile.CurrentVersion
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg043-1") & versionfile & "/" & versionfile)
            End If
            ' Conversion goes ahead when the file is not locked, or when the caller allows
            ' checkout or a specific version was asked for, and the lock sits on another
            ' computer. VB "Or" evaluates both sides, so LockedOnComputer is always read. Every
            ' other locked case falls to the Else branch below.
            If myFile.IsLocked = False Or (blAllowLocked = True AndAlso myFile.LockedOnComputer <> My.Computer.Name) Then
                ' With GetRefVersion on, the copy is first requested with flag value 5 and, on
                ' failure, retried with 21. If the retry also fails, the outcome depends on
                ' ForceConversionIfGetVersionError.
                If TaskConfigMngDocPublication.Configuration.GetRefVersion = True Then
                    Try
                        myFile.GetFileCopy(intParentWnd, versionfile, myFolder.ID, 5)
                    Catch ex As Exception
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg013") & ex.Message)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg014"))
                        Try
                            myFile.GetFileCopy(intParentWnd, versionfile, myFolder.ID, 21)
                        Catch ex2 As Exception
                            ' In forced mode the failure is only logged and noted on Comment.
                            ' Conversion then goes on with whatever local copy is already present.
                            If TaskConfigMngDocPublication.Configuration.ForceConversionIfGetVersionError = True Then
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg015") & ex2.Message)
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbForceConversionRef.Text"))
                                tmpFileAndParent.Comment += vbCrLf & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg015") & ex2.Message
                                tmpFileAndParent.Comment += vbCrLf & myPDMStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbForceConversionRef.Text")
                            Else
                                ' Otherwise the error text goes into stCommentConvert with an HTML
                                ' break, is reported under msg020, and the file is marked
                                ' unprocessed before returning False.
                                stCommentConvert += "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg015") & ex2.Message
                                GroupReportError.AddItem(myFile.GetLocalPath(myFolder.ID), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert, GetMemoryValue)
                                tmpFileAndParent.Comment += vbTab & stCommentConvert
                                tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                                Return False
                            End If
                        End Try
                    End Try
                Else
                    ' Without GetRefVersion, both attempts pass flag value 21. The handling after
                    ' the second failure is the same as in the branch above.
                    Try
                        myFile.GetFileCopy(intParentWnd, versionfile, myFolder.ID, 21)
                    Catch ex As Exception
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg013") & ex.Message)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg014"))
                        Try
                            myFile.GetFileCopy(intParentWnd, versionfile, myFolder.ID, 21)
                        Catch ex2 As Exception
                            If TaskConfigMngDocPublication.Configuration.ForceConversionIfGetVersionError = True Then
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg015") & ex2.Message)
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbForceConversionRef.Text"))
                                tmpFileAndParent.Comment += vbCrLf & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg015") & ex2.Message
                                tmpFileAndParent.Comment += vbCrLf & myPDMStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbForceConversionRef.Text")
                            Else
                                stCommentConvert += "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg015") & ex2.Message
                                GroupReportError.AddItem(myFile.GetLocalPath(myFolder.ID), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert, GetMemoryValue)
                                tmpFileAndParent.Comment += vbTab & stCommentConvert
                                tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                                Return False
                            End If
                        End Try
                    End Try
                End If
            Else
                ' Reached when the file is locked and either no lock exception applies or the lock
                ' sits on this computer. The lock owner is compared with the user logged in to the
                ' vault.
                Dim cUser As EPDM.Interop.epdm.IEdmUser5 = CType(_riedmOnCmdVault, IEdmUserMgr5).GetLoggedInUser
                ' A lock held by any other user rejects the file, whichever computer holds it.
                If myFile.LockedByUserID <> cUser.ID Then
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg112") & myFile.LockedByUser.Name & vbCrLf)
                    stCommentConvert = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg112") & myFile.LockedByUser.Name & vbCrLf
                    GroupReportError.AddItem(myFile.GetLocalPath(myFolder.ID), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert, GetMemoryValue)
                    tmpFileAndParent.Comment += "<BR>" & vbTab & stCommentConvert
                    tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                    Return False
                Else
                    ' A lock held by the current user on another computer is rejected. If the
                    ' current user holds the lock on this computer, neither branch returns, so
                    ' conversion continues on the existing local file and no copy is fetched.
                    If myFile.LockedOnComputer <> My.Computer.Name Then
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg113") & myFile.LockedOnComputer)
                        stCommentConvert += myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg113") & myFile.LockedOnComputer
                        GroupReportError.AddItem(myFile.GetLocalPath(myFolder.ID), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stCommentConvert, GetMemoryValue)
                        tmpFileAndParent.Comment += "<BR>" & vbTab & stCommentConvert
                        tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                        Return False
                    End If
                End If
            End If

            Dim ConfigurationFile As String = ""

            ' Picks the configuration name handed to FieldConverter2. The SolidWorks-style
            ' extensions get the literal "@".
            Select Case System.IO.Path.GetExtension(FilePath).ToLower
                Case ".sldasm", ".sldprt", ".slddrw", ".drw", ".prt", ".asm"
                    ConfigurationFile = "@"
                Case ".dxf", ".dwg"
                    ' For DXF/DWG the first listed configuration is kept unless one named "model",
                    ' in any case, appears; that one wins and ends the scan. Example:
                    ' {"Sheet1","Model","Sheet2"} gives "Model"; {"A","B"} gives "A"; an empty
                    ' list leaves "".
                    Dim vArr As IEdmStrLst5 = myFile.GetConfigurations(Nothing)
                    ConfigurationFile = ""
                    Try
                        Dim position As IEdmPos5 = vArr.GetHeadPosition
                        While Not position.IsNull
                            Dim sConfig = vArr.GetNext(position)
                            If ConfigurationFile = "" Then
                                ConfigurationFile = sConfig
                            End If
                            If sConfig.ToLower() = "model" Then
                                ConfigurationFile = sConfig
                                Exit While
                            End If
                        End While
                    Catch
                        'Si même ça, ça plante c'est que vraiment y'a un problème
                        ConfigurationFile = "" 'Configuration encours
                    End Try

                ' Every other extension takes the first configuration listed. Any exception leaves
                ' the name empty.
                Case Else
                    Try
                        Dim vArr As IEdmStrLst5 = myFile.GetConfigurations(Nothing)
                        Dim position As IEdmPos5 = vArr.GetHeadPosition
                        ConfigurationFile = vArr.GetNext(position)
                    Catch
                        ConfigurationFile = "" 'Configuration encours
                    End Try
            End Select
            ' This converter goes to ComputePathTempory, to the DWG/DXF, SolidWorks and eDrawings
            ' exporters, and to CopyPDFToFinalyPath, so all of them see the version settings
            ' assigned on the next two lines.
            fieldConverter = New FieldConverter2(myFile, myFolder, ConfigurationFile)
            fieldConverter.UsedSpecificFileVersion = GetLocalVersion
            ' The requested version is copied even when UsedSpecificFileVersion is False; a
            ' Version of 0 is passed as 0.
            fieldConverter.SpecificFileVersion = tmpFileAndParent.Version
            Dim pathTemp As String = ""
            ' TypeExport stays "PDF" for the temporary path computation, whatever formats are
            ' exported later.
            TypeExport = "PDF"
            myPDMStandard.myCAD_WriteInLog("-------------------------------------")
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg011") & " " & FilePath)

            Select Case System.IO.Path.GetExtension(FilePath).ToLower
                ' IsDrw3DOrPart decides two things: whether a file with no recognised family is
                ' rejected below, and whether the eDrawings pass runs. Several extensions here,
                ' such as ".sldprt" or ".dwg", also map to a family, so those files go through a
                ' family export first.
                Case ".edrwx", ".eprtx", ".easmx", ".stl", ".step", ".stp", ".stpz", ".par", ".psm", ".asm", ".x_b", ".x_t", ".xmt", ".xmt_txt", ".obj", ".prt", ".jt", ".iges", ".igs", ".hsf", ".hmf", ".dxf", ".dwg", ".asm", ".asm.*", ".neu", ".neu.*", ".prt", ".prt.*", ".xas", ".xpr", ".3dxml", ".catpart", ".catproduct", ".cal", ".ct1", ".ipt", ".iam", ".sat", ".sab", ".sldprt", ".sldasm", ".slddrw", ".eprt", ".easm", ".edrw", ".prtdot", ".asmdot", ".drwdot"
                    IsDrw3DOrPart = True
                Case Else
                    IsDrw3DOrPart = False
            End Select
            'pour Drw dwg'

            Select Case System.IO.Path.GetExtension(FilePath).ToLower
                ' VB uses the first matching Case, so ".prt" and ".asm" count as SolidWorks here.
                ' ".xml", ".htm" and ".csv" are routed to Excel.
                Case ".sldasm", ".sldprt", ".slddrw", ".drw", ".prt", ".asm"
                    TypeFileSourceEnable = DocPublicationTaskConfigData.enmTypeFileSource.SolidWorks
                Case ".xl", ".xlsx", ".xlsm", ".xlsb", ".xlam", ".xltx", ".xltm", ".xls", ".xla", ".xlt", ".xlm", ".xlw", ".htm", ".html", ".mht", ".mhtml", ".xml", ".odc", ".uxdc", ".ods", ".csv"
                    TypeFileSourceEnable = DocPublicationTaskConfigData.enmTypeFileSource.Excel
                Case ".docx", ".docm", ".dotx", ".dotm", ".doc", ".dot", ".rtf", ".txt", ".wps", ".wpd", ".log"
                    TypeFileSourceEnable = DocPublicationTaskConfigData.enmTypeFileSource.Word
                Case ".dxf", ".dwg"
                    TypeFileSourceEnable = DocPublicationTaskConfigData.enmTypeFileSource.DWG_DXF
                Case ".pptx", ".pps", ".ppsm", ".ppsx", ".ppt", ".pptm"
                    TypeFileSourceEnable = DocPublicationTaskConfigData.enmTypeFileSource.PowerPoint
                Case ".pub"
                    TypeFileSourceEnable = DocPublicationTaskConfigData.enmTypeFileSource.Publisher
                Case ".vsd", ".vss", ".vst", ".vdx", ".vsx", ".vsdx", ".vssx", ".vstx"
                    TypeFileSourceEnable = DocPublicationTaskConfigData.enmTypeFileSource.Visio
                ' A 3D extension with no family, such as ".step", is not rejected.
                ' TypeFileSourceEnable keeps its unassigned default, which then feeds the
                ' destination filter and the export Select below.
                Case Else
                    If IsDrw3DOrPart = False Then
                        GroupReportError.AddItem(FilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg082"), GetMemoryValue)
                        tmpFileAndParent.Comment += vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg082")
                        tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                        Return False
                    End If
            End Select
            'compute name and path output file

            If ComputePathTempory(fieldConverter, "|I#name|", TypeExport, pathTemp) = True Then
                ' DestinationPath and stcommentCopyFile are filled by CopyPDFToFinalyPath and then
                ' handed to WriteReportOK.
                Dim DestinationPath As String = ""
                Dim stcommentCopyFile As String = ""
                Dim lstDestinationPath As List(Of DocPublicationTaskConfigData.SettingsExportPath) = New List(Of DocPublicationTaskConfigData.SettingsExportPath)
                Dim lstExportFile As List(Of String) = New List(Of String)
                Dim typeExportSw As String = ""
                If TypeFileSourceEnable = DocPublicationTaskConfigData.enmTypeFileSource.SolidWorks Then
                    ' StListExportSW is "|"-separated, and only the text before the first space of
                    ' each entry is kept as a format key. Example: "PDF Portable|DXF Flat" yields
                    ' PDF and DXF. Every other family uses PDF alone.
                    For Each strexportFile In TaskConfigMngDocPublication.Configuration.StListExportSW.Split("|"c)
                        lstExportFile.Add(strexportFile.Split(" "c)(0))
                    Next
                Else
                    lstExportFile.Add("PDF")
                End If
                ' A destination matches when its source type is All or equals this family, and its
                ' format is "*" or one of lstExportFile. Example: for Word with {PDF}, (All,"*")
                ' and (Word,"PDF") match, while (Word,"DXF") and (Excel,"PDF") do not.
                lstDestinationPath = TaskConfigMngDocPublication.Configuration.lstExportPath.FindAll(Function(x) (x.Path_TypeSource = DocPublicationTaskConfigData.enmTypeFileSource.All Or x.Path_TypeSource = TypeFileSourceEnable) And (x.Path_TypeFormat = "*" Or lstExportFile.Contains(x.Path_TypeFormat)))
                ' With no matching destination the file is rejected before any export work starts.
                If lstDestinationPath.Count = 0 Then
                    myPDMStandard.myCAD_WriteInLog(FilePath & ":    " & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg114"))
                    GroupReportError.AddItem(FilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg114"), GetMemoryValue)
                    tmpFileAndParent.Comment += vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg114")
                    tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                    Return False
                End If
                'test type fichier source'
                'if solidworks'
                'Suivant les extensions choisir le bon logiciel'
                'Et conversion'
                Select Case TypeFileSourceEnable
                    Case DocPublicationTaskConfigData.enmTypeFileSource.DWG_DXF
                        Dim lstExportFileLie As New List(Of String)
                        Try
                            Dim outtab As New Dictionary(Of IEdmFile5, IEdmFolder5)
                            ' Referenced child files are collected as local paths for the DWG/DXF
                            ' exporter. Any exception leaves the list as far as it got, and the
                            ' export still runs.
                            myPDMStandard.mcPdm.GetChildReferencedFiles(CType(_riedmOnCmdVault, EdmVault5), Nothing, New ePDMFile(_riedmOnCmdVault, tmpFileAndParent.File, tmpFileAndParent.ParentFolder), 0, "", outtab, True)
                            For Each item As KeyValuePair(Of IEdmFile5, IEdmFolder5) In outtab
                                lstExportFileLie.Add(item.Key.GetLocalPath(item.Value.ID))
                            Next
                        Catch ex As Exception

                        End Try
                        ' Only this branch appends stCommentConvert to Comment and sets
                        ' unprocessed on failure. The Office and Visio exporters receive
                        ' tmpFileAndParent and return without that bookkeeping being done here.
                        If ExportDWG_DXF(FilePath, lstExportFileLie, pathTemp, lstGeneratedFile, GroupReportError, fieldConverter, stCommentConvert) = False Then
                            tmpFileAndParent.Comment += "<BR>" & vbTab & stCommentConvert

                            tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                            Return False
                        End If

                    Case DocPublicationTaskConfigData.enmTypeFileSource.Excel
                        If ExportExcel(tmpFileAndParent, pathTemp, lstGeneratedFile, GroupReportError) = False Then
                            Return False
                        End If
                    Case DocPublicationTaskConfigData.enmTypeFileSource.Word
                        If ExportWord(tmpFileAndParent, pathTemp, lstGeneratedFile, GroupReportError) = False Then
                            Return False
                        End If
                    Case DocPublicationTaskConfigData.enmTypeFileSource.PowerPoint
                        If ExportPowerPoint(tmpFileAndParent, pathTemp, lstGeneratedFile, GroupReportError) = False Then
                            Return False
                        End If
                    Case DocPublicationTaskConfigData.enmTypeFileSource.Publisher
                        If ExportPublisher(tmpFileAndParent, pathTemp, lstGeneratedFile, GroupReportError) = False Then
                            Return False
                        End If
                    Case DocPublicationTaskConfigData.enmTypeFileSource.Visio
                        If ExportVisio(tmpFileAndParent, pathTemp, lstGeneratedFile, GroupReportError) = False Then
                            Return False
                        End If
                    Case Else
                        ' Reached for SolidWorks and for the unassigned default; only SolidWorks
                        ' calls an exporter. typeExportSw is passed along and read again after the
                        ' export.
                        If TypeFileSourceEnable = DocPublicationTaskConfigData.enmTypeFileSource.SolidWorks Then
                            If ExportSolidWorks(tmpFileAndParent, pathTemp, lstGeneratedFile, GroupReportError, GroupReportOk, oProcessSW, fieldConverter, stCommentConvert, typeExportSw) = False Then
                                Return False
                            End If
                        End If
                End Select
                ' When the exporter produced no files, copying and WriteReportOK are skipped. Flow
                ' goes on to the eDrawings check or to the final OK report.
                If lstGeneratedFile.Count > 0 Then
                    'copy file pdf generate'
                    Dim copySuccess As Boolean
                    ' The generated files and matching destinations are handed to
                    ' CopyPDFToFinalyPath, which returns success and fills DestinationPath and
                    ' stcommentCopyFile.
                    copySuccess = CopyPDFToFinalyPath(lstGeneratedFile, lstDestinationPath, TaskConfigMngDocPublication, fieldConverter, DestinationPath, stcommentCopyFile)
                    'file copyed
                    'if success'
                    If copySuccess = True Then
                        'Write into excel file result'
                        If WriteReportOK(FilePath, tmpFileAndParent, stCommentConvert, DestinationPath, typeExportSw, stcommentCopyFile, GroupReportOk, GroupReportError) = False Then
                            ' A False from WriteReportOK ends the method before the OK row and
                            ' before any status is set here.
                            Return False
                        End If
                        GroupReportOk.AddItem(FilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg034"), stCommentConvert, GetMemoryValue)

                    Else
                        ' A failed copy is reported with the copy helper's own message rather than
                        ' stCommentConvert.
                        GroupReportError.AddItem(FilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stcommentCopyFile, GetMemoryValue)
                        tmpFileAndParent.Comment += vbCrLf & vbTab & stcommentCopyFile
                        tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                        Return False
                    End If

                End If

                'if dwg dxf then export drw'
                If IsDrw3DOrPart = True Then
                    ' Without eDrawings generation, every 3D or drawing file ends here with True.
                    If TaskConfigMngDocPublication.Configuration.blGenerateEdrawings = False Then
                        ' When typeExportSw equals the translated msg078 text, an error row is
                        ' added but Comment and Status are left unchanged. The method still
                        ' returns True.
                        If typeExportSw = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg078") Then
                            GroupReportError.AddItem(FilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg078"), GetMemoryValue)
                        Else
                            tmpFileAndParent.Comment += vbCrLf & vbTab & stCommentConvert
                            tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.conversionOK
                        End If

                        Return True
                    Else
                        'Si exportEdrawing
                        typeExportSw = ""
                        ' State from the first pass is reset. The format list is rebuilt from
                        ' StListExporteDrawings and the family is switched to eDrawings, so the
                        ' same filter now selects destinations typed eDrawings or All.
                        lstDestinationPath = Nothing
                        lstGeneratedFile.Clear()
                        TypeFileSourceEnable = DocPublicationTaskConfigData.enmTypeFileSource.eDrawings
                        lstExportFile.Clear()
                        For Each strexportFile In TaskConfigMngDocPublication.Configuration.StListExporteDrawings.Split("|"c)
                            lstExportFile.Add(strexportFile.Split(" "c)(0))
                        Next

                        lstDestinationPath = TaskConfigMngDocPublication.Configuration.lstExportPath.FindAll(Function(x) (x.Path_TypeSource = DocPublicationTaskConfigData.enmTypeFileSource.All Or x.Path_TypeSource = TypeFileSourceEnable) And (x.Path_TypeFormat = "*" Or lstExportFile.Contains(x.Path_TypeFormat)))
                        If lstDestinationPath.Count = 0 Then
                            myPDMStandard.myCAD_WriteInLog(FilePath & ":    " & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg114"))
                            GroupReportError.AddItem(FilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg114"), GetMemoryValue)
                            tmpFileAndParent.Comment += vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg114")
                            tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                            Return False
                        End If

                        ' A False from the eDrawings exporter returns at once; Comment and Status
                        ' are left to that routine.
                        If Not Exportedrawings(tmpFileAndParent, lstExportFile, pathTemp, lstGeneratedFile, GroupReportError, GroupReportOk, oProcesseDRW, fieldConverter, stCommentConvert) Then
                            Return False
                        End If
                        ' If the eDrawings pass produced nothing, True is returned with Comment
                        ' and Status as the earlier steps left them.
                        If lstGeneratedFile.Count = 0 Then
                            Return True
                        End If

                        Dim copySuccess As Boolean
                        'copy file pdf generate'
                        copySuccess = CopyPDFToFinalyPath(lstGeneratedFile, lstDestinationPath, TaskConfigMngDocPublication, fieldConverter, DestinationPath, stcommentCopyFile)
                        If copySuccess = True Then
                            If WriteReportOK(FilePath, tmpFileAndParent, stCommentConvert, DestinationPath, typeExportSw, stcommentCopyFile, GroupReportOk, GroupReportError) = False Then
                                Return False
                            End If
                            GroupReportOk.AddItem(FilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg034"), stCommentConvert, GetMemoryValue)

                            ' If the first pass also copied files, this file now has two OK rows,
                            ' one from each pass.
                            tmpFileAndParent.Comment += "<BR>" & vbTab & stCommentConvert

                            tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.conversionOK

                        Else
                            GroupReportError.AddItem(FilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), stcommentCopyFile, GetMemoryValue)
                            tmpFileAndParent.Comment += vbCrLf & vbTab & stcommentCopyFile
                            tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                            Return False
                        End If
                    End If
                Else
                    ' Non-3D families end here with an OK row and conversionOK even when
                    ' lstGeneratedFile was empty. A file whose copy already succeeded above gets
                    ' its second OK row here.
                    GroupReportOk.AddItem(FilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg034"), stCommentConvert, GetMemoryValue)

                    tmpFileAndParent.Comment += "<BR>" & vbTab & stCommentConvert

                    tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.conversionOK
                End If
                Return True
            Else
                ' ComputePathTempory failed, so no export was attempted and the file is reported
                ' with msg036.
                GroupReportError.AddItem(FilePath, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg036"), GetMemoryValue)
                tmpFileAndParent.Comment += vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg036")
                tmpFileAndParent.Status = clPDM.StatusTaskPropertiesFiles.unprocessed
                Return False
            End If
        Catch ex As Exception
            ' Any unexpected exception is logged together with the Err object, and the function
            ' returns False. Status keeps its last value and stCommentConvert keeps what it had
            ' gathered.
            myPDMStandard.myCAD_WriteInLog("Error in GenerateDoc")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            ConverteFile = False
        End Try

    End Function
End Class
End Namespace

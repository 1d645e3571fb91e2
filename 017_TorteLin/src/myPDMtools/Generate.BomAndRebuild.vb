' Implements five add-in commands: an advanced bill-of-materials window, queuing files for a
' PDMRebuild run, editing that queue, running the queue as a vault task, and launching
' DataRecovery.exe. Each command builds its own Standard helper, loads the same translation XML
' and opens a log when the options ask for one; three of them also check registration before
' acting. The rebuild queue is the PDMRebuild_ListFile of an options object that is loaded from
' and saved to the vault. AddDocumentToPDMRRebuild and ManagementListPDMRebuild hand updated
' options back through ByRef, while processTaskPDMRebuild empties and saves the stored queue
' before rebuilding and then re-queues what WorkRebuild returns. Interactive commands log errors
' and rethrow them with a translated message; the task path logs them and returns False.
Imports System.IO.Compression
Imports myPDMStandard2013
Imports Microsoft.Win32
Imports EPDM.Interop
Imports EPDM.Interop.epdm
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.IO
Imports TorteLin.myPDMtools
Imports myPDMStandard2013.myPDMtools
Imports System.Diagnostics
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports TorteLin.PDMSearch
Imports TorteLin.PDMReport
Imports TorteLin.PDMRebuild
Imports TorteLin.AdvancedBom


Namespace myPDMtools
Partial Public Class Generate
    Implements EPDM.Interop.epdm.IEdmAddIn5
#Region "Variables"
#End Region
#Region "Avanced BOM"
        ''' <summary>
        ''' Opens the advanced BOM form for the first selected assembly and returns it. Returns
        ''' Nothing when registration fails, a selection is not an assembly, the forced login fails
        ''' or no selection resolves to both a file and a folder.
        ''' </summary>
        Private Function ShowAdvancedBOM(ByVal vPpoData As System.Array, ByVal _riedmGlobalVault As EdmVault5, ByRef Options_myPDMtools As myPDMtools_SaveLoadOptions(Of TaskConfigData), ByVal stPathExeToExport As String) As NomenclatureForm
            Dim Std As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", Options_myPDMtools.Configuration.General_Language, "")
            Dim subMain As NomenclatureForm

            Try

                Call Std.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
                Dim ePDMMgr As New ePDMManagement(_riedmGlobalVault)

                If Options_myPDMtools.Configuration.General_CreateLog Then
                    Std.oLogFile = Std.CreateLogFile("AdvancedBOM", Options_myPDMtools.Configuration.General_Pathlog, Options_myPDMtools.Configuration.General_DayLogKeep)
                End If

                ' The interactive commands pass True as the second argument here, while the
                ' background task passes False.
                If CheckRegistration(_riedmGlobalVault, True, Std) = False Then
                    Return Nothing
                End If

                Std.mcmyCAD.SendStat(_riedmGlobalVault, "AdvancedBOM", "myPDMtools")

                ' Selections are handled in turn, but the first one that resolves to a file and a
                ' folder returns the form, so any later selections are not processed.
                For Each poData As EdmCmdData In vPpoData
                    Dim LstSWModel As New List(Of ePDMSWModel)
                    Dim LstSWDoc As New List(Of ePDMSWDoc)
                    Dim ePDMFile As ePDMFile = ePDMMgr.GetePDMFileFromCommandData(EdmCmdType.EdmCmd_Menu, poData)
                    Dim oPDM As ePDMSWModel

                    ' The test is a substring match on the whole uppercased path. For example,
                    ' C:\Vault\Frame.SLDASM passes, and C:\Vault\Plate.SLDPRT ends the whole
                    ' command with a warning even if other selections are assemblies.
                    If ePDMFile.FullPath.ToUpper.Contains("ASM") = False Then
                        MessageBox.Show(Std.mcmyCAD.Traduction2("myPDMtools.msg016"), "AdvancedBom", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                        Return Nothing
                    End If

                    ' When this option is set, the file is reopened through a second vault session
                    ' logged in with the configured account, so the model and BOM calls below run
                    ' under that account.
                    If Options_myPDMtools.Configuration.AdvancedBom_ForceUser Then 'force user
                        ' The local path comes from the current session so that the second session
                        ' can find the same file by path. GetFileFromPath fills EdmFolder through
                        ' its ByRef argument.
                        Dim stWorkLocalFolder As String = ePDMFile.File.GetLocalPath(ePDMFile.ParentFolder.ID)
                        Dim EdmVault As IEdmVault10 = New EdmVault5Class
                        Dim EdmFolder As IEdmFolder5
                        Dim EdmFile As IEdmFile5
                        EdmFolder = Nothing
                        Try
                            EdmVault.Login(Options_myPDMtools.Configuration.AdvancedBom_NameUser, Options_myPDMtools.Configuration.AdvancedBom_PassUser, _riedmGlobalVault.Name)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "AdvancedBOM", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                            ' Exit Function returns Nothing, the same result as the other early
                            ' exits.
                            Exit Function
                        End Try
                        EdmFile = EdmVault.GetFileFromPath(stWorkLocalFolder, EdmFolder)
                        ePDMFile = New ePDMFile(EdmVault, EdmFile, EdmFolder)
                    End If

                    ' If either object is missing, this selection is skipped and the loop moves on
                    ' to the next one.
                    If Not ePDMFile.File Is Nothing AndAlso Not ePDMFile.ParentFolder Is Nothing Then
                        subMain = New NomenclatureForm(Options_myPDMtools, stPathExeToExport, Std)
                        ' The model receives the form's progress bar, so the form has to be
                        ' created before the model.
                        oPDM = New ePDMSWModel(ePDMFile.riedmVault, ePDMFile.File, ePDMFile.ParentFolder, Options_myPDMtools.Configuration.AdvancedBOM_PDFName, Options_myPDMtools.Configuration.AdvancedBOM_PDFFolder, subMain.swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, Std)
                        Dim mgrConfigs As IEdmBomMgr = oPDM.riedmVault.CreateUtility(EdmUtility.EdmUtil_BomMgr)
                        Dim BomLayouts() As EdmBomLayout = Nothing
                        ' BomLayouts starts as Nothing and is filled through the ByRef argument.
                        mgrConfigs.GetBomLayouts(BomLayouts)
                        Dim edmStrLstConfig As EdmStrLst5
                        edmStrLstConfig = oPDM.File.GetConfigurations()

                        ' The layouts and configurations of the resolved file are passed to the
                        ' form before Show, so the form opens already populated.
                        subMain.LoadData(oPDM, edmStrLstConfig, BomLayouts)
                        subMain.VersionmyPDMtools = "2025 SP1.1"
                        subMain.Show()
                        Return subMain

                    End If
                Next
            Catch ex As Exception
                Std.myCAD_WriteInLog("error in StartDataRecovery")
                Std.myCAD_WriteErrInLog(ex, Err)
                ' The original exception is kept as InnerException under the translated message
                ' shown to the user.
                Throw New Exception(Std.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
            End Try

            ' Reached when the selection is empty or when no selection resolved to both a file and
            ' a folder.
            Return Nothing
        End Function
#End Region
#Region "PDMRebuild"
    ''' <summary>
    ''' Collects the SolidWorks files among the selected items, queues them through ClPDMrebuild and
    ''' merges the entries it returns into the rebuild list of freshly reloaded options. Returns
    ''' False when no item qualified. When blCheckFolder is set, an item only counts if its
    ''' vault-relative path is in IdFolder; when blCheckFolder is set and IdFolder is Nothing,
    ''' nothing is queued.
    ''' </summary>
    Private Function AddDocumentToPDMRRebuild(ByVal vPpoData As System.Array, ByVal _riedmGlobalVault As EdmVault5, ByRef Options_myPDMtools As myPDMtools_SaveLoadOptions(Of TaskConfigData), Optional ByVal blCheckFolder As Boolean = False, Optional ByVal IdFolder As List(Of String) = Nothing) As Boolean
        Dim std As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", Options_myPDMtools.Configuration.General_Language, "")
        Try
            std.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
            If Options_myPDMtools.Configuration.General_CreateLog Then
                std.oLogFile = std.CreateLogFile("PDMRRebuild-AddDocument", Options_myPDMtools.Configuration.General_Pathlog, Options_myPDMtools.Configuration.General_DayLogKeep)
            End If

            Dim vPpolFileData As New List(Of ePDMFile)
            ' The vault root path is stripped from each item path further down, so the folder
            ' check works on vault-relative paths.
            Dim PathroodVault As String = _riedmGlobalVault.RootFolder.LocalPath

            For Each poData As EdmCmdData In vPpoData   'parcourt les résultats

                Dim lngFolderID As Long
                Dim lngFileID As Long
                Dim oFile As IEdmFile5 = Nothing
                Dim oFolder As IEdmFolder5 = Nothing

                Dim NameFile As String = poData.mbsStrData1
                lngFileID = poData.mlObjectID1
                ' The folder ID is taken from mlObjectID2, with mlObjectID3 as the fallback when
                ' mlObjectID2 is zero.
                If poData.mlObjectID2 <> 0 Then
                    lngFolderID = poData.mlObjectID2
                Else
                    lngFolderID = poData.mlObjectID3
                End If

                ' A zero ID leaves the object as Nothing, and the test below then skips the item.
                If lngFileID <> 0 Then
                    oFile = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_File, lngFileID)
                Else
                    oFile = Nothing
                End If

                If lngFolderID <> 0 Then
                    oFolder = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, lngFolderID)
                Else
                    oFolder = Nothing
                End If

                If Not oFile Is Nothing AndAlso Not oFolder Is Nothing AndAlso Not oFile Is Nothing Then

                    If blCheckFolder Then
                        If Not IdFolder Is Nothing Then
                            ' Example: a root of C:\Vault and an mbsStrData1 of
                            ' C:\Vault\Projects\A give \Projects\A, which has to appear exactly in
                            ' IdFolder. Both Replace and Find compare case-sensitively here.
                            Dim FolderName As String = Replace(NameFile, PathroodVault, "")
                            Dim ii As String = IdFolder.Find(Function(s) s = FolderName)

                            ' Find returns Nothing when there is no match, and VB compares Nothing
                            ' as equal to "", so only an entry that was found passes this test.
                            If ii <> "" Then
                                If IsSolidWorksfile(oFile.Name) Then
                                    vPpolFileData.Add(New ePDMFile(_riedmGlobalVault, oFile, oFolder))
                                End If
                            End If
                        End If
                    Else
                        If IsSolidWorksfile(oFile.Name) Then
                            vPpolFileData.Add(New ePDMFile(_riedmGlobalVault, oFile, oFolder))
                        End If
                    End If
                End If
            Next
            If vPpolFileData.Count <> 0 Then
                Dim oRebuild As New PDMRebuild.ClPDMrebuild(_riedmGlobalVault, std, Options_myPDMtools)
                Dim stMessCant As String = ""
                Dim mUser As IEdmUser5 = CType(_riedmGlobalVault, IEdmUserMgr5).GetLoggedInUser
                ' AddFileToRebuild receives the logged-in user's name, and the entries it returns
                ' are merged into the stored queue below.
                Dim nosave As List(Of TaskConfigData.EPMRebuildFileList) = oRebuild.AddFileToRebuild(vPpolFileData, 0, stMessCant, mUser.Name)
                ' The caller's options are replaced through ByRef with a fresh load from the
                ' vault, so the merge starts from the stored queue rather than from the copy that
                ' was passed in.
                Options_myPDMtools = Nothing
                Options_myPDMtools = OptionsmPDMtools.LoadmyPDMtoolsOptions(_riedmGlobalVault, 2025)
                Dim lstEPMrebuild As List(Of TaskConfigData.EPMRebuildFileList) = Options_myPDMtools.Configuration.PDMRebuild_ListFile
                ' A stored queue that is missing is treated as an empty one.
                If lstEPMrebuild Is Nothing Then lstEPMrebuild = New List(Of TaskConfigData.EPMRebuildFileList)
                If Not nosave Is Nothing AndAlso nosave.Count > 0 Then
                    ' addFileToList skips IDs that are already present, so selecting a queued file
                    ' again does not add a duplicate.
                    nosave.ForEach(Sub(item)
                                       Me.addFileToList(item, lstEPMrebuild)
                                   End Sub)
                End If
                ' The merged list is set on the reloaded options, which the caller now holds; this
                ' method writes nothing to the vault.
                Options_myPDMtools.Configuration.PDMRebuild_ListFile = lstEPMrebuild
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            std.myCAD_WriteInLog("error in StartDataRecovery")
            std.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(std.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            ' The Finally block closes std on every path, including the rethrow above.
            If Not std Is Nothing Then
                std.Close()
                std = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Matches on the uppercased extension. For example, Frame.sldasm gives .SLDASM and returns
    ''' True. A Nothing name throws in ToUpper, and the Catch turns that into False.
    ''' </summary>
    Private Function IsSolidWorksfile(ByVal stPathName As String) As Boolean
        Try

            Select Case IO.Path.GetExtension(stPathName.ToUpper)
                Case ".SLDPRT", ".ASMDOT", ".PRTDOT", ".SLDLFP", ".SLDASM", ".SLDDRW", ".DRWDOT"
                    Return True
                Case Else
                    Return False
            End Select


        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Tells whether stPathPDMFolder starts with the vault-relative path of folder IDFolder.
    ''' Example: a root of C:\Vault and a folder C:\Vault\Projects give \Projects; \Projects\A
    ''' starts with it, so the result is True. A folder that cannot be found gives False.
    ''' </summary>
    Private Function IsContainFolder(ByVal IDFolder As String, ByVal stPathPDMFolder As String, ByVal ovault As EdmVault5) As Boolean
        Dim ofolder As EPDM.Interop.epdm.IEdmFolder5 = ovault.GetObject(EdmObjectType.EdmObject_Folder, IDFolder)
        If Not ofolder Is Nothing Then
            Dim stPath As String = Replace(ofolder.LocalPath, ovault.RootFolder.LocalPath, "")
            ' Left returns the whole string when stPathPDMFolder is shorter than stPath, so in
            ' that case a match happens only if the two are equal.
            If stPath = Left(stPathPDMFolder, stPath.Length) Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Adds item only when no entry with the same EpdmFileID exists, and always returns True. Only
    ''' the contents of the ByRef list change.
    ''' </summary>
    Private Function addFileToList(ByVal item As TaskConfigData.EPMRebuildFileList, ByRef List As List(Of TaskConfigData.EPMRebuildFileList)) As Boolean
        If List.Find(Function(s) s.EpdmFileID = item.EpdmFileID) Is Nothing Then
            List.Add(item)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Lets the user view and edit the rebuild queue and stores the result on the ByRef options;
    ''' nothing is written to the vault here.
    ''' </summary>
    Private Function ManagementListPDMRebuild(ByVal vPpoData As System.Array, ByVal _riedmGlobalVault As EdmVault5, ByRef Options_myPDMtools As myPDMtools_SaveLoadOptions(Of TaskConfigData)) As Boolean
        Dim std As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", Options_myPDMtools.Configuration.General_Language, "")
        Try
            std.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
            If Options_myPDMtools.Configuration.General_CreateLog Then
                std.oLogFile = std.CreateLogFile("PDMRRebuild-ManagementList", Options_myPDMtools.Configuration.General_Pathlog, Options_myPDMtools.Configuration.General_DayLogKeep)
            End If

            Dim oRebuild As New PDMRebuild.ClPDMrebuild(_riedmGlobalVault, std, Options_myPDMtools)
            Dim mUser As IEdmUser5 = CType(_riedmGlobalVault, IEdmUserMgr5).GetLoggedInUser

            Dim olst As List(Of TaskConfigData.EPMRebuildFileList) = Options_myPDMtools.Configuration.PDMRebuild_ListFile
            ' The list returned by ShowAndModifyList replaces the stored queue as a whole.
            Dim newlst As List(Of TaskConfigData.EPMRebuildFileList) = oRebuild.ShowAndModifyList(olst)
            Options_myPDMtools.Configuration.PDMRebuild_ListFile = newlst
            Return True
        Catch ex As Exception
            std.myCAD_WriteInLog("error in ManagementListPDMRebuild")
            std.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(std.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            If Not std Is Nothing Then
                std.Close()
                std = Nothing
            End If
        End Try

    End Function
    ''' <summary>
    ''' Runs the queued rebuild as a vault task. The queue is copied out, cleared in the stored
    ''' options and rebuilt; any entries WorkRebuild returns are appended to a fresh load of the
    ''' options and saved, so they stay queued for the next run. The task status, the log text and
    ''' the report path are written to riedmtiTaskInstance.
    ''' </summary>
    Private Function processTaskPDMRebuild(ByVal _iedmOnCmdVault As EdmVault5, v_ppoData As Array, ByRef Options_General As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of TaskConfigData), ByVal msbComment As String, ByVal riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance, ByVal _rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of TaskConfigData)) As Boolean
        Dim std As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", Options_General.Configuration.General_Language, "PDMRebuild 2025")
        std.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
        If Options_General.Configuration.General_CreateLog Then std.oLogFile = std.CreateLogFile("PDMRebuild-Task", Options_General.Configuration.General_Pathlog, Options_General.Configuration.General_DayLogKeep)

        std.myCAD_WriteInLog("myPDMtools 2025 SP1.1 - " & 20250603)
        std.myCAD_WriteInLog("----------------------------------------------")

        Try

            ' When registration fails, the log is attached to the task and the task is marked
            ' failed before returning.
            If CheckRegistration(_riedmGlobalVault, False, std) = False Then
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", std.GetLogString)
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, , std.mcmyCAD.Traduction2("myPDMtools.msg006"), , std.mcmyCAD.Traduction2("myPDMtools.msg006"))
                Return False
            End If

            ' An empty queue returns True without setting a task status or storing a log.
            If Options_General.Configuration.PDMRebuild_ListFile.Count = 0 Then Return True

            std.mcmyCAD.SendStat(_riedmGlobalVault, "PDMRebuild", "myPDMtools")

            ' The entries are copied into a separate list because Clear below empties the stored
            ' list, and the copy is what gets rebuilt.
            Dim VPOdataFinal As New List(Of TaskConfigData.EPMRebuildFileList)
            For Each item As TaskConfigData.EPMRebuildFileList In Options_General.Configuration.PDMRebuild_ListFile
                VPOdataFinal.Add(item)
            Next
            Options_General.Configuration.PDMRebuild_ListFile.Clear()
            Dim stCfgSave As String = ""
            ' The emptied queue is saved before the rebuild starts, so files queued by others
            ' while the task runs stay in the vault and are not overwritten by this run's copy.
            Options_General.SaveConfigurationToConfigString(stCfgSave)
            OptionsmPDMtools.SavemyPDMtoolsOptions(_riedmGlobalVault, 2025, stCfgSave)
            If Options_General.Configuration.General_DisableNotify = False Then NotifyStatus("PDMRebuild", std.mcmyCAD.Traduction2("myPDMtools.msg001-1"))
            Dim stMessage As String = ""
            Dim stPathReport As String = ""

            Dim oRebuild As New PDMRebuild.ClPDMrebuild(_iedmOnCmdVault, std, Options_General, _rtcmTaskConfigMng)

            ' stPathReport goes in empty and is stored as the task's report value afterwards.
            Dim nochange As List(Of TaskConfigData.EPMRebuildFileList) = oRebuild.WorkRebuild(VPOdataFinal, 0, stMessage, Options_General.Configuration.PDMRebuild_Comment, Options_General.Configuration.General_PathReport, stPathReport)
            ' Returned entries are treated as unfinished: they are re-queued and the task ends as
            ' DoneFailed. Example: with 10 queued and 2 returned, the stored queue gains those 2
            ' on top of anything added in the meantime.
            If nochange.Count <> 0 Then
                ' The options are reloaded rather than reusing Options_General, which keeps
                ' entries other users queued during the run.
                Dim LastOptions As myPDMtools_SaveLoadOptions(Of TaskConfigData) = OptionsmPDMtools.LoadmyPDMtoolsOptions(_riedmGlobalVault, 2025)
                LastOptions.Configuration.PDMRebuild_ListFile.AddRange(nochange)
                ' stCfgSave is reused to hold the newly serialized configuration.
                LastOptions.SaveConfigurationToConfigString(stCfgSave)
                OptionsmPDMtools.SavemyPDMtoolsOptions(_riedmGlobalVault, 2025, stCfgSave)
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", std.GetLogString)
                riedmtiTaskInstance.SetValEx("myPDMtools-Report", stPathReport)
                ' The detail text turns CRLF into <BR> for display.
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, , std.mcmyCAD.Traduction2("myPDMtools.msg017"), , std.GetLogString.Replace(vbCrLf, "<BR>"))
            Else
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", std.GetLogString)
                riedmtiTaskInstance.SetValEx("myPDMtools-Report", stPathReport)
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneOK, , std.mcmyCAD.Traduction2("myPDMtools.msg018"), , std.GetLogString.Replace(vbCrLf, "<BR>"))
            End If
            If Options_General.Configuration.General_DisableNotify = False Then NotifyStatus("PDMRebuild", std.mcmyCAD.Traduction2("myPDMtools.msg001-2"))

            oRebuild.Dispose()
            Return True
        Catch ex As Exception
            std.myCAD_WriteInLog("Erreur dans processTaskPDMRebuild")
            std.myCAD_WriteErrInLog(ex, Err)
            ' Unlike the interactive commands, the task does not rethrow: it logs the error and
            ' returns False without setting a task status.
            Return False
        Finally
            If Not std Is Nothing Then
                std.Close()
                std = Nothing
            End If
        End Try

    End Function
#End Region
#Region "Data Revover"
    ''' <summary>
    ''' Launches DataRecovery.exe from stPathDll when the logged-in user is named admin, in any
    ''' case, or belongs to a group listed in DataRecovery_AccessOptions. Any other user gets a
    ''' warning instead.
    ''' </summary>
    Private Sub StartDataRecovery(ByVal vPpoData As System.Array, ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of TaskConfigData), ByVal poCmd As EPDM.Interop.epdm.EdmCmd, ByVal stPathDll As String)
        Dim std As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language, "")
        std.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

        If _rcmConfigManagement.Configuration.General_CreateLog Then
            std.CreateLogFile("DataRecovery", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)
        End If

        Try

            If CheckRegistration(_riedmGlobalVault, True, std) = False Then
                Return
            End If

            Dim AccessOK As Boolean = False
            ' The logged-in user is cast to IEdmUser8 so that GetGroupMemberships can be called on
            ' it.
            Dim CurUser As IEdmUser8 = CType(_riedmGlobalVault, IEdmUserMgr5).GetLoggedInUser
            If CurUser.Name.ToLower = "admin" Then
                AccessOK = True
            Else
                'Controle groupe 
                If Not _rcmConfigManagement.Configuration.DataRecovery_AccessOptions Is Nothing Then
                    If AccessOK = False Then
                        Dim stgroup As String = _rcmConfigManagement.Configuration.DataRecovery_AccessOptions
                        Dim PDMgroup As New List(Of String)
                        Dim oArray As Object() = Nothing
                        CurUser.GetGroupMemberships(oArray)
                        ' oArray is filled ByRef with group objects, and each group's ID is
                        ' collected before matching.
                        For i As Integer = LBound(oArray) To UBound(oArray)
                            Dim oGroup As IEdmUserGroup7 = CType(oArray(i), IEdmUserGroup7)
                            PDMgroup.Add(oGroup.ID)
                        Next
                        ' Once any group matches, AccessOK stays True; the loop keeps running but
                        ' never sets it back to False.
                        If PDMgroup.Count > 0 Then
                            For Each st As String In PDMgroup
                                ' Each group ID is tested as a whole number in the stored access
                                ' string. Example: ID 12 matches "3;12;40", ID 1 does not.
                                If AccessListsGroup(stgroup, st) Then
                                    AccessOK = True
                                End If
                            Next
                        End If
                    End If
                Else
                    ' When no access setting is stored, only the admin account gets through.
                    AccessOK = False
                End If
            End If
            If AccessOK Then
                Dim pProcess As New Process
                Dim spath As String = IO.Path.Combine(stPathDll, "DataRecovery.exe")
                pProcess.StartInfo.FileName = spath
                ' Example arguments: View:="Vault1" Login:="user1" language:= followed by the
                ' configured language in quotes.
                pProcess.StartInfo.Arguments = String.Format("View:=""{0}"" Login:=""{1}"" language:=""{2}""", _riedmGlobalVault.Name, CurUser.Name, _rcmConfigManagement.Configuration.General_Language)
                ' Start returns without waiting for the executable to exit.
                pProcess.Start()
            Else
                MessageBox.Show(std.mcmyCAD.Traduction2("PDMProperties.msg001"), "DataRecovery", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            std.myCAD_WriteInLog("error in StartDataRecovery")
            std.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(std.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            If Not std Is Nothing Then
                std.Close()
                std = Nothing
            End If
        End Try
    End Sub
#End Region
End Class
End Namespace

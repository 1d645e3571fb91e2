' Handles this vault add-in's menu commands, data-card actions and options dialog. SendMenuPDM
' dispatches on the command ID held in the _redmCmd field. For IDs 11 to 8000 it loads the stored
' options under the name "2025", runs the matching feature handler, and saves the options back
' only when that handler returns True. ShowOptions checks registration and group access, snapshots
' the current feature settings, and shows the options form. After OK it saves the edited options,
' writes a timestamped backup, and may offer to restart Explorer. launchmyPDMtoolsOptions prefers
' an external settings program and falls back to ShowOptions. Several branches share the fields
' _riedmGlobalVault and stPathInstallPDM.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports MainMenu = TorteLin.MenuManagement.MainMenu
Imports System.IO
Imports myPDMStandard2013.DataRecovery
Imports myPDMStandard2013.PDMReport
Imports myPDMStandard2013.DocumentRevision
Imports TorteLin.StartAdvancedBOM
Imports myPDMStandard2013.PDMDynamicList
Imports myPDMStandard2013.PDMSearch
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMCheck
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.DragToPDM
Imports myPDMStandard2013.SerialNumber
Imports myPDMStandard2013.PDMOutsourcing
Imports myPDMStandard2013.DocBundle
Imports TorteLin.PDMPublish
Imports myPDMStandard2013.Start
Imports myPDMStandard2013.ePDMCore.Library
Imports Talsaro.ePDMCore.Library

Namespace myPDMtools
    Partial Public Class Generate
        Implements IEdmAddIn5

#Region "Variables"

#End Region

#Region "Card actions"
        ''' <summary>
        ''' Builds the card-action command list and a CardActionsModel over the vault, passes the 0
        ''' argument as given, then runs the commands with the command, its data entries and
        ''' mpoExtra. Any exception is only logged through _myPDMStandard and never reaches the
        ''' caller, so _myPDMStandard must not be Nothing.
        ''' </summary>
        Private Function StartCardAction(poCmd As EdmCmd, ppoData() As EdmCmdData, _myPDMStandard As myPDMStandard2013.Standard, stPathDll As String, _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)) As Object
            Try
                Dim cardActionsCommands As List(Of CardActions.ICardActionsCommand) = MPT_Global.InitializeCardActionsCommands()
                Dim mpoVaultEpdm As IEdmVault5 = CType(poCmd.mpoVault, IEdmVault5)
                Dim crad = New CardActions.CardActionsModel(mpoVaultEpdm, _myPDMStandard, _rcmConfigManagement, cardActionsCommands, 0)
                crad.RunCommands(poCmd, ppoData, poCmd.mpoExtra)
            Catch ex As Exception
                _myPDMStandard.myCAD_WriteInLog("error in CardActions")
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try
        End Function


#End Region

#Region "Add-in install"

        ''' <summary>
        ''' Walks the command data and lets only the first entry whose two object IDs are both
        ''' nonzero decide the result. If no entry qualifies, the loop ends without a Return and the
        ''' function yields the Boolean default, False.
        ''' </summary>
        Private Function IsInstallFilemyPDMtools(mpoVault As IEdmVault5, path As String, ppoData() As EdmCmdData) As Boolean
            For Each ed In ppoData
                Dim poFolderid As Long
                Dim ObjectID2 As Long

                poFolderid = ed.mlObjectID1
                ObjectID2 = ed.mlObjectID2

                ' An entry with a zero ID on either side is skipped instead of being resolved as a
                ' folder.
                If poFolderid <> 0 AndAlso ObjectID2 <> 0 Then

                    ' mlObjectID2 is resolved as a folder and its local path compared without
                    ' regard to case, so "C:\Vault\Tools" matches "c:\vault\tools". The first
                    ' qualifying entry returns True or False at once, and later entries are never
                    ' checked.
                    If CType(mpoVault.GetObject(EdmObjectType.EdmObject_Folder, ObjectID2), IEdmFolder5).LocalPath.ToLower() = path.ToLower() Then
                        Return True
                    Else

                        Return False

                    End If
                End If
            Next


        End Function
#Region "Install Addins"
        ''' <summary>
        ''' Builds a Standard in the vault's language, loads the localized message file, and asks a
        ''' yes/no question. Only on Yes does it show the "Update" help page and restart Explorer to
        ''' open the install path.
        ''' </summary>
        Private Sub InstallAddinsOutOf(_riedmOnCmdVault As IEdmVault10)
            Dim VaultName As String = _riedmOnCmdVault.Name
            Dim lngLCID As Integer
            ' The vault Language value is mapped to the index the Standard constructor takes. For
            ' example, 19 gives 2 and 21 gives 4, and any value not listed gives 1, the same as 9.
            Select Case _riedmOnCmdVault.Language
                Case 19
                    lngLCID = 2
                Case 9
                    lngLCID = 1
                Case 12
                    lngLCID = 0
                Case 4
                    lngLCID = 3
                Case 21
                    lngLCID = 4

                Case Else
                    lngLCID = 1
            End Select
            Dim _myPDMStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", lngLCID, "")
            ' The message file must be loaded before Traduction2 is called, or the msg046 lookup
            ' below has no text source.
            _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
            Dim val As DialogResult = MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg046"), "myPDMtools", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If val = DialogResult.Yes Then
                _myPDMStandard.mcmyCAD.ShowHelp("", "Update")
                _myPDMStandard.mcStandard.RestartExp_myPDMtools_AndOpen(stPathInstallPDM)
            End If

        End Sub

#End Region
#End Region

#Region "myPDMtoolsMenu"


#Region "Menu commands"
        ''' <summary>
        ''' Menu entry point. The command ID is read from the _redmCmd field, not from poCmd, so
        ''' that field must already hold the current command. Any exception from any branch ends in
        ''' the single Catch at the bottom.
        ''' </summary>
        Private Sub SendMenuPDM(ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, _riedmOnCmdVault As IEdmVault11)
            Try
                Dim name As String = "2025"


                Select Case _redmCmd.mlCmdID

                    Case 1 'CONFIGURER myPDMtools

                    Case 1000 'Ajouter une tache PDM
                        ' Opens the options editor, either the external settings program or the
                        ' in-process dialog, for the vault that raised the command.
                        launchmyPDMtoolsOptions(poCmd.mpoVault, poCmd.mlParentWnd, stPathInstallPDM)

                    Case 999
                        OptionsmPDMtools.GetLocalInstallationFolder(_riedmGlobalVault, True)
                    Case 10
                        ' The language argument is left out here, so the constructor's default is
                        ' used. This differs from the other branches, which take the language from
                        ' the loaded options.
                        Dim _myPDMStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", , "")
                        _myPDMStandard.mcmyCAD.RegistrationsPDM("myPDMtools", "myPDMtools", "2025", _riedmOnCmdVault.Name, _riedmOnCmdVault, myPDMStandard2013.clmyCAD.enmShowRegistration.WithOK)

                    ' Every ID in this range loads the options from the vault under the fixed name
                    ' first, including IDs that match no inner case. Those IDs load, change
                    ' nothing, and release the options.
                    Case 11 To 8000
                        Dim _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
                        Dim isSaveconfig As Boolean = False
                        _rcmConfigManagement = OptionsmPDMtools.LoadmyPDMtoolsOptions(poCmd.mpoVault, name)
                        ' Select Case takes the first matching Case, so ID 79 goes to the
                        ' serial-number branch "49 To 79" and never to the report branch "79 To
                        ' 199".
                        Select Case _redmCmd.mlCmdID
                            Case 11 'Advanced BOM
                                StartAdvancedBOM(ppoData, poCmd.mpoVault, _rcmConfigManagement, stPathInstallPDM)


                            Case 12 ' Add file to PDMRebuild
                                isSaveconfig = AddDocumentToPDMRRebuild(ppoData, poCmd.mpoVault, _rcmConfigManagement, False, Nothing)


                            Case 13 ' Management List PDMrebuild
                                isSaveconfig = ManagementListPDMRebuild(ppoData, poCmd.mpoVault, _rcmConfigManagement)


                            Case 14 'Search


                                ShowPDMSearch(ppoData, _rcmConfigManagement, poCmd, _redmCmd.mlCmdID)

                            Case 15 'Check

                                isSaveconfig = ShowPDMCheck(ppoData, _rcmConfigManagement, poCmd)


                            Case 16 ' Copie File Link


                                isSaveconfig = WorkCopyLink(ppoData, _rcmConfigManagement, poCmd)

                            Case 17 'LockFileIni


                            Case 18 'PDMPropeties
                                StartPDMProperties(ppoData, _rcmConfigManagement, poCmd, stPathInstallPDM)

                            Case 19 'DataRecovery


                                StartDataRecovery(ppoData, _rcmConfigManagement, poCmd, stPathInstallPDM)


                            Case 21
                                StartPDMViewer(ppoData, _rcmConfigManagement, poCmd, stPathInstallPDM)


                            Case 22, 23
                                ' Both IDs go to one handler, which receives the command ID to
                                ' tell them apart.
                                StartRangeCounter(_rcmConfigManagement, _redmCmd.mlCmdID)

                            Case 24 ' Renseigner les props de la carte via la gestiondes apparences

                                StartPdmPropertiesCard(ppoData, _rcmConfigManagement, poCmd, stPathInstallPDM)

                            Case 25

                                StartDragToPDm(_rcmConfigManagement, stPathInstallPDM, poCmd.mpoVault)


                            Case 26
                                StartPDMOutsourcing(_rcmConfigManagement, stPathInstallPDM, poCmd.mpoVault, poCmd, ppoData)


                            Case 30, 31
                                ' Each branch below creates its own Standard in the configured
                                ' language, because the options are only known after loading.
                                Dim _myPDMStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language, "")
                                _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
                                Dim _rdmMng As New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMManagement(_riedmGlobalVault)
                                ' A log file is attached only when logging is enabled, with the
                                ' folder and retention days taken from the same configuration.
                                If _rcmConfigManagement.Configuration.General_CreateLog = True Then _myPDMStandard.oLogFile = _myPDMStandard.CreateLogFile("myPDMtools - DocBundle", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)
                                Dim _rcmLock As DocBundleEventHandler = DocBundleEventHandler.INSTANCE(_myPDMStandard, _rcmConfigManagement, Nothing, Me)
                                ' The DocBundle handler is obtained through INSTANCE with this
                                ' Generate object and then handles the menu with the install path.
                                _rcmLock.OnMenu(poCmd, ppoData, stPathInstallPDM)

                            Case 32 ' Trace

                                Dim _myPDMStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language, "")
                                _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
                                Dim _rdmMng As New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMManagement(_riedmGlobalVault)
                                If _rcmConfigManagement.Configuration.General_CreateLog = True Then _myPDMStandard.oLogFile = _myPDMStandard.CreateLogFile("myPDMtools-TraceWorkflow", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)
                                Dim _trWorkflow As EpdmTraceWorkflowEventHandler = EpdmTraceWorkflowEventHandler.INSTANCE(_myPDMStandard, _rcmConfigManagement, Me)
                                ' The trace handler is obtained the same way as DocBundle, but its
                                ' OnMenu gets no install path.
                                _trWorkflow.OnMenu(poCmd, ppoData)

                            Case 49 To 79

                                ' Serial-number commands do nothing at all when no serial-number
                                ' list is configured.
                                If _rcmConfigManagement.Configuration.SerialNumber_lst Is Nothing = False Then
                                    Dim _myPDMStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language, "")
                                    _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

                                    Try
                                        ' The rename runs only when the registration check passes
                                        ' for the global vault. Otherwise nothing is renamed and
                                        ' the options are not saved.
                                        If CheckRegistration(_riedmGlobalVault, True, _myPDMStandard) Then

                                            Dim _serialNumberNameSN As TorteLin.SerialNumber.SerialService

                                            Dim tmpLst As List(Of myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber)

                                            _serialNumberNameSN = New TorteLin.SerialNumber.SerialService With {._riedmGlobalVault = _riedmGlobalVault, ._myPDMStandard = _myPDMStandard, ._rcmConfigManagement = _rcmConfigManagement}
                                            Dim id_SN As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber
                                            Dim isImpair As Boolean = False
                                            ' IsImpair splits the command IDs into two kinds. For
                                            ' one kind, the entry is matched on IdCmdChild and the
                                            ' list is filtered with CheckSerialNumber. For the
                                            ' other, the entry is matched on IdCmd and filtered
                                            ' with CheckSerialNumberByIDCmdChild. The flag tells
                                            ' WorkSerialNumberRename which kind was chosen.
                                            If _serialNumberNameSN.IsImpair(_redmCmd.mlCmdID) = True Then
                                                id_SN = _rcmConfigManagement.Configuration.SerialNumber_lst.Find(Function(m1 As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber) m1.IdCmdChild = _redmCmd.mlCmdID)
                                                tmpLst = _rcmConfigManagement.Configuration.SerialNumber_lst.FindAll(AddressOf id_SN.CheckSerialNumber)
                                                isImpair = True
                                            Else
                                                id_SN = _rcmConfigManagement.Configuration.SerialNumber_lst.Find(Function(m1 As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber) m1.IdCmd = _redmCmd.mlCmdID)
                                                tmpLst = _rcmConfigManagement.Configuration.SerialNumber_lst.FindAll(AddressOf id_SN.CheckSerialNumberByIDCmdChild)
                                                isImpair = False
                                            End If



                                            isSaveconfig = _serialNumberNameSN.WorkSerialNumberRename(ppoData, _rcmConfigManagement, poCmd, tmpLst, isImpair)

                                            ' Asks the vault view to refresh its file list so
                                            ' renamed files show without a manual refresh.
                                            poCmd.mlEdmRefreshFlags = EdmRefreshFlags.EdmRefresh_FileList
                                        End If
                                    Catch ex As Exception
                                        _myPDMStandard.myCAD_WriteInLog("Erreur dans OnCMD SerialNumber")
                                        _myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                                    Finally
                                        If _myPDMStandard IsNot Nothing Then
                                            _myPDMStandard.Close()
                                            _myPDMStandard = Nothing
                                        End If
                                    End Try

                                End If


                                ' GestionTache

                            Case 79 To 199
                                ' Report definitions are stored as a nested configuration string
                                ' inside the main options and are parsed again on every report
                                ' command.
                                Dim _pdmReportConfigMng As New PDMReportConfigurationManagement(Of PDMReportConfigData)
                                _pdmReportConfigMng.LoadConfigurationFromConfigString(_rcmConfigManagement.Configuration.PDMReport_Options)

                                If _pdmReportConfigMng.Configuration.PDMReport_lstRapports Is Nothing = False Then

                                    ' The report whose CmdID equals the command ID runs. If none
                                    ' matches, the command does nothing.
                                    Dim tmpCl As PDMReportConfigData.clRapport = _pdmReportConfigMng.Configuration.PDMReport_lstRapports.Find(Function(m1 As PDMReportConfigData.clRapport) m1.CmdID = _redmCmd.mlCmdID)
                                    If tmpCl Is Nothing = False Then
                                        WorkPDMReport(ppoData, _rcmConfigManagement, tmpCl)
                                    End If
                                End If


                            Case 200 To 299


                                ' First throws when no advanced link has this command ID or when
                                ' the list is empty. The exception reaches the outer Catch, which
                                ' shows its message.
                                Dim advActive As myPDMStandard2013.myPDMtools.TaskConfigData.AdvancedLink = _rcmConfigManagement.Configuration.AdvancedLinks.First(Function(al As myPDMStandard2013.myPDMtools.TaskConfigData.AdvancedLink) al.CommandId = _redmCmd.mlCmdID)

                                isSaveconfig = WorkCopyLinkPDMMessage(ppoData, _rcmConfigManagement, poCmd, advActive)


                            Case 500 To 599


                                ' The command ID goes with the call so the automatic data-recovery
                                ' handler can pick the entry for this menu item.
                                StartDataRecovery_Auto(ppoData, _rcmConfigManagement, poCmd, stPathInstallPDM, _redmCmd.mlCmdID)
                            Case 7700 'List
                                ' The list window opens modally only when a context-menu task list
                                ' is configured. The form and the Standard are released after it
                                ' closes.
                                If _rcmConfigManagement.Configuration.TaskList_ContextMenu Is Nothing = False Then
                                    Dim frm As New swfShowList
                                    Dim _myPDMStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language, "")
                                    _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
                                    frm.Vault = _riedmGlobalVault
                                    frm._rdmDictionaryManagement = Nothing
                                    frm.myPDMstandard = _myPDMStandard
                                    frm.ListName = ""
                                    frm.r_rtcmTaskGeneral = _rcmConfigManagement
                                    frm.AllowDeletebyOption = True
                                    frm.ShowDialog()
                                    frm.Dispose()
                                    _myPDMStandard.Close()
                                End If
                        End Select
                        ' Only handlers that return True cause a save, and the whole configuration
                        ' is written back to the vault under the same name it was loaded from.
                        If isSaveconfig = True Then
                            Dim strConfigurationString = ""
                            _rcmConfigManagement.SaveConfigurationToConfigString(strConfigurationString)
                            OptionsmPDMtools.SavemyPDMtoolsOptions(poCmd.mpoVault, name, strConfigurationString)
                        End If
                        _rcmConfigManagement = Nothing
                End Select

            Catch ex As Exception
                ' Any failure in dispatch is shown to the user with its message. stPathInstallPDM
                ' is then cleared, so later calls that use it receive an empty path.
                System.Windows.Forms.MessageBox.Show(ex.Message, "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                stPathInstallPDM = ""

            End Try


        End Sub

        ''' <summary>
        ''' Starts "myPDMtools Settings.exe" from the install folder without waiting for it. If that
        ''' file is missing, the in-process ShowOptions dialog is used instead and its result is
        ''' dropped.
        ''' </summary>
        Private Sub launchmyPDMtoolsOptions(ByVal mpoVault As IEdmVault10, ByVal mlParentWnd As Integer, ByVal stPathInstallPDM As String)
            Dim pathToExecute As String
            pathToExecute = Path.Combine(stPathInstallPDM, "myPDMtools Settings.exe")
            If File.Exists(pathToExecute) = True Then


                Dim ps As New Process
                ps.StartInfo.FileName = pathToExecute
                Dim p1 As String = mpoVault.Name
                ' The vault name is wrapped in quotes so a name with spaces arrives as one
                ' argument, e.g. My Vault becomes "My Vault".
                Dim pFinal As String = String.Format("""{0}""", p1)
                ps.StartInfo.Arguments = pFinal
                ps.Start()
            Else
                ShowOptions(mpoVault, mlParentWnd, stPathInstallPDM)
            End If
        End Sub
#End Region


#End Region
        ''' <summary>
        ''' Returns NoRegistration or usedNoAutorized before any dialog opens, OK after a saved
        ''' edit, and Cancel otherwise. If an exception is caught, the result is left at its
        ''' default. The assembly-resolve handler added at the start is removed in Finally on every
        ''' exit path.
        ''' </summary>
        Public Function ShowOptions(ByVal _vault As IEdmVault10, ByVal inthandle As Integer, ByVal stPathInstallPDM As String) As enresult

            Dim _myPDMStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", -1, "")
            Dim bRestartExplorer As Boolean = False

            Try
                ' Sets the shared vault field that the menu branches also read.
                _riedmGlobalVault = CType(_vault, IEdmVault11)

                RDAssemblyResolve.AddHandlerToAssemblyResolve(stPathInstallPDM)
                Dim tmp As myPDMtools_SaveLoadOptions(Of TaskConfigData) = OptionsmPDMtools.LoadmyPDMtoolsOptions(_vault, "2025")

                ' The language comes from the stored options and must be set before LoadXml, so
                ' messages come out in that language.
                _myPDMStandard.mcmyCAD.languageOptions = CType(tmp.Configuration.General_Language, myPDMStandard2013.clmyCAD.e_Languages)

                _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

                ' Registration is checked before the access check and before the form, so an
                ' unregistered vault never reaches the dialog.
                If CheckRegistration(_vault, True, _myPDMStandard) = False Then
                    tmp = Nothing
                    Return enresult.NoRegistration
                End If


                Dim loggedInUser As IEdmUser5
                loggedInUser = CType(_vault, IEdmUserMgr5).GetLoggedInUser()
                ' Only a user named Admin, in any letter case, skips the group check.
                If loggedInUser.Name.ToLower() <> "Admin".ToLower() Then

                    Dim myListGroup As ArrayList = _myPDMStandard.mcPdm.getGroupIDFromUserID(_vault, loggedInUser.ID)
                    Dim isAutorized As Boolean = False
                    If tmp.Configuration.General_AccesGroupeOptions Is Nothing = False Then
                        ' The allowed groups are one pipe-separated string, so "Eng|QA" gives
                        ' {"Eng", "QA"}. Each value from getGroupIDFromUserID is turned into a
                        ' string and must match an entry exactly, with letter case counting. If
                        ' the option is Nothing, every user except Admin is refused.
                        Dim tmpLstName() As String = tmp.Configuration.General_AccesGroupeOptions.Split(CChar("|"))

                        For Each strgrp As Object In myListGroup
                            If tmpLstName.Contains(CStr(strgrp)) = True Then
                                isAutorized = True
                                Exit For

                            End If
                        Next
                    End If

                    If isAutorized = False Then
                        MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg005"), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return enresult.usedNoAutorized
                    End If
                End If

                ' These locals hold the feature settings as they were before the dialog, and all
                ' of them are later passed to IsRestartExplorer with the edited configuration.
                Dim nbAdvancedBom As Integer
                Dim pdmRevActive As Boolean
                Dim pdmRevAutoCheck As Boolean
                Dim pdmPropsActive As Boolean
                Dim AddInActive As Boolean
                Dim PDMSearchActive As Boolean
                Dim PDMCheckActive As Boolean
                Dim copyLinkActive As Boolean
                Dim nbSerialNumber As Integer
                Dim DatacardAutomatiqueActive As Boolean
                Dim dragtopdmActive As Boolean
                Dim ExplorerActive As Boolean
                Dim AutoStartDragToPDM As Boolean
                Dim rangeCreationActive As Boolean
                Dim rangeImportActive As Boolean
                Dim DocbundleActive As Boolean
                Dim LockFileActive As Boolean
                Dim TraceWorkFlowActive As Boolean
                Dim PDMOutSourcing As Boolean
                Dim nbRapport As Integer
                Dim nbAdvancedLinks As Integer

                ' Errors here are swallowed. If one assignment throws, it and every later one keep
                ' their default of False or 0, and the dialog still opens.
                Try

                    Dim _rcmDataRecoveryConfigMng As New myPDMStandard2013.DataRecovery.DataRecoveryConfigurationManagement(Of DataRecoveryConfigData)
                    _rcmDataRecoveryConfigMng.LoadConfigurationFromConfigString(tmp.Configuration.DataRecovery_Options)

                    ExplorerActive = tmp.Configuration.DataRecovery_Activate
                    ' nbAdvancedBom is the count of DataRecovery menu entries parsed from
                    ' DataRecovery_Options.
                    nbAdvancedBom = _rcmDataRecoveryConfigMng.Configuration.lstClMenu.Count
                    DatacardAutomatiqueActive = tmp.Configuration.PDMPropertiesCard_Activate
                    dragtopdmActive = tmp.Configuration.DragToPDM_ActivateContextMenu
                    AutoStartDragToPDM = tmp.Configuration.DragToPDM_AutoStart
                    pdmRevActive = tmp.Configuration.AdvancedBom_Activate
                    pdmRevAutoCheck = tmp.Configuration.PDMRebuild_CheckAuto
                    LockFileActive = tmp.Configuration.PDMRebuild_Activate
                    PDMSearchActive = tmp.Configuration.PDMSearch_Activate
                    PDMCheckActive = tmp.Configuration.PDMCheck_Activate
                    copyLinkActive = tmp.Configuration.CopyLink_Activate
                    rangeCreationActive = tmp.Configuration.RangeCounter_ActiveCreateRange
                    rangeImportActive = tmp.Configuration.RangeCounter_ActiveImportRange
                    DocbundleActive = tmp.Configuration.DocBundle_Activate
                    TraceWorkFlowActive = tmp.Configuration.EpdmTraceWorkflow_Activate
                    PDMOutSourcing = tmp.Configuration.PDMOutsourcing_Activate
                    If tmp.Configuration.SerialNumber_lst Is Nothing = False Then
                        nbSerialNumber = tmp.Configuration.SerialNumber_lst.Count
                    Else
                        nbSerialNumber = 0
                    End If
                    Dim _pdmReportConfigMng As New PDMReportConfigurationManagement(Of PDMReportConfigData)
                    _pdmReportConfigMng.LoadConfigurationFromConfigString(tmp.Configuration.PDMReport_Options)
                    ' A missing report list counts as 0 entries.
                    nbRapport = If(_pdmReportConfigMng.Configuration.PDMReport_lstRapports IsNot Nothing, _pdmReportConfigMng.Configuration.PDMReport_lstRapports.Count, 0)



                    pdmPropsActive = tmp.Configuration.PDMProperties_Activate

                    AddInActive = tmp.Configuration.Viewer_Activate

                    ' A missing AdvancedLinks list counts as 0 here, like the report list above.
                    nbAdvancedLinks = If(tmp.Configuration.AdvancedLinks IsNot Nothing, tmp.Configuration.AdvancedLinks.Count, 0)

                Catch

                Finally


                End Try

                ' The form receives the vault, the loaded options and the install path. On OK its
                ' edited options are read back from rtcmTaskConfigMng.
                Dim frm As New frmTaskOptions(_vault, tmp, stPathInstallPDM)

                ' The form is centered on screen only when no vault was set.
                If _riedmGlobalVault Is Nothing = True Then
                    frm.StartPosition = FormStartPosition.CenterScreen
                End If
                frm.LoadData(_myPDMStandard)
                ' ShowDialog throws on a form that is already visible, so the form is kept hidden
                ' until it is shown modally.
                frm.Visible = False
                frm.Enabled = True
                If frm.ShowDialog() = DialogResult.OK Then
                    ShowOptions = enresult.OK
                    Dim strConfigurationString = ""

                    ' From here, tmp is the form's edited configuration, not the one loaded from
                    ' the vault.
                    tmp = frm.rtcmTaskConfigMng


                    Dim _rcmDataRecoveryConfigManagement As New myPDMStandard2013.DataRecovery.DataRecoveryConfigurationManagement(Of DataRecoveryConfigData)
                    ' The nested DataRecovery and report strings are parsed again from the edited
                    ' configuration so they can be passed to IsRestartExplorer with the old
                    ' snapshot.
                    _rcmDataRecoveryConfigManagement.LoadConfigurationFromConfigString(tmp.Configuration.DataRecovery_Options)
                    Dim _rcmPDMReportConfigManagement As New PDMReportConfigurationManagement(Of PDMReportConfigData)
                    _rcmPDMReportConfigManagement.LoadConfigurationFromConfigString(tmp.Configuration.PDMReport_Options)


                    Dim _rdmMng As New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(_vault, "myPDMtools", True)
                    ' The allowed-group list is also written to the vault dictionary "myPDMtools"
                    ' under the key "ExpireLicence-AdminList".
                    _rdmMng.SetValue("ExpireLicence-AdminList", tmp.Configuration.General_AccesGroupeOptions)

                    ' The edited configuration and the pre-dialog snapshot are passed together,
                    ' and only the Boolean result decides whether a restart is offered.
                    bRestartExplorer = IsRestartExplorer(tmp, _rcmDataRecoveryConfigManagement, pdmRevActive, pdmRevAutoCheck, LockFileActive, PDMSearchActive, PDMCheckActive,
                            copyLinkActive, rangeCreationActive, rangeImportActive, DocbundleActive, TraceWorkFlowActive, pdmPropsActive, ExplorerActive, nbSerialNumber, AddInActive, nbAdvancedLinks, nbAdvancedBom, nbRapport, _rcmPDMReportConfigManagement, DatacardAutomatiqueActive, dragtopdmActive, AutoStartDragToPDM, PDMOutSourcing)

                    tmp.SaveConfigurationToConfigString(strConfigurationString)
                    ' The save uses the same name the options were loaded under at the start.
                    OptionsmPDMtools.SavemyPDMtoolsOptions(_vault, "2025", strConfigurationString)

                    Try
                        ' A copy of the saved string goes to %Temp%\myPDMtoolsTasksFiles with a
                        ' timestamp, using dots in the time because colons are not allowed in
                        ' Windows file names. Any failure is ignored, because the vault copy is
                        ' already saved.
                        _myPDMStandard.mcmyCAD.SaveXMLSetting("myPDMtools", "Options", strConfigurationString, , , , Path.Combine(System.Environment.GetEnvironmentVariable("Temp"), "myPDMtoolsTasksFiles\myPDMtoolsOptions-" + Format(Date.Now, "yyyy-MM-dd HH.mm.ss") + ".mpt"))
                    Catch ex As Exception

                    End Try

                    If bRestartExplorer = True Then
                        Try

                            ' The first attempt passes the parent window handle. If that call
                            ' throws, the Catch shows the same question without it.
                            Dim val As DialogResult = MessageBox.Show(inthandle, _myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg004"), "myPDMtools", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                            If val = DialogResult.Yes Then
                                _myPDMStandard.mcStandard.RestartExplorer()
                            End If
                        Catch ex As Exception
                            Dim val As DialogResult = MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg004"), "myPDMtools", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                            If val = DialogResult.Yes Then
                                _myPDMStandard.mcStandard.RestartExplorer()
                            End If
                        End Try


                    End If
                Else
                    ' Cancel saves nothing, so the vault keeps its previous options.
                    ShowOptions = enresult.Cancel
                End If
                frm.Dispose()
                frm = Nothing
                tmp = Nothing
            Catch ex As Exception
                ' Errors from anywhere in the dialog flow are logged, not shown, and the function
                ' result stays at its default.
                _myPDMStandard.myCAD_WriteInLog("error in ShowOption")
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Finally


                ' Releases the Standard and removes the assembly-resolve handler on every exit,
                ' including the early NoRegistration and usedNoAutorized returns.
                If _myPDMStandard IsNot Nothing Then
                    _myPDMStandard.Close()
                    _myPDMStandard = Nothing

                End If
                RDAssemblyResolve.RemoveHandlerFromAssemblyResolve()
            End Try
        End Function

    End Class
End Namespace

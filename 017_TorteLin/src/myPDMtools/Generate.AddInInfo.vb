' Registers the add-in with the PDM vault when the vault calls GetAddInInfo. It fills the identity
' and minimum-version fields, hooks a fixed set of command types, and adds two administration
' commands whose labels depend on the vault language. Only when running inside a process named
' explorer does it go further: it loads the saved options from the vault, creates a Standard
' helper for logging and translated text, and collects one AddMenuPDM entry per enabled feature
' into a list. That list is sorted by menu name and registered in one pass at the end. Then the
' assembly-resolve handler is removed and the helper is closed.
Imports System.IO

Imports Excel = Microsoft.Office.Interop.Excel
Imports EPDM.Interop.epdm
Imports System.Runtime.InteropServices
Imports TorteLin.myPDMtools.BOM.ExportListGroupOrderBy

Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports System.Reflection
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace myPDMtools
    Partial Public Class Generate
        Implements IEdmAddIn5


        ''' <summary>
        ''' Called by the vault when it loads the add-in; what it registers through poCmdMgr is what
        ''' the vault later uses to call back into this class. Control splits on the host process
        ''' name. Every process gets the identity, hooks and administration commands, but the
        ''' per-feature context menus are built only in the explorer process.
        ''' </summary>
        Public Sub GetAddInInfo(ByRef poInfo As EdmAddInInfo, ByVal poVault As IEdmVault5, poCmdMgr As EPDM.Interop.epdm.IEdmCmdMgr5) Implements IEdmAddIn5.GetAddInInfo
            ' Declared outside the Try so the outer Finally can close it. It stays Nothing unless
            ' the explorer branch reaches its constructor, so the Finally does nothing in other
            ' processes.
            Dim swStd As myPDMStandard2013.Standard = Nothing

            Try
                poInfo.mbsAddInName = "myPDMtools"
                poInfo.mbsCompany = "SYSAZA"
                poInfo.mbsDescription = "myPDMtools version 2025 SP1.1"

                ' The same number is written into the log header further down, so both should be
                ' changed together.
                poInfo.mlAddInVersion = 20250603
                ' Minimum vault version, as a major/minor pair, that the add-in declares it needs.
                poInfo.mlRequiredVersionMajor = 15
                poInfo.mlRequiredVersionMinor = 0

                '----------------------------------------------------------------------------
                'HOOK
                'https://help.solidworks.com/2017/English/api/epdmapi/Command_Type.htm
                '----------------------------------------------------------------------------
                poCmdMgr.AddHook(CType(23, EdmCmdType))
                ' Each hooked command type makes the vault call this add-in's IEdmAddIn5.OnCmd
                ' when that command occurs; the numeric casts and the named enum members are
                ' registered the same way. EdmCmd_PostAdd is hooked here unconditionally, and
                ' again further down when automatic rebuild checking is enabled.
                poCmdMgr.AddHook(CType(43, EdmCmdType))
                poCmdMgr.AddHook(CType(40, EdmCmdType))
                poCmdMgr.AddHook(CType(41, EdmCmdType))
                poCmdMgr.AddHook(CType(44, EdmCmdType))
                poCmdMgr.AddHook(CType(9, EdmCmdType))
                poCmdMgr.AddHook(CType(42, EdmCmdType))
                poCmdMgr.AddHook(CType(37, EdmCmdType))
                poCmdMgr.AddHook(EdmCmdType.EdmCmd_PreAdd)
                poCmdMgr.AddHook(CType(16, EdmCmdType))
                poCmdMgr.AddHook(EdmCmdType.EdmCmd_PostAdd)
                poCmdMgr.AddHook(EdmCmdType.EdmCmd_PostUnlock)
                poCmdMgr.AddHook(EdmCmdType.EdmCmd_TaskLaunchButton)

                ' Every branch of the Select below, Case Else included, assigns both labels. The
                ' initial "Options" section text is therefore never used, and an unrecognised
                ' vault language gets the English labels.
                Dim sTitle As String = "Register myPDMtools"
                Dim sSection As String = "Options"
                Select Case poVault.Language
                    Case CType(19, EdmLanguage)
                        sTitle = "Registrieren Sie myPDMtools"
                        sSection = "Starten Sie myPDMtools"
                    Case CType(9, EdmLanguage)
                        sTitle = "Register myPDMtools"
                        sSection = "Launch myPDMtools"
                    Case CType(12, EdmLanguage)
                        sTitle = "Immatriculer myPDMtools"
                        sSection = "Lancer myPDMtools"
                    Case CType(4, EdmLanguage)
                        sTitle = "注册myPDMtools"
                        sSection = "启动myPDMtools"
                    Case CType(21, EdmLanguage)
                        sTitle = "Zarejestruj myPDMtools"
                        sSection = "Uruchom myPDMtools"
                    Case Else
                        sTitle = "Register myPDMtools"
                        sSection = "Launch myPDMtools"
                End Select

                ' Administration commands are registered in every host process before the process
                ' check, so the administration tool gets them even though it exits right after.
                ' Command id 1000 is registered here and again in the explorer branch with
                ' different flags and help texts.
                poCmdMgr.AddCmd(10, sTitle, EdmMenuFlags.EdmMenu_Administration)
                poCmdMgr.AddCmd(1000, sSection, EdmMenuFlags.EdmMenu_Administration)

                'Starter myPDMtools
                Dim oProcess As Process
                ' ProcessName carries no .exe extension and is lowercased before comparing, so the
                ' checks ignore case. A process matching neither name falls through with only the
                ' hooks and administration commands registered.
                oProcess = Process.GetCurrentProcess()
                If oProcess.ProcessName.ToLower = "conisioadmin" Then
                    ' Exit Sub still runs the outer Finally; swStd is Nothing here, so nothing is
                    ' closed.
                    Exit Sub
                ElseIf oProcess.ProcessName.ToLower = "explorer" Then
                    'Menu principal top
                    poCmdMgr.AddCmd(1000, sSection, CType(131136, EdmMenuFlags), "myPDMtools", "myPDMtools")

                    Try
                        Dim sCurrentPath As String = System.IO.Path.GetDirectoryName(New Uri(System.Reflection.Assembly.GetExecutingAssembly().CodeBase).LocalPath)
                        ' Registered before any option or helper type is touched and undone in the
                        ' Finally of this Try. It is therefore removed on every exit path from
                        ' this branch, including exceptions swallowed by the empty Catch.
                        myPDMStandard2013.RDAssemblyResolve.AddHandlerToAssemblyResolve(sCurrentPath)

                        ' Every menu decision below reads optmyPDMtools.Configuration. If loading
                        ' fails, the empty Catch of this Try skips all explorer menus without a
                        ' message.
                        Dim optmyPDMtools As myPDMtools_SaveLoadOptions(Of TaskConfigData) = myPDMStandard2013.OptionsmPDMtools.LoadmyPDMtoolsOptions(poVault, "2025")

                        ' The helper receives the General_Language option. Translated menu texts
                        ' therefore follow the options, not the vault language used for the
                        ' administration labels above.
                        swStd = New myPDMStandard2013.Standard("FARO2014", optmyPDMtools.Configuration.General_Language)
                        ' Must run before the Traduction and Traduction2 calls below, which look
                        ' up msg keys for menu texts.
                        swStd.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

                        ' A log file is created only when the option is set; the WriteInLog calls
                        ' below run either way.
                        If optmyPDMtools.Configuration.General_CreateLog = True Then swStd.oLogFile = swStd.CreateLogFile("myPDMtools - GetAddInInfo", optmyPDMtools.Configuration.General_Pathlog, optmyPDMtools.Configuration.General_DayLogKeep)
                        swStd.myCAD_WriteInLog("myPDMtools - GetAddInInfo")
                        swStd.myCAD_WriteInLog("myPDMtools 2025 SP1.1 - " & 20250603)
                        swStd.myCAD_WriteInLog("----------------------------------------------")

                        ' Collects every explorer menu entry from the feature blocks below.
                        ' Nothing reaches poCmdMgr until the list is sorted at the end, so the
                        ' order of the Add calls does not decide menu order.
                        Dim lstAddMenuPDM As New List(Of TorteLin.SerialNumber.AddMenuPDM)


                        ' Each feature block has its own Try, so a failure in one only logs and
                        ' skips that entry. Anything thrown outside those inner blocks, for
                        ' example from StartDragToPDm or the event handlers, lands in the empty
                        ' Catch of this Try and skips the remaining blocks. Entries already
                        ' collected are still registered afterwards.
                        Try
                            If optmyPDMtools.Configuration.PDMRebuild_Activate = True Then
                                swStd.myCAD_WriteInLog("    - Add PDMRebuild")
                                Try
                                    Dim text As String
                                    ' Pattern repeated for most features: a Nothing name falls
                                    ' back to a default path under myPDMtools, where the backslash
                                    ' places the command in a submenu. An empty string is not
                                    ' Nothing and is used as it stands.
                                    If optmyPDMtools.Configuration.PDMRebuild_ActivateName Is Nothing Then
                                        text = "myPDMtools\PDMRebuild"
                                    Else
                                        text = optmyPDMtools.Configuration.PDMRebuild_ActivateName
                                    End If
                                    ' Both rebuild commands share the base text and differ only by
                                    ' a translated suffix, giving ids 13 and 12 under the same
                                    ' menu path.
                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(13, text & swStd.mcmyCAD.Traduction2("myPDMtools.msg002"), EdmMenuFlags.EdmMenu_OnlyFiles, "PDMRebuild", "PDMRebuild"))
                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(12, text & swStd.mcmyCAD.Traduction2("myPDMtools.msg003"), EdmMenuFlags.EdmMenu_OnlyFiles, "PDMRebuild", "PDMRebuild"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add PDMRebuild")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            ' Automatic checking re-hooks EdmCmd_PostAdd. When the manual
                            ' PDMRebuild menu is off it still adds command 13, using only the
                            ' translated text. So id 13 is added whenever either option is on, and
                            ' never twice.
                            If optmyPDMtools.Configuration.PDMRebuild_CheckAuto = True Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add Event PDMRebuild")
                                    poCmdMgr.AddHook(EdmCmdType.EdmCmd_PostAdd)
                                    If optmyPDMtools.Configuration.PDMRebuild_Activate = False Then
                                        lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(13, swStd.mcmyCAD.Traduction2("myPDMtools.msg002"), EdmMenuFlags.EdmMenu_OnlyFiles, "PDMRebuild", "PDMRebuild"))
                                    End If
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add Event PDMRebuild")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try

                            End If

                            If optmyPDMtools.Configuration.Viewer_Activate Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add PDMViewer")
                                    Dim text As String
                                    If optmyPDMtools.Configuration.Viewer_ActivateName Is Nothing Then
                                        text = "myPDMtools\PDMViewer"
                                    Else
                                        text = optmyPDMtools.Configuration.Viewer_ActivateName
                                    End If
                                    ' Viewer and PDMOutsourcing pass the same numeric flag cast.
                                    ' Most other features use EdmMenu_OnlyFiles or another numeric
                                    ' flag, and the flag value decides where the vault offers the
                                    ' command.
                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(21, text, CType(10, EdmMenuFlags), "PDMViewer", "PDMViewer"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add PDMViewer")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            If optmyPDMtools.Configuration.PDMSearch_Activate Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add PDMSearch")
                                    Dim text As String
                                    If optmyPDMtools.Configuration.PDMSearch_ActivateName Is Nothing Then
                                        text = "myPDMtools\PDMSearch"
                                    Else
                                        text = optmyPDMtools.Configuration.PDMSearch_ActivateName
                                    End If
                                    ' PDMSearch shares this numeric flag with PDMProperties,
                                    ' DataRecovery, DragToPDM, the range counter, report and task
                                    ' list commands.
                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(14, text, CType(131072, EdmMenuFlags), "PDMSearch", "PDMSearch"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add PDMSearch")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            If optmyPDMtools.Configuration.PDMCheck_Activate Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add PDMCheck")
                                    Dim text As String
                                    If optmyPDMtools.Configuration.PDMCheck_ActivateName Is Nothing Then
                                        text = "myPDMtools\PDMCheck"
                                    Else
                                        text = optmyPDMtools.Configuration.PDMCheck_ActivateName
                                    End If
                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(15, text, EdmMenuFlags.EdmMenu_OnlyFiles, "PDMCheck", "PDMCheck"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add PDMCheck")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            If optmyPDMtools.Configuration.CopyLink_Activate Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add CopyLink")
                                    Dim text As String
                                    If optmyPDMtools.Configuration.CopyLink_ActivateName Is Nothing Then
                                        text = "myPDMtools\CopyLink"
                                    Else
                                        text = optmyPDMtools.Configuration.CopyLink_ActivateName
                                    End If
                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(16, text, EdmMenuFlags.EdmMenu_OnlyFiles, "CopyLink", "CopyLink"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add CopyLink")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If
                            '---------------------------------------------------------
                            '---------------------------------------------------------
                            Try
                                ' AdvancedLinks may be Nothing. Each link with a non-Nothing Name
                                ' becomes its own command, using the id stored in the
                                ' configuration and CopyLink help texts. An exception stops the
                                ' loop for the links after it.
                                If optmyPDMtools.Configuration.AdvancedLinks IsNot Nothing Then
                                    For Each AdvancedLink In optmyPDMtools.Configuration.AdvancedLinks
                                        If AdvancedLink.Name IsNot Nothing Then
                                            lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(AdvancedLink.CommandId, AdvancedLink.Name, EdmMenuFlags.EdmMenu_OnlyFiles, "CopyLink", "CopyLink"))
                                        End If
                                    Next
                                End If
                            Catch Exx As Exception
                                swStd.myCAD_WriteInLog("    - Error on Add Advanced CopyLink")
                                swStd.myCAD_WriteErrInLog(Exx, Err)
                            End Try

                            If optmyPDMtools.Configuration.PDMProperties_Activate Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add PDMProperties")
                                    Dim text As String
                                    If optmyPDMtools.Configuration.PDMProperties_ActivateName Is Nothing Then
                                        text = "myPDMtools\PDMProperties"
                                    Else
                                        text = optmyPDMtools.Configuration.PDMProperties_ActivateName
                                    End If
                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(18, text, CType(131072, EdmMenuFlags), "PDMProperties", "PDMProperties"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add PDMProperties")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            If optmyPDMtools.Configuration.DataRecovery_Activate Then
                                Try

                                    swStd.myCAD_WriteInLog("    - Add DataRecovery")

                                    Dim text As String
                                    If optmyPDMtools.Configuration.DataRecovery_ActivateName Is Nothing Then
                                        text = "myPDMtools\DataRecovery"
                                    Else
                                        text = optmyPDMtools.Configuration.DataRecovery_ActivateName
                                    End If

                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(19, text, CType(131072, EdmMenuFlags), "DataRecovery", "DataRecovery"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add DataRecovery")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            Try

                                ' Runs regardless of DataRecovery_Activate: the
                                ' DataRecovery_Options string is parsed and every checked menu in
                                ' it is added. sID goes through CInt, so a non-numeric id throws,
                                ' is logged, and skips that menu and all later ones.
                                Dim DCM As New myPDMStandard2013.DataRecovery.DataRecoveryConfigurationManagement(Of myPDMStandard2013.DataRecovery.DataRecoveryConfigData)
                                DCM.LoadConfigurationFromConfigString(optmyPDMtools.Configuration.DataRecovery_Options)

                                For Each menu As myPDMStandard2013.DataRecovery.DataRecoveryConfigData.clMenu In DCM.Configuration.lstClMenu
                                    If menu.blChecked = True Then
                                        lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(CInt(menu.sID), menu.sNameMenu, CType(131072, EdmMenuFlags), "DataRecovery", "DataRecovery"))
                                    End If
                                Next
                            Catch ex As Exception
                                swStd.myCAD_WriteInLog("    - Error on Add Menu DataRecovery")
                                swStd.myCAD_WriteErrInLog(ex, Err)
                            End Try

                            If optmyPDMtools.Configuration.PDMOutsourcing_Activate Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add PDMOutsourcing")
                                    Dim text As String
                                    If optmyPDMtools.Configuration.PDMOutsourcing_ActivateName Is Nothing Then
                                        text = "myPDMtools\PDMOutsourcing"
                                    Else
                                        text = optmyPDMtools.Configuration.PDMOutsourcing_ActivateName
                                    End If
                                    Dim oEP As EdmMenuFlags = CType(10, EdmMenuFlags)

                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(26, text, oEP, "Outsourcing", "Outsourcing"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add PDMOutsourcing")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            If optmyPDMtools.Configuration.PDMPropertiesCard_Activate Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add PDMPropertiesCard")
                                    Dim text As String
                                    If optmyPDMtools.Configuration.PDMPropertiesCard_ActivateName Is Nothing Then
                                        text = "myPDMtools\PDMPropertiesCard"
                                    Else
                                        text = optmyPDMtools.Configuration.PDMPropertiesCard_ActivateName
                                    End If
                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(24, text, EdmMenuFlags.EdmMenu_OnlyFiles, "PDMPropertiesCard", "PDMPropertiesCard"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add PDMPropertiesCard")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            If optmyPDMtools.Configuration.AdvancedBom_Activate Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add AdvancedBOM")
                                    Dim text As String
                                    If optmyPDMtools.Configuration.AdvancedBom_ActivateName Is Nothing Then
                                        text = "myPDMtools\AdvancedBOM"
                                    Else
                                        text = optmyPDMtools.Configuration.AdvancedBom_ActivateName
                                    End If

                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(11, text, EdmMenuFlags.EdmMenu_OnlyFiles, "AdvancedBOM", "AdvancedBOM"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add AdvancedBOM")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If


                            ' When SerialNumber_lst is Nothing, no rename menus are added. Each
                            ' entry can add a file-rename command with IdCmd and a child-rename
                            ' command with IdCmdChild.
                            If optmyPDMtools.Configuration.SerialNumber_lst IsNot Nothing Then
                                swStd.myCAD_WriteInLog("    - Add SerialNumber")

                                ' Holds lower-cased menu texts already added and is shared by file
                                ' and child entries. When two entries produce the same text, only
                                ' the first one's command id is registered; for example
                                ' "Tools\Rename" and "tools\rename" yield a single command.
                                Dim lstSubMenuExist As New List(Of String)

                                Try

                                    For Each SerialNumber_lst As TaskConfigData.clSerialNumber In optmyPDMtools.Configuration.SerialNumber_lst
                                        If SerialNumber_lst.blAddMenuRenameFiles = True Then
                                            If SerialNumber_lst.blAddMenuRenameFiles = True Then
                                                Dim text As String
                                                ' In VB a Nothing string compares equal to "", so
                                                ' both an unset and an empty custom text fall back
                                                ' to the default path built from the translated
                                                ' prefix and the entry Name.
                                                If SerialNumber_lst.stAddMenuRenameFiles = "" Then
                                                    text = "myPDMtools\" & swStd.mcmyCAD.Traduction2("myPDMtools.msg026") & SerialNumber_lst.Name
                                                Else
                                                    text = SerialNumber_lst.stAddMenuRenameFiles
                                                End If

                                                If Not lstSubMenuExist.Exists(Function(u As String) u = text.ToLower) Then
                                                    ' Status-bar and tooltip texts are always the
                                                    ' translated prefix plus Name, even when a custom
                                                    ' menu text is used.
                                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(CInt(SerialNumber_lst.IdCmd), text, EdmMenuFlags.EdmMenu_OnlyFiles, swStd.mcmyCAD.Traduction2("myPDMtools.msg026") & SerialNumber_lst.Name, swStd.mcmyCAD.Traduction2("myPDMtools.msg026") & SerialNumber_lst.Name))
                                                    lstSubMenuExist.Add(text.ToLower)
                                                End If

                                            End If
                                        End If

                                        If SerialNumber_lst.blAddMenuRenameChilds = True Then
                                            If SerialNumber_lst.blAddMenuRenameChilds = True Then
                                                Dim text As String
                                                If SerialNumber_lst.stAddMenuRenameChilds = "" Then
                                                    text = "myPDMtools\" & swStd.mcmyCAD.Traduction2("myPDMtools.msg031") & SerialNumber_lst.Name
                                                Else
                                                    text = SerialNumber_lst.stAddMenuRenameChilds
                                                End If

                                                If Not lstSubMenuExist.Exists(Function(u As String) u = text.ToLower) Then
                                                    ' Same rules as the file-rename entry, but with the
                                                    ' child-rename prefix and IdCmdChild; the duplicate
                                                    ' check also compares against file-rename texts
                                                    ' already added.
                                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(CInt(SerialNumber_lst.IdCmdChild), text, EdmMenuFlags.EdmMenu_OnlyFiles, swStd.mcmyCAD.Traduction2("myPDMtools.msg031") & SerialNumber_lst.Name, swStd.mcmyCAD.Traduction2("myPDMtools.msg031") & SerialNumber_lst.Name))
                                                    lstSubMenuExist.Add(text.ToLower)
                                                End If
                                            End If
                                        End If

                                    Next
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add SerialNumber")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try

                            End If


                            Try
                                Dim PDMReportManagement As New myPDMStandard2013.PDMReport.PDMReportConfigurationManagement(Of myPDMStandard2013.PDMReport.PDMReportConfigData)

                                ' A Nothing options string or a Nothing report list means no
                                ' report menus. Each report is added with its own CmdID and empty
                                ' help texts.
                                If optmyPDMtools.Configuration.PDMReport_Options IsNot Nothing Then
                                    PDMReportManagement.LoadConfigurationFromConfigString(optmyPDMtools.Configuration.PDMReport_Options)

                                    If PDMReportManagement.Configuration.PDMReport_lstRapports IsNot Nothing Then
                                        swStd.myCAD_WriteInLog("    - Add PDMReport")

                                        For Each PDMReport_lst As myPDMStandard2013.PDMReport.PDMReportConfigData.clRapport In PDMReportManagement.Configuration.PDMReport_lstRapports
                                            Dim text As String
                                            ' An empty or Nothing sContextMenu builds the default
                                            ' path from the translated prefix and the report name.
                                            If PDMReport_lst.sContextMenu = "" Then
                                                text = "myPDMtools\" & swStd.mcmyCAD.Traduction2("myPDMtools.msg033") & PDMReport_lst.sName
                                            Else
                                                text = PDMReport_lst.sContextMenu
                                            End If
                                            lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(PDMReport_lst.CmdID, text, CType(131072, EdmMenuFlags), "", ""))
                                        Next
                                    End If
                                End If

                            Catch EX As Exception
                                swStd.myCAD_WriteInLog("    - Error on Add PDMReport")
                                swStd.myCAD_WriteErrInLog(EX, Err)
                            End Try


                            ' The range counter commands use the fixed ids 22 for creating a range
                            ' and 23 for importing one.
                            If optmyPDMtools.Configuration.RangeCounter_ActiveCreateRange = True Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add Create Export RangeCounter")

                                    Dim text As String
                                    ' Unlike the Nothing checks above, IsNullOrEmpty also sends an
                                    ' empty custom name to the default. That default comes from
                                    ' Traduction rather than Traduction2 and has no myPDMtools
                                    ' path prefix.
                                    If String.IsNullOrEmpty(optmyPDMtools.Configuration.RangeCounter_ActiveCreateRangeName) Then
                                        text = swStd.mcmyCAD.Traduction("myPDMtools.msg044")
                                    Else
                                        text = optmyPDMtools.Configuration.RangeCounter_ActiveCreateRangeName
                                    End If
                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(22, text, CType(131072, EdmMenuFlags), "", ""))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add Create Export RangeCounter")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            If optmyPDMtools.Configuration.RangeCounter_ActiveImportRange = True Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add Create Import RangeCounter")
                                    Dim text As String

                                    If String.IsNullOrEmpty(optmyPDMtools.Configuration.RangeCounter_ActiveImportRangeName) Then
                                        text = swStd.mcmyCAD.Traduction("myPDMtools.msg045")
                                    Else
                                        text = optmyPDMtools.Configuration.RangeCounter_ActiveImportRangeName
                                    End If

                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(23, text, CType(131072, EdmMenuFlags), "", ""))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add Create Import RangeCounter")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            If optmyPDMtools.Configuration.DragToPDM_ActivateContextMenu = True Then
                                Try
                                    swStd.myCAD_WriteInLog("    - Add DragToPDM")
                                    Dim text As String
                                    If optmyPDMtools.Configuration.DragToPDM_TextContextMenu Is Nothing Then
                                        text = "myPDMtools\DragToPDM"
                                    Else
                                        text = optmyPDMtools.Configuration.DragToPDM_TextContextMenu
                                    End If

                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(25, text, CType(131072, EdmMenuFlags), "DragToPDM", "DragToPDM"))
                                Catch ex As Exception
                                    swStd.myCAD_WriteInLog("    - Error on Add DragToPDM")
                                    swStd.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            End If

                            ' Auto-start runs here, while the assembly-resolve handler is still
                            ' registered and before any menu is registered. An exception from it
                            ' reaches the empty Catch of the enclosing Try and skips the blocks
                            ' that follow.
                            If optmyPDMtools.Configuration.DragToPDM_AutoStart = True Then
                                StartDragToPDm(optmyPDMtools, sCurrentPath, poVault)
                            End If

                            swStd.myCAD_WriteInLog("    - Add DocBundle")
                            ' Both handlers are obtained from INSTANCE with the helper, the
                            ' options and this add-in. They receive the list before it is sorted,
                            ' so any entries they add go through the same sort and registration.
                            DocBundleEventHandler.INSTANCE(swStd, optmyPDMtools, Nothing, Me).OnAddInInfo(lstAddMenuPDM)

                            swStd.myCAD_WriteInLog("    - Add EpdmTraceWorkflow")
                            EpdmTraceWorkflowEventHandler.INSTANCE(swStd, optmyPDMtools, Me).OnAddInInfo(lstAddMenuPDM)


                            ' Added only when the TaskList_ContextMenu object exists and CheckMenu
                            ' is set; its command id 7700 is fixed.
                            If optmyPDMtools.Configuration.TaskList_ContextMenu IsNot Nothing Then
                                If optmyPDMtools.Configuration.TaskList_ContextMenu.CheckMenu = True Then
                                    lstAddMenuPDM.Add(New SerialNumber.AddMenuPDM(7700,
                                                                                  optmyPDMtools.Configuration.TaskList_ContextMenu.NameContextMenu,
                                                                                  CType(131072, EdmMenuFlags),
                                                                                  "myPDMtools",
                                                                                  "myPDMtools"))
                                End If
                            End If

                        Catch ex As Exception

                        End Try

                        Try
                            If lstAddMenuPDM IsNot Nothing Then
                                ' OrderBy is stable and compares Name with the default string
                                ' comparison. Entries are therefore registered alphabetically by
                                ' menu path, with myPDMtools\CopyLink before myPDMtools\PDMCheck,
                                ' and equal names keep their insertion order.
                                lstAddMenuPDM = lstAddMenuPDM.OrderBy(Function(m1) m1.Name).ToList
                                lstAddMenuPDM.ForEach(Sub(m)
                                                          ' Each entry is registered with its id, menu text,
                                                          ' flags, status-bar help and tooltip. An exception
                                                          ' stops registration of the remaining entries and is
                                                          ' swallowed by the empty Catch.
                                                          poCmdMgr.AddCmd(m.lCmdID, m.Name, m.flag, m.StatusBarHelp, m.bsToolbarToolTip)
                                                      End Sub)
                            End If
                        Catch ex As Exception

                        End Try

                        optmyPDMtools = Nothing

                    Catch ex As Exception

                    Finally
                        ' This inner Finally runs before the outer one, so the handler is removed
                        ' while swStd is still open.
                        myPDMStandard2013.RDAssemblyResolve.RemoveHandlerFromAssemblyResolve()
                    End Try
                End If

            Catch ex As Exception
                ' Only failures outside the explorer branch reach this message box: filling
                ' poInfo, adding hooks or administration commands, or reading the process name.
                ' The explorer branch's own Catch swallows everything thrown inside it.
                MsgBox("Error in GetAddInInfo: " & ex.Message, MsgBoxStyle.Critical, "myPDMtools")
            Finally
                ' Closes the helper on every path that created it, including after exceptions. It
                ' is still Nothing in non-explorer processes and when the explorer branch failed
                ' before the constructor completed.
                If swStd IsNot Nothing Then
                    swStd.Close()
                    swStd = Nothing
                End If
            End Try
        End Sub

    End Class
End Namespace

' Handles several vault add-in commands: reserving and importing counter ranges, building and
' saving task setup pages, showing task details, and refreshing reference files beside the add-in
' assembly. StartRangeCounter checks registration and group access, then sends command 22 to
' CreateRange and 23 to ImportRange. processTaskConfigEvent runs twice per setup: the TaskSetup
' call builds the pages and keeps spOptions and spOptionsTools in fields, and the later
' TaskSetupButton call reads those fields to store data and register a context menu, so setup must
' come first. ManageInstallFilemyPDMtools compares the assembly's file version with a marker file
' and calls ExtractmyPDMtoolsZip, which rewrites the marker only after every extracted file was
' copied.
Imports System.Runtime.InteropServices
Imports EPDM.Interop

Namespace myPDMtools
Partial Public Class Generate
    Implements EPDM.Interop.epdm.IEdmAddIn5

    ''' <summary>
    ''' Entry point for the range counter commands; access is decided first, and only then is the
    ''' command ID dispatched, with one Standard object owned for the whole call.
    ''' </summary>
    Private Sub StartRangeCounter(ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal IdCmd As Integer)

        ' Created for this call only and released in the Finally block, so each command gets its
        ' own log and language data.
        Dim _myPDMStandard As New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language)
        _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

        ' The log file is only opened when the configuration asks for it; the later WriteInLog
        ' calls run either way.
        If _rcmConfigManagement.Configuration.General_CreateLog = True Then
            _myPDMStandard.CreateLogFile("RangeCounter", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)
        End If
        Dim bl_Access As Boolean = False
        Try
            ' If registration fails, no access check runs and only a log entry is written; the
            ' user sees no message box.
            If CheckRegistration(_riedmGlobalVault, True, _myPDMStandard) = True Then

                ' Get PDM current user
                Dim User As EPDM.Interop.epdm.IEdmUser8 = CType(_riedmGlobalVault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser
                ' The name is lowered before comparing, so "Admin" or "ADMIN" also skips the group
                ' check entirely.
                If User.Name.ToLower = "admin" Then
                    bl_Access = True
                Else
                    ' Without stored access options every non-admin user is refused, because
                    ' bl_Access stays False.
                    If _rcmConfigManagement.Configuration.RangeCounter_AccessOptions IsNot Nothing Then
                        Dim AccessOptions As String = _rcmConfigManagement.Configuration.RangeCounter_AccessOptions
                        ' Check groups user
                        Dim Group_UserList As New List(Of String)
                        Dim ArrOfGroups As Object() = Nothing
                        ' ArrOfGroups is filled through the argument, and each group's numeric ID
                        ' is kept as a string for the text match below.
                        User.GetGroupMemberships(ArrOfGroups)
                        Dim i As Integer
                        ' LBound and UBound follow whatever bounds the returned array has instead
                        ' of assuming zero-based.
                        For i = LBound(ArrOfGroups) To UBound(ArrOfGroups)
                            Dim oUserGroup As EPDM.Interop.epdm.IEdmUserGroup7
                            oUserGroup = ArrOfGroups(i)
                            Group_UserList.Add(oUserGroup.ID.ToString)
                        Next



                        ' check access options
                        If Group_UserList.Count > 0 Then
                            ' The loop keeps running after a match; later groups can only set the
                            ' flag again, never clear it.
                            For Each IDgroups As String In Group_UserList
                                ' Access is a whole-number test of each group ID against the stored
                                ' AccessOptions text, not a match against parsed entries. A single
                                ' hit grants access.
                                If AccessListsGroup(AccessOptions, IDgroups) Then
                                    bl_Access = True
                                End If
                            Next
                        End If
                    Else
                        bl_Access = False
                    End If
                End If

                ' With access granted, any command ID other than 22 or 23 falls through and does
                ' nothing.
                If bl_Access = True Then
                    Select Case IdCmd
                        Case 22
                            CreateRange(_rcmConfigManagement, _myPDMStandard)
                        Case 23
                            ImportRange(_myPDMStandard)
                    End Select
                Else
                    ' Only a refused user reaches this message; registration failure is handled in
                    ' the outer Else.
                    MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("RangeCounter.msg002"), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Else
                _myPDMStandard.myCAD_WriteInLog(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg006"))
            End If

        Catch ex As Exception
            ' The error is logged, then rethrown wrapped with a translated message, so the caller
            ' sees the failure; the Finally still closes the Standard object.
            _myPDMStandard.myCAD_WriteInLog("error in StartRangeCounter")
            _myPDMStandard.myCAD_WriteErrInLog(ex)
            Throw New System.Exception(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            ' Runs on success, on refusal and after the rethrow alike, so the Standard object is
            ' closed on every path.
            If _myPDMStandard IsNot Nothing Then
                _myPDMStandard.Close()
                _myPDMStandard = Nothing
            End If
        End Try

    End Sub

    ''' <summary>True when the stored access text lists the group ID as a whole number: ID 1 is not in "|10".</summary>
    Friend Shared Function AccessListsGroup(ByVal stAccess As String, ByVal stGroupID As String) As Boolean
        ' The ID is escaped so it is matched literally, and the lookarounds forbid a digit on
        ' either side. Example: access "4;12" and ID "2": the only "2" has "1" before it, so the
        ' lookbehind fails and the result is False; ID "12" has ";" before it and the end of the
        ' text after it, so it matches.
        Return System.Text.RegularExpressions.Regex.IsMatch(stAccess, "(?<!\d)" & System.Text.RegularExpressions.Regex.Escape(stGroupID) & "(?!\d)")
    End Function

    ''' <summary>
    ''' Lets the user pick a counter and reservation in a form, saves the reservation to an .scxml
    ''' file, and optionally writes and opens a CSV of the reserved values.
    ''' </summary>
    Private Sub CreateRange(ByVal _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal _myPDMStandard As myPDMStandard2013.Standard)
        Try
            Dim traduction As New torneLix.RD.Tools.SmartCounter.ClLightLibrary
            ' All counters are read from the vault through this shared instance, which is also
            ' passed to the form and later used to write the reservation.
            Dim counterAll As torneLix.RD.Tools.SmartCounter.ClCounters = torneLix.RD.Tools.SmartCounter.ClCounters.GetInstance(_riedmGlobalVault, False)
            ' The wait cursor only covers reading the counters, which is the slow step before the
            ' form appears.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim counters As List(Of torneLix.RD.Tools.SmartCounter.clTypeCounter) = counterAll.GetAllCounter
            System.Windows.Forms.Cursor.Current = Cursors.Default
            traduction.LoadXml("TorteLin.NLSmyPDMtools.xml")


            Dim frmCreateRange As torneLix.RD.Tools.SmartCounter.frmRangeCounter
            If _rcmConfigManagement.Configuration.RangeCounter_ForceCounter Then
                ' If no counter has the forced name, Find returns Nothing. The user is told and
                ' no form is shown.
                Dim counter As torneLix.RD.Tools.SmartCounter.clTypeCounter = counters.Find(Function(t) t.Name = _rcmConfigManagement.Configuration.RangeCounter_ForceCounterName)
                If counter Is Nothing Then
                    MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg049") & vbCrLf & vbCrLf & _rcmConfigManagement.Configuration.RangeCounter_ForceCounterName, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If
                ' The forced counter's name is handed to the form and SelectCounter is set, so the
                ' form opens with that counter preselected.
                frmCreateRange = New torneLix.RD.Tools.SmartCounter.frmRangeCounter(traduction, counters, _riedmGlobalVault, counter.Name, counterAll)
                frmCreateRange.SelectCounter = True
            Else
                ' An empty name means no counter is preselected and the user chooses freely.
                frmCreateRange = New torneLix.RD.Tools.SmartCounter.frmRangeCounter(traduction, counters, _riedmGlobalVault, "", counterAll)
            End If

            traduction.TraductionsForm(frmCreateRange, frmCreateRange, Nothing)
            ' Cancelling the form ends the method without writing anything.
            If frmCreateRange.ShowDialog = DialogResult.OK Then
                Dim sf As New System.Windows.Forms.SaveFileDialog
                sf.AddExtension = True
                sf.Title = _myPDMStandard.mcmyCAD.Traduction2("msg051")
                sf.DefaultExt = "scxml"
                ' The suggested file name comes from the reservation name box; AddExtension
                ' appends ".scxml" when the user omits it.
                sf.FileName = frmCreateRange.swftbReserveName.Text
                sf.Filter = "Document SCXML|*.scxml"
                If sf.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' The counter is looked up again by the ID in the form's combo box, so the one
                    ' saved is the one shown at OK time, not necessarily the forced one.
                    Dim selCounter As torneLix.RD.Tools.SmartCounter.clTypeCounter = counters.Find(Function(t) t.ID = frmCreateRange.swfcbCounter.SelectedValue)
                    ' strValues starts empty and is given to CreateReservRange, then passed on
                    ' unchanged to CreateRangeValuesCSV.
                    Dim strValues As String = String.Empty

                    ' The CSV step only runs when the reservation file was created; a False result
                    ' ends the method quietly.
                    If counterAll.CreateReservRange(frmCreateRange, selCounter, sf.FileName, counterAll, traduction, strValues) = True Then
                        ' CSV
                        If frmCreateRange.swfcbCSV.Checked = True Then
                            ' The CSV is written to the same folder the user chose for the .scxml
                            ' file.
                            Dim stPath As String = System.IO.Path.GetDirectoryName(sf.FileName)
                            Try
                                ' The decimal value of the up-down control goes through a string
                                ' before CInt; for example 5 becomes "5" and then 5.
                                counterAll.CreateRangeValuesCSV(selCounter.Name, frmCreateRange.swfcbCounterAutoName.Text, frmCreateRange.swftbReserveName.Text, _
                                                          CInt(CStr(frmCreateRange.NumericUpDown1.Value)), frmCreateRange.swftbUserID.Text, _
                                                          frmCreateRange.swftbComment.Text, _
                                                          Date.Now, strValues, stPath, frmCreateRange.swfcbConcat.Checked)
                                MessageBox.Show(traduction.Traduction2("msg056"), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            Catch ex As Exception
                                ' A CSV failure is shown to the user but does not stop the method,
                                ' so opening the file is still attempted next.
                                MessageBox.Show(traduction.Traduction2("msg057") & vbCrLf & vbCrLf & ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                            If frmCreateRange.swfcbOpenCSV.Checked = True Then
                                ' The CSV path is assumed to be the folder plus the reservation
                                ' name; for folder C:\Out and name R1 the file opened is
                                ' C:\Out\R1.csv.
                                System.Diagnostics.Process.Start(stPath + "\" + frmCreateRange.swftbReserveName.Text + ".csv")
                            End If
                        End If

                    End If

                End If

            End If

        Catch ex As Exception
            ' Errors are logged and swallowed here, unlike StartRangeCounter, so the caller does
            ' not see them.
            _myPDMStandard.myCAD_WriteInLog("error in CreateRange")
            _myPDMStandard.myCAD_WriteErrInLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for one .scxml file, reads its counters, imports the first one and shows its settings
    ''' only when the import reports success.
    ''' </summary>
    Private Sub ImportRange(ByVal _myPDMStandard As myPDMStandard2013.Standard)
        Try
            Dim od As New System.Windows.Forms.OpenFileDialog
            od.Title = _myPDMStandard.mcmyCAD.Traduction2("RangeCounter.msg003")
            od.DefaultExt = "scxml"
            od.Filter = "Document SCXML|*.scxml"
            od.Multiselect = False
            If od.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim filePath As String = od.FileName
                Dim traduction As New torneLix.RD.Tools.SmartCounter.ClLightLibrary
                Dim counterAll As torneLix.RD.Tools.SmartCounter.ClCounters = torneLix.RD.Tools.SmartCounter.ClCounters.GetInstance(_riedmGlobalVault, False)
                ' Counters are read from the chosen file rather than from the vault's counter
                ' list.
                Dim counters As List(Of torneLix.RD.Tools.SmartCounter.clTypeCounter) = counterAll.GetRangeCounter(filePath)
                ' First throws on an empty list; that exception lands in the Catch below and is
                ' only logged.
                If counterAll.ImportRangeCounter(counters.First) = True Then
                    counterAll.ShowSettings(counters.First)
                End If
            End If

        Catch ex As Exception
            ' As in CreateRange, import failures are logged without a message to the user.
            _myPDMStandard.myCAD_WriteInLog("error in ImportRange")
            _myPDMStandard.myCAD_WriteErrInLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both halves of task setup and returns True unless an exception was caught; TaskSetup
    ''' builds the pages and TaskSetupButton stores them using the fields set by the first call.
    ''' </summary>
    Private Function processTaskConfigEvent(ByVal edmvault As EPDM.Interop.epdm.EdmVault5) As Boolean
        ' True means success here; it is only set to False in the Catch block.
        Dim blError As Boolean = True
        Dim poAccess = New myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)()
        Dim strConfig As String = ""
        Dim edmTaskProperties As EPDM.Interop.epdm.IEdmTaskProperties
        ' Starts as Nothing and is created later, either for the load-error message or once the
        ' general options are known.
        Dim _myPDMStandard As myPDMStandard2013.Standard = Nothing
        Try
            If _redmCmd.meCmdType = EPDM.Interop.epdm.EdmCmdType.EdmCmd_TaskSetup Then

                ' For a setup command the extra object is the task's property set, used both to
                ' read saved settings and to install the pages.
                edmTaskProperties = _redmCmd.mpoExtra
                edmTaskProperties.TaskFlags = EPDM.Interop.epdm.EdmTaskFlag.EdmTask_SupportsCancel + EPDM.Interop.epdm.EdmTaskFlag.EdmTask_SupportsChangeState
                Try
                    ' Settings are looked up under three keys in order, and the first non-empty
                    ' value wins; any exception leaves whatever was read so far.
                    strConfig = edmTaskProperties.GetValEx("myPDMtools-Settings")
                    If strConfig = "" Then
                        strConfig = edmTaskProperties.GetValEx("Set-" & edmTaskProperties.TaskName)
                        If strConfig = "" Then
                            strConfig = edmTaskProperties.GetValEx(edmTaskProperties.TaskName)
                        End If
                    End If
                Catch
                End Try

                ' With no stored settings, poAccess keeps its freshly constructed configuration
                ' and the pages open with those values.
                If strConfig <> "" Then
                    ' A parse failure only shows a message; setup continues with whatever poAccess
                    ' holds.
                    If poAccess.LoadConfigurationFromConfigString(strConfig) = False Then
                        If _myPDMStandard Is Nothing Then
                            ' Created with language -1 because the general options, which hold the
                            ' language, are not loaded yet.
                            _myPDMStandard = New myPDMStandard2013.Standard("FARO2014", -1)
                            _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
                        End If
                        MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg019"), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If

                ' The vault-wide general options supply the language, the task save path and data
                ' passed to the pages.
                Dim PDMGeneralOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData) = myPDMStandard2013.OptionsmPDMtools.LoadmyPDMtoolsOptions(_riedmGlobalVault, CInt("2025"))
                If _myPDMStandard Is Nothing Then
                    _myPDMStandard = New myPDMStandard2013.Standard("FARO2014", PDMGeneralOptions.Configuration.General_Language)
                    _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
                Else
                    ' If the object already exists from the error message, its language is
                    ' switched and the XML reloaded so later texts use the configured language.
                    _myPDMStandard.mcmyCAD.languageOptions = PDMGeneralOptions.Configuration.General_Language
                    _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
                End If

                ' Kept in a field, not a local, because the TaskSetupButton call reads its
                ' context-menu settings.
                spOptionsTools = New ucOptionTools(_riedmGlobalVault, poAccess, _myPDMStandard, "2025 SP1.1")

                ' CreateControl runs first so the control's Handle exists when it is handed to the
                ' setup pages.
                spOptionsTools.CreateControl()
                spOptionsTools.LoadData(_redmCmd, Nothing, PDMGeneralOptions)

                'General title options
                spOptionsTools.Title1.mcVersion = "2025 SP1.1"
                spOptionsTools.Title1.mcShowmyCAD = False
                spOptionsTools.Title1.mcShowHelp = True
                spOptionsTools.Title1.mcLanguage = _myPDMStandard.iLanguage
                spOptionsTools.Title1.mcShowTopMost = False
                spOptionsTools.Version = "2025 SP1.1"

                ' Local, but it stays reachable through the page array and the toggler attached
                ' below.
                Dim PDMMessageOptions As New ucPDMmessageTask(_riedmGlobalVault, poAccess, _myPDMStandard)
                PDMMessageOptions.LoadData()
                'General title options
                PDMMessageOptions.UserControlTitle1.mcVersion = "2025 SP1.1"
                PDMMessageOptions.UserControlTitle1.mcShowmyCAD = False
                PDMMessageOptions.UserControlTitle1.mcShowHelp = True
                PDMMessageOptions.UserControlTitle1.mcLanguage = _myPDMStandard.iLanguage
                PDMMessageOptions.UserControlTitle1.mcShowTopMost = False

                ' The main page receives the tools page and the message page so it can coordinate
                ' them.
                spOptions = New ucTaskOption(_riedmGlobalVault, poAccess, spOptionsTools, stPathInstallPDM, _myPDMStandard, PDMMessageOptions, PDMGeneralOptions)

                spOptions.PathSaveTask = PDMGeneralOptions.Configuration.General_PathTask

                spOptions.CreateControl()
                ' Data is loaded from the same command, so the page shows the settings that were
                ' read above.
                spOptions.LoadData(_redmCmd)

                ' Translation is applied after LoadData, once the controls are in their loaded
                ' state.
                _myPDMStandard.mcmyCAD.TraductionsForm(spOptions, spOptions, Nothing)

                ' The handler is attached after LoadData, so selection changes made while loading
                ' do not reach this handler. It disables the PDMMessage page for the PDMMessage tool.
                Dim toolToggler As New MessageTaskToggler With {.messageTask = PDMMessageOptions, .owner = Me}
                AddHandler spOptions.swfcbTools.SelectedIndexChanged, AddressOf toolToggler.OnToolChanged

                ' An upper bound of 2 gives three elements, one for each page filled below.
                Dim setuptoolsPages(2) As EPDM.Interop.epdm.EdmTaskSetupPage
                setuptoolsPages(0).mbsPageName = _myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg020")
                ' Each page is passed both as a window handle and as its implementing object.
                setuptoolsPages(0).mlPageHwnd = spOptions.Handle.ToInt32
                setuptoolsPages(0).mpoPageImpl = spOptions

                setuptoolsPages(1).mbsPageName = _myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg021")
                setuptoolsPages(1).mlPageHwnd = spOptionsTools.Handle.ToInt32
                setuptoolsPages(1).mpoPageImpl = spOptionsTools

                setuptoolsPages(2).mbsPageName = "PDMMessage"
                setuptoolsPages(2).mlPageHwnd = PDMMessageOptions.Handle.ToInt32
                setuptoolsPages(2).mpoPageImpl = PDMMessageOptions

                ' Installing the pages is the last step; any exception before it leaves the task
                ' without these pages and makes the method return False.
                edmTaskProperties.SetSetupPages(setuptoolsPages)

            ElseIf _redmCmd.meCmdType = EPDM.Interop.epdm.EdmCmdType.EdmCmd_TaskSetupButton Then
                ' Without a prior TaskSetup call the fields are Nothing and the button does
                ' nothing, returning True.
                If spOptions IsNot Nothing Then
                    If _redmCmd.mbsComment = "OK" Then
                        edmTaskProperties = _redmCmd.mpoExtra

                        ' When StoreData refuses, the command is cancelled and the fields are
                        ' kept, so the dialog stays usable.
                        If spOptions.StoreData(_redmCmd) = False Then
                            _redmCmd.mbCancel = True
                            Return False
                        End If
                        Dim bl_Menu As Boolean = False
                        ' A single-element array is reused; the tool index can match only one
                        ' branch, so at most one context menu is set.
                        Dim edmTMC(0) As EPDM.Interop.epdm.EdmTaskMenuCmd
                        ' Tool index 1 registers command 101; a blank menu name falls back to a
                        ' prefix plus the task name, e.g. task "Publish" gives
                        ' "RevisionTable-Publish".
                        If spOptions.swfcbTools.SelectedIndex = 1 Then
                            If spOptionsTools.ucOptionRevisionTable.IsContextMenuActive = True Then
                                Dim RevisionTableNameContextMenu As String = spOptionsTools.ucOptionRevisionTable.getNameContextMenu
                                If RevisionTableNameContextMenu = "" Then
                                    RevisionTableNameContextMenu = "RevisionTable-" & edmTaskProperties.TaskName
                                End If
                                edmTMC(0).mbsMenuString = RevisionTableNameContextMenu
                                edmTMC(0).mbsStatusBarHelp = RevisionTableNameContextMenu
                                edmTMC(0).mlCmdID = 101
                                edmTMC(0).mlEdmMenuFlags = EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_OnlyFiles + EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_ContextMenuItem
                                edmTaskProperties.SetMenuCmds(edmTMC)
                                bl_Menu = True
                            End If
                        End If
                        ' Tool index 0 registers command 102.
                        If spOptions.swfcbTools.SelectedIndex = 0 Then
                            If spOptionsTools.ucDocPublicationOptions.IsContextMenuActive = True Then
                                Dim DocPublicationNameContextMenu As String = spOptionsTools.ucDocPublicationOptions.getNameContextMenu
                                If DocPublicationNameContextMenu = "" Then
                                    DocPublicationNameContextMenu = "DocPublication-" & edmTaskProperties.TaskName
                                End If
                                edmTMC(0).mbsMenuString = DocPublicationNameContextMenu
                                edmTMC(0).mbsStatusBarHelp = DocPublicationNameContextMenu
                                edmTMC(0).mlCmdID = 102
                                ' The menu flags are only set when scheduling is checked;
                                ' otherwise the fresh structure keeps its default value of zero.
                                If spOptions.swfcbPlanification.Checked = True Then
                                    edmTMC(0).mlEdmMenuFlags = EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_OnlyFiles + EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_ContextMenuItem
                                End If
                                edmTaskProperties.SetMenuCmds(edmTMC)
                                bl_Menu = True
                            End If
                        End If
                        ' Tool index 3 also uses command 102 but takes its settings from the tools
                        ' page itself and has its own default name prefix.
                        If spOptions.swfcbTools.SelectedIndex = 3 Then
                            If spOptionsTools.IsContextMenuActive = True Then
                                Dim DocPublicationNameContextMenu As String = spOptionsTools.getNameContextMenu
                                If DocPublicationNameContextMenu = "" Then
                                    DocPublicationNameContextMenu = "DocPublication-AddFile-" & edmTaskProperties.TaskName
                                End If
                                edmTMC(0).mbsMenuString = DocPublicationNameContextMenu
                                edmTMC(0).mbsStatusBarHelp = DocPublicationNameContextMenu
                                edmTMC(0).mlCmdID = 102
                                edmTMC(0).mlEdmMenuFlags = EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_OnlyFiles + EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_ContextMenuItem
                                edmTaskProperties.SetMenuCmds(edmTMC)
                                bl_Menu = True
                            End If
                        End If

                        ' Tool index 4 uses command 102 as well, with the print page's settings.
                        If spOptions.swfcbTools.SelectedIndex = 4 Then
                            If spOptionsTools.ucDocPrintOptions.IsContextMenuActive = True Then
                                Dim DocPrintNameContextMenu As String = spOptionsTools.ucDocPrintOptions.getNameContextMenu
                                If DocPrintNameContextMenu = "" Then
                                    DocPrintNameContextMenu = "DocPrinter-" & edmTaskProperties.TaskName
                                End If
                                edmTMC(0).mbsMenuString = DocPrintNameContextMenu
                                edmTMC(0).mbsStatusBarHelp = DocPrintNameContextMenu
                                edmTMC(0).mlCmdID = 102
                                edmTMC(0).mlEdmMenuFlags = EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_OnlyFiles + EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_ContextMenuItem
                                edmTaskProperties.SetMenuCmds(edmTMC)
                                bl_Menu = True
                            End If
                        End If

                        ' Tool index 6 registers command 103, either for folders or for files,
                        ' without the context-menu flag used by the others.
                        If spOptions.swfcbTools.SelectedIndex = 6 Then
                            If spOptionsTools.IsDocBundleContextMenuActive = True Then
                                Dim DocBundleNameContextMenu As String = spOptionsTools.DocBundleNameContextMenu
                                If String.IsNullOrEmpty(DocBundleNameContextMenu) = True Then
                                    DocBundleNameContextMenu = "DocBundle-" & edmTaskProperties.TaskName
                                End If
                                edmTMC(0).mbsMenuString = DocBundleNameContextMenu
                                edmTMC(0).mbsStatusBarHelp = DocBundleNameContextMenu
                                edmTMC(0).mlCmdID = 103 'Cmd_ID
                                If spOptionsTools.DocBundleFolderActivate = True Then
                                    edmTMC(0).mlEdmMenuFlags = EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_OnlyFolders
                                Else
                                    edmTMC(0).mlEdmMenuFlags = EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_OnlyFiles
                                End If
                                edmTaskProperties.SetMenuCmds(edmTMC)
                                bl_Menu = True
                            End If
                        End If

                        ' Tool index 7 registers command 104, either for folders or for files
                        ' shown in the context menu.
                        If spOptions.swfcbTools.SelectedIndex = 7 Then
                            If spOptionsTools.IsPDMTaskActions_ContextMenuActive = True Then
                                Dim ContextMenuName As String = spOptionsTools.PDMTaskActions_ContextMenuName
                                If String.IsNullOrEmpty(ContextMenuName) = True Then
                                    ContextMenuName = "TaskActions-" & edmTaskProperties.TaskName
                                End If
                                edmTMC(0).mbsMenuString = ContextMenuName
                                edmTMC(0).mbsStatusBarHelp = ContextMenuName
                                edmTMC(0).mlCmdID = 104 'Cmd_ID
                                If spOptionsTools.IsPDMTaskActions_ContextMenuFolder = True Then
                                    edmTMC(0).mlEdmMenuFlags = EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_OnlyFolders
                                Else
                                    edmTMC(0).mlEdmMenuFlags = EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_OnlyFiles + EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_ContextMenuItem
                                End If

                                edmTaskProperties.SetMenuCmds(edmTMC)
                                bl_Menu = True
                            End If
                        End If

                        ' Tool index 8 registers command 105 for files in the context menu.
                        If spOptions.swfcbTools.SelectedIndex = 8 Then
                            If spOptionsTools.IsPDMmessage_ContextMenuActive = True Then
                                Dim ContextMenuName As String = spOptionsTools.PDMMessage_ContextMenuName
                                If String.IsNullOrEmpty(ContextMenuName) = True Then
                                    ContextMenuName = "PDMMessage-" & edmTaskProperties.TaskName
                                End If
                                edmTMC(0).mbsMenuString = ContextMenuName
                                edmTMC(0).mbsStatusBarHelp = ContextMenuName
                                edmTMC(0).mlCmdID = 105 'Cmd_ID
                                edmTMC(0).mlEdmMenuFlags = EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_OnlyFiles + EPDM.Interop.epdm.EdmMenuFlags.EdmMenu_ContextMenuItem

                                edmTaskProperties.SetMenuCmds(edmTMC)
                                bl_Menu = True
                            End If
                        End If

                        ' Tool indexes 2 and 5, or any tool whose menu is inactive, end here and
                        ' the task's menu commands are cleared.
                        If bl_Menu = False Then
                            edmTaskProperties.SetMenuCmds(Nothing)
                        End If


                        ' Clearing the fields means a later button call without a new TaskSetup
                        ' does nothing.
                        spOptions = Nothing
                        spOptionsTools = Nothing

                        'Save Inifile in the Vault
                        Try
                            ' Settings are read again after StoreData, using the same three-key
                            ' order as during setup.
                            strConfig = edmTaskProperties.GetValEx("myPDMtools-Settings")
                            If strConfig = "" Then
                                strConfig = edmTaskProperties.GetValEx("Set-" & edmTaskProperties.TaskName)
                                If strConfig = "" Then
                                    strConfig = edmTaskProperties.GetValEx(edmTaskProperties.TaskName)
                                End If

                            End If
                        Catch
                        End Try

                        If strConfig <> "" Then
                            ' The last non-empty settings text is copied into the vault dictionary
                            ' under "ConfigAddin".
                            getDictionaryManagement(edmvault).SetValue("ConfigAddin", strConfig)
                        End If

                        Try
                            If _myPDMStandard IsNot Nothing Then
                                _myPDMStandard.Close()
                                _myPDMStandard = Nothing
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    spOptions = Nothing
                    spOptionsTools = Nothing

                End If
            End If

        Catch ex As Exception
            ' Any exception makes the method return False; it is logged only if the Standard
            ' object exists at that point.
            blError = False
            If _myPDMStandard IsNot Nothing Then _myPDMStandard.myCAD_WriteErrInLog(ex)
        End Try
        Return blError
    End Function

    ''' <summary>
    ''' Replaces the command's extra object with a details control and points the parent window at
    ''' it; both arguments are ByRef, so the caller receives the changes.
    ''' </summary>
    Private Sub OnTaskDetails(ByRef poCmd As EPDM.Interop.epdm.EdmCmd, ByRef ppoData As System.Array)
        Dim edmTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance

        ' Options come from the command's own vault, not from the stored global vault.
        Dim PDMGeneralOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData) = myPDMStandard2013.OptionsmPDMtools.LoadmyPDMtoolsOptions(poCmd.mpoVault, CInt("2025"))
        Dim _myPDMStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", PDMGeneralOptions.Configuration.General_Language)
        _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

        edmTaskInstance = poCmd.mpoExtra
        Dim taskDetail As New UcTaskDetail(_myPDMStandard)
        ' The control is created so its Handle exists for mlParentWnd.
        taskDetail.CreateControl()
        poCmd.mpoExtra = taskDetail
        poCmd.mlParentWnd = taskDetail.Handle.ToInt32
        poCmd.mbsComment = _myPDMStandard.mcmyCAD.Traduction2("UcTaskDetail.msg01")
        ' The control is filled after it is handed over, using the task instance read at the
        ' start.
        taskDetail.LoadData(edmTaskInstance)
    End Sub

    ''' <summary>
    ''' Manage the version of myPDMtools
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ManageInstallFilemyPDMtools() As String
        ' The install folder comes from the assembly's CodeBase URI; LocalPath turns the file URI
        ' into a path and GetDirectoryName drops the file name.
        Dim a As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim stPathInstall As String = System.IO.Path.GetDirectoryName((New Uri(a.CodeBase)).LocalPath)

        Try
            ' Every file in the folder is counted; the count is compared with 30 below.
            Dim filesInDirectory = System.IO.Directory.GetFiles(stPathInstall)
            Dim countFiles As Integer
            countFiles = (From fileName In filesInDirectory).Count
            ' The assembly's file version is compared with the first line of the marker file.
            Dim stVersione As String = System.Diagnostics.FileVersionInfo.GetVersionInfo(a.Location).FileVersion
            Dim stversionPDM As String = ""
            If System.IO.File.Exists(stPathInstall & "\myPDMtools_ref.mp") Then
                Dim sr As System.IO.StreamReader = System.IO.File.OpenText(stPathInstall & "\myPDMtools_ref.mp")
                stversionPDM = sr.ReadLine
                sr.Close()
            Else
                ' A missing marker gives "noVersion", which is then compared like any other
                ' version text.
                stversionPDM = "noVersion"
            End If
            ' A refresh runs when there are fewer than 30 files or the versions differ; for
            ' example 25 files trigger it even when the versions match.
            If countFiles < 30 Or stVersione <> stversionPDM Then
                If System.IO.File.Exists(stPathInstall & "\myPDMtools_ref.zip") = True Then
                    ExtractmyPDMtoolsZip(stPathInstall, stVersione)
                Else
                    ' Everything up to the first "}" is kept and "}" appended; for a path like
                    ' C:\Base\{AB}5 the prefix is C:\Base\{AB}, and folders {AB}30 down to {AB}2
                    ' are then tried.
                    Dim stParent As String = stPathInstall.Split("}"c)(0) & "}"
                    ' Counting down means the highest-numbered sibling folder that has the zip is
                    ' used, and Exit For stops after the first one found.
                    For Ni As Integer = 30 To 2 Step -1
                        If System.IO.Directory.Exists(stParent & Ni) = True Then
                            If System.IO.File.Exists(stParent & Ni & "\myPDMtools_ref.zip") = True Then
                                ' The zip is copied without overwrite, which is possible because
                                ' this branch only runs when no local zip exists; the interop DLL
                                ' is overwritten.
                                System.IO.File.Copy(stParent & Ni & "\myPDMtools_ref.zip", stPathInstall & "\myPDMtools_ref.zip")
                                System.IO.File.Copy(stParent & Ni & "\Interop.EModelView.dll", stPathInstall & "\Interop.EModelView.dll", True)
                                ExtractmyPDMtoolsZip(stPathInstall, stVersione)
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
        ' Every exception above is swallowed, so the install folder is returned whether or not the
        ' refresh worked.
        Return stPathInstall
    End Function

    ''' <summary>
    ''' Unpacks the reference zip into a Refs subfolder, copies each file up into the install
    ''' folder, and writes the marker only when all copies succeeded.
    ''' </summary>
    Private Shared Sub ExtractmyPDMtoolsZip(stPathInstallPDM As String, version As String)


        ' Refs is created when missing and emptied when present; failures while emptying are
        ' ignored.
        If System.IO.Directory.Exists(stPathInstallPDM & "\Refs") = False Then
            System.IO.Directory.CreateDirectory(stPathInstallPDM & "\Refs")
        Else
            Try
                Dim fic() As String = System.IO.Directory.GetFiles(stPathInstallPDM & "\Refs")
                For Each fi As String In fic
                    System.IO.File.Delete(fi)
                Next
            Catch ex As Exception

            End Try
        End If

        Try
            ' ExtractToDirectory throws if a target file already exists, which is why Refs is
            ' emptied beforehand. Any failure here ends the refresh without writing the marker,
            ' so the next check runs it again.
            System.IO.Compression.ZipFile.ExtractToDirectory(stPathInstallPDM & "\myPDMtools_ref.zip", stPathInstallPDM & "\Refs")
        Catch ex As Exception
            Return
        End Try
        ' Tracks whether any single copy failed, so the marker is withheld and the next check
        ' repeats the refresh.
        Dim blCopyFailed As Boolean = False
        Try
            Dim fiRef() As String = System.IO.Directory.GetFiles(stPathInstallPDM & "\Refs")
            For Each fi As String In fiRef
                Try
                    ' Existing files are overwritten, and each copied file is removed from Refs so
                    ' the folder can be deleted afterwards.
                    System.IO.File.Copy(fi, stPathInstallPDM & "\" & System.IO.Path.GetFileName(fi), True)
                    System.IO.File.Delete(fi)
                Catch ex As Exception
                    ' One failed file does not stop the others; the remaining files are still
                    ' copied.
                    blCopyFailed = True
                End Try
            Next
        Catch ex As Exception
        End Try
        Try
            ' Directory.Delete without recursion only succeeds on an empty folder; if files are
            ' left, the exception is ignored.
            System.IO.Directory.Delete(stPathInstallPDM & "\Refs")
            If System.IO.File.Exists(stPathInstallPDM & "myPDMtools_ref.mp") Then
                System.IO.File.Delete(stPathInstallPDM & "myPDMtools_ref.mp")
            End If
        Catch ex As Exception
        End Try

        ' Without the marker, the next version check compares against "noVersion" and tries the
        ' refresh again.
        If blCopyFailed Then Return
        Dim fi3 As System.IO.StreamWriter
        fi3 = System.IO.File.CreateText(stPathInstallPDM & "\myPDMtools_ref.mp")
        fi3.Write(version)
        fi3.Flush()
        fi3.Close()
    End Sub

End Class
End Namespace

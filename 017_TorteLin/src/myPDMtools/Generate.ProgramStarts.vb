' Launches companion programs and a report dialog from PDM vault commands. Each launcher builds a
' localized Standard helper from the configured language, may open a log, checks registration
' against the shared _riedmGlobalVault, and then starts a separate process or shows a form. Where
' access is checked, a user named admin (in any letter case) always passes; anyone else passes
' only if one of their vault groups appears in the configured group IDs or names. Selected items
' reach child programs either as object IDs on the command line or through a temporary text file
' written by SaveListFilesSelection. Failures inside the Try blocks are logged and rethrown
' wrapped in a localized message, and the Finally blocks close the helper.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports EPDM.Interop
Imports System.IO

Namespace myPDMtools
Partial Public Class Generate
    Implements IEdmAddIn5

    ''' <summary>
    ''' Start Data Recovery
    ''' </summary>
    ''' <param name="vPpoData">not managed</param>
    ''' <param name="_rcmConfigManagement"></param>
    ''' <param name="poCmd"></param>
    ''' <param name="stPathDll"></param>
    ''' <remarks></remarks>
    Private Sub StartDataRecovery_Auto(ByVal vPpoData As Array, ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal poCmd As EdmCmd, ByVal stPathDll As String, ByVal CmdID As Integer)
        ' The helper is built before the Try, so an exception from its constructor or from LoadXml
        ' escapes without the logging and wrapping done in the Catch below.
        Dim _clStandard As New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language)
        _clStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

        ' The log is opened only when General_CreateLog is set, and before any registration or
        ' access check, so a denied attempt still leaves a log file.
        If _rcmConfigManagement.Configuration.General_CreateLog = True Then _clStandard.CreateLogFile("DataRecovery_Auto", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)

        Dim _clConfigurationManagement As New myPDMStandard2013.DataRecovery.DataRecoveryConfigurationManagement(Of myPDMStandard2013.DataRecovery.DataRecoveryConfigData)

        ' DataRecovery_Options holds the whole data recovery configuration as one string; loading
        ' it here yields the menu list that is searched next.
        _clConfigurationManagement.LoadConfigurationFromConfigString(_rcmConfigManagement.Configuration.DataRecovery_Options)

        ' The command ID of the clicked menu item selects the matching entry; List.Find returns
        ' Nothing when no entry's sID equals CmdID.
        Dim _clMenu As myPDMStandard2013.DataRecovery.DataRecoveryConfigData.clMenu = _clConfigurationManagement.Configuration.lstClMenu.Find(Function(m) m.sID = CmdID)

        Try
            ' A failed registration check exits silently here, with no log line, unlike the other
            ' launchers; the Finally block still runs.
            If CheckRegistration(CType(_riedmGlobalVault, IEdmVault5), True, _clStandard) = False Then Exit Sub

            Dim blGoodAccess As Boolean
            blGoodAccess = False

            Dim _usrLoggedInUser As IEdmUser8
            ' The vault object also implements the user manager interface, which is why this cast
            ' can return the logged-in user.
            _usrLoggedInUser = CType(_riedmGlobalVault, IEdmUserMgr5).GetLoggedInUser() 'Get the active user

            ' Comparing in lower case means "Admin" or "ADMIN" also bypasses the group check.
            If _usrLoggedInUser.Name.ToLower = "admin" Then
                blGoodAccess = True
            Else
                ' A menu entry with no group list grants access to no one except admin.
                If _clMenu.lstGroupsID Is Nothing Then
                    blGoodAccess = False
                Else
                    If blGoodAccess = False Then
                        Dim lstGroupUserID As New List(Of Integer)

                        Dim oGroupsList() As Object = Nothing
                        ' GetGroupMemberships fills oGroupsList by reference, and the loop then
                        ' walks it from its lower to its upper bound.
                        _usrLoggedInUser.GetGroupMemberships(oGroupsList)

                        For i = LBound(oGroupsList) To UBound(oGroupsList)
                            Dim iWFGroup As IEdmUserGroup7 = oGroupsList(i)
                            lstGroupUserID.Add(iWFGroup.ID)
                        Next

                        'il l'utilisateur appartient à un groupe
                        If lstGroupUserID.Count > 0 Then
                            ' The loop does not stop at the first match; access is granted if any
                            ' group matches. Example: groups 4 and 9 against lstGroupsID {9, 12}
                            ' match on 9.
                            For Each iIDGroupuser As Integer In lstGroupUserID
                                'Si le groupe de l'utilisateur fait partie d'un des groupe accepté pour cette condition
                                If _clMenu.lstGroupsID.Contains(iIDGroupuser) Then
                                    blGoodAccess = True
                                End If
                            Next
                        End If
                    End If
                End If
            End If


            If blGoodAccess = True Then 'Authorized
                'Start data recovery
                Dim someProcess As New Process()
                ' The executable is expected in the same folder as the add-in DLL, given by
                ' stPathDll.
                Dim pathProgExe As String = Path.Combine(stPathDll, "DataRecovery.exe")
                Dim blCreateLogFile As String = 0
                If _rcmConfigManagement.Configuration.General_CreateLog = True Then
                    blCreateLogFile = 1
                End If

                someProcess.StartInfo.FileName = pathProgExe
                ' Example: View:="Vault" Login:="svc" SettingsMode:="True" SettingsID:="3"
                ' AutoMode:="True". The user and password come from the menu entry, not from the
                ' logged-in user. The password goes encoded to standard input, not on the command
                ' line that other processes can read.
                someProcess.StartInfo.Arguments = String.Format("View:=""{0}"" Login:=""{1}"" SettingsMode:=""{2}"" SettingsID:=""{3}"" AutoMode:=""{4}""", _riedmGlobalVault.Name, _clMenu.sUser, "True", _clMenu.sID, "True")
                ' Standard input can only be redirected when the process is started without the
                ' shell, so these two settings must stay together.
                someProcess.StartInfo.UseShellExecute = False
                someProcess.StartInfo.RedirectStandardInput = True
                someProcess.Start()
                ' The password from the menu entry is encoded with key "OL" and written as a
                ' single line; closing the stream next signals end of input to the child.
                someProcess.StandardInput.WriteLine(_clStandard.mcStandard.EncodingText(_clMenu.sPassWord, "OL"))
                someProcess.StandardInput.Close()
            Else
                ' The denial uses the PDMProperties.msg001 text with a DataRecovery caption.
                MessageBox.Show(_clStandard.mcmyCAD.Traduction2("PDMProperties.msg001"), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            _clStandard.myCAD_WriteInLog("error in StartDataRecovery")
            _clStandard.myCAD_WriteErrInLog(ex, Err)
            ' The original exception is kept as InnerException under a localized message.
            Throw New Exception(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            ' Finally also runs after the Exit Sub inside the Try, so the helper is closed on
            ' success, on denial and on error.
            If _clStandard IsNot Nothing Then
                _clStandard.Close()
                _clStandard = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Start PDM Viewer
    ''' </summary>
    ''' <param name="vPpoData">may be only 1 file for thisCommand</param>
    ''' <param name="_rcmConfigManagement"></param>
    ''' <param name="poCmd"></param>
    ''' <param name="stPathDll"></param>
    ''' <remarks></remarks>
    Private Sub StartPDMViewer(ByVal vPpoData As Array, ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal poCmd As EdmCmd, ByVal stPathDll As String)
        ' No log file is created for the viewer; the registration failure below is logged only if
        ' a log is already open in the helper.
        Dim _clStandard As New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language)
        _clStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

        Dim iFile As IEdmFile5 = Nothing
        Dim iFileParentfolder As IEdmFolder5 = Nothing

        ' Entries with a zero mlObjectID1 are folders and are skipped; for a file, mlObjectID3 is
        ' the ID of its parent folder.
        For Each oData As EdmCmdData In vPpoData
            'The command is only on the main documents
            If Not oData.mlObjectID1 = 0 Then
                iFile = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_File, oData.mlObjectID1)
                iFileParentfolder = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, oData.mlObjectID3)
                ' Only the first selected file is used, whatever the size of the selection.
                Exit For
            End If
        Next

        Try
            ' Unlike the other launchers, this one has no group check; registration is the only
            ' gate.
            If CheckRegistration(CType(_riedmGlobalVault, IEdmVault5), True, _clStandard) = False Then
                _clStandard.myCAD_WriteInLog(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg006"))
                Exit Sub
            End If
            Dim someProcess As New Process()
            Dim pathProgExe As String = Path.Combine(stPathDll, "PDMViewer.exe")
            Dim blCreateLogFile As String = 0
            If _rcmConfigManagement.Configuration.General_CreateLog = True Then
                blCreateLogFile = 1
            End If

            someProcess.StartInfo.FileName = pathProgExe
            ' With no file in the selection, Arguments stays empty and the viewer starts without a
            ' file.
            If Not iFile Is Nothing Then
                ' GetLocalPath needs the parent folder ID because one vault file can be shared
                ' into several folders.
                someProcess.StartInfo.Arguments = String.Format("FilePath:=""{0}"" Language:={1}", iFile.GetLocalPath(iFileParentfolder.ID), _rcmConfigManagement.Configuration.General_Language)
            End If

            someProcess.Start()
        Catch ex As Exception
            _clStandard.myCAD_WriteInLog("error in StartViewer")
            _clStandard.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            If _clStandard IsNot Nothing Then
                _clStandard.Close()
                _clStandard = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Start PDMProperties
    ''' </summary>
    ''' <param name="vPpoData">may be several files for this Command. This list is based on command selection (.poCmd)</param>
    ''' <param name="_rcmConfigManagement"></param>
    ''' <param name="poCmd">contain user selection when invoking the command</param>
    ''' <param name="stPathDll"></param>
    ''' <remarks></remarks>
    Private Sub StartPDMProperties(ByVal vPpoData As Array, ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal poCmd As EdmCmd, ByVal stPathDll As String)
        Dim _clStandard As New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language)
        _clStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

        Dim FilesSelection As String = ""

        ' This runs before the Try, so a failure creating the log file is not caught below.
        If _rcmConfigManagement.Configuration.General_CreateLog = True Then _clStandard.CreateLogFile("PDMProperties", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)

        If vPpoData.Length > 0 Then
            ' The temporary list file is written before registration and access are checked, so it
            ' is created even when the launch is refused.
            FilesSelection = SaveListFilesSelection(vPpoData)
        End If

        Try
            If CheckRegistration(CType(_riedmGlobalVault, IEdmVault5), True, _clStandard) = False Then
                _clStandard.myCAD_WriteInLog(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg006"))
                Exit Sub
            End If

            'controle de l'accessibilité à cette fonction

            Dim blGoodAccess As Boolean
            blGoodAccess = False

            Dim _usrLoggedInUser As IEdmUser8
            _usrLoggedInUser = CType(_riedmGlobalVault, IEdmUserMgr5).GetLoggedInUser() 'Get the active user

            If _usrLoggedInUser.Name.ToLower = "admin" Then
                blGoodAccess = True
            Else
                ' Access for this tool comes from a single configuration string of group IDs, not
                ' from a per-menu list.
                If _rcmConfigManagement.Configuration.PDMProperties_AccessOptions Is Nothing Then
                    blGoodAccess = False
                Else
                    Dim stGroupIDAccess As String = _rcmConfigManagement.Configuration.PDMProperties_AccessOptions
                    ' Any run of non-digits separates IDs. Example: "3; 12,40" gives
                    ' {"3","12","40"}, and ";5" gives {"", "5"}; an empty string gives {""}, which
                    ' no group ID equals.
                    Dim arrGroupIDAccess() As String = System.Text.RegularExpressions.Regex.Split(stGroupIDAccess, "\D+")

                    Dim lstGroupUserID As New List(Of String)

                    Dim oGroupsList() As Object = Nothing
                    _usrLoggedInUser.GetGroupMemberships(oGroupsList)

                    For i = LBound(oGroupsList) To UBound(oGroupsList)
                        Dim iWFGroup As IEdmUserGroup7 = oGroupsList(i)
                        ' IDs are compared as text, so a configured "07" does not match group 7.
                        lstGroupUserID.Add(iWFGroup.ID.ToString)
                    Next

                    'il l'utilisateur appartient à un groupe
                    If lstGroupUserID.Count > 0 Then
                        For Each iIDGroupuser As String In lstGroupUserID
                            'Si le groupe de l'utilisateur fait partie d'un des groupe accepté pour cette condition
                            If Array.IndexOf(arrGroupIDAccess, iIDGroupuser) >= 0 Then
                                blGoodAccess = True
                            End If
                        Next
                    End If
                End If
            End If


            If blGoodAccess = True Then 'Authorized

                Dim someProcess As New Process()
                Dim pathProgExe As String = Path.Combine(stPathDll, "PDMProperties.exe")
                Dim blCreateLogFile As String = 0
                If _rcmConfigManagement.Configuration.General_CreateLog = True Then
                    blCreateLogFile = 1
                End If

                someProcess.StartInfo.FileName = pathProgExe
                ' CreateLog is passed as 0 or 1, Login is the logged-in user rather than a stored
                ' account, and sPathFileSelection is the temp file path or "" when nothing was
                ' written.
                someProcess.StartInfo.Arguments = String.Format("CreateLog:=""{0}"" PathLog:=""{1}"" DayLog:=""{2}"" View:=""{3}"" Login:=""{4}"" sPathFileSelection:=""{5}"" language:=""{6}", blCreateLogFile, _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep, CType(_riedmGlobalVault, IEdmVault5).Name, _usrLoggedInUser.Name, FilesSelection, _rcmConfigManagement.Configuration.General_Language)
                someProcess.Start()

            Else
                MessageBox.Show(_clStandard.mcmyCAD.Traduction2("PDMProperties.msg001"), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            _clStandard.myCAD_WriteInLog("error in StartPDMProperties")
            _clStandard.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            If _clStandard IsNot Nothing Then
                _clStandard.Close()
                _clStandard = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' save list of files selected in tempfile. If no files selected, return ""
    ''' </summary>
    ''' <param name="vPpoData">list of files selected</param>
    ''' <returns>template file path</returns>
    ''' <remarks></remarks>
    Private Function SaveListFilesSelection(ByVal vPpoData As Array) As String
        Try
            ' An empty selection creates no temp file, and callers pass "" on as the selection
            ' path.
            If vPpoData.Length = 0 Then
                Return ""
            End If

            ' GetTempFileName creates a zero-byte file with a unique name in the user's temp
            ' folder, which the writer then overwrites.
            Dim tempFile As String = IO.Path.GetTempFileName()

            Using sw As New System.IO.StreamWriter(tempFile)

                For Each oData As EdmCmdData In vPpoData
                    Dim iFile As IEdmFile5 = Nothing
                    Dim iFolder As IEdmFolder5 = Nothing
                    ' mlObjectID3 is read as the parent folder for every entry, file or folder,
                    ' and the written path is built from that folder's local path.
                    Dim iFileParentfolder As IEdmFolder5 = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, oData.mlObjectID3)
                    ' A nonzero mlObjectID1 marks a file. Example: parent "C:\Vault\Parts" and
                    ' file "Bolt.prt" give the line "C:\Vault\Parts\Bolt.prt".
                    If Not oData.mlObjectID1 = 0 Then
                        iFile = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_File, oData.mlObjectID1)
                        sw.WriteLine(iFileParentfolder.LocalPath & "\" & iFile.Name)
                    Else
                        ' For a folder entry, mlObjectID2 is the selected folder, whose name is
                        ' appended to the parent's local path.
                        iFolder = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, oData.mlObjectID2)
                        sw.WriteLine(iFileParentfolder.LocalPath & "\" & iFolder.Name)
                    End If
                Next

                sw.Close()
            End Using
            ' One line is written per selected entry, in selection order.
            Return tempFile

        Catch
            ' Any failure returns "", so the child program gets no selection; a temp file created
            ' before the failure stays on disk.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Open PDMPropertiesCard
    ''' </summary>
    ''' <param name="vPpoData"></param>
    ''' <param name="rcmConfigManagement"></param>
    ''' <param name="poCmd"></param>
    ''' <param name="stPathDll"></param>
    ''' <remarks></remarks>
    Public Sub StartPdmPropertiesCard(ByVal vPpoData As Array, ByRef rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal poCmd As EdmCmd, ByVal stPathDll As String)
        Dim _clStandard As New myPDMStandard2013.Standard("FARO2014", rcmConfigManagement.Configuration.General_Language)
        _clStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

        Dim FilesSelection As String = ""

        If rcmConfigManagement.Configuration.General_CreateLog = True Then _clStandard.CreateLogFile("PDMPropertiesCardStartLog", rcmConfigManagement.Configuration.General_Pathlog, rcmConfigManagement.Configuration.General_DayLogKeep)

        If vPpoData.Length > 0 Then
            FilesSelection = SaveListFilesSelection(vPpoData)
        End If

        Try
            ' Only registration gates this launch; there is no group check, and a failure is
            ' logged rather than shown to the user.
            If CheckRegistration(CType(_riedmGlobalVault, IEdmVault5), True, _clStandard) = True Then
                Dim someProcess As New Process()
                Dim pathProgExe As String = Path.Combine(stPathDll, "PDMPropertiesCard.exe")
                Dim blCreateLogFile As String = 0
                If rcmConfigManagement.Configuration.General_CreateLog = True Then
                    blCreateLogFile = 1
                End If

                someProcess.StartInfo.FileName = pathProgExe
                ' Unlike PDMProperties, no login, language or CreateLog flag is passed; only the
                ' log path, day count, vault name and selection file.
                someProcess.StartInfo.Arguments = String.Format("PathLog:=""{0}"" DayLog:=""{1}"" View:=""{2}"" sPathFileSelection:=""{3}""", rcmConfigManagement.Configuration.General_Pathlog, rcmConfigManagement.Configuration.General_DayLogKeep, _riedmGlobalVault.Name, FilesSelection)
                someProcess.Start()
            Else
                _clStandard.myCAD_WriteInLog(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg006"))
            End If
        Catch ex As Exception
            _clStandard.myCAD_WriteInLog("error in StartPDMPropertiesCard")
            _clStandard.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            If _clStandard IsNot Nothing Then
                _clStandard.Close()
                _clStandard = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Open DragToPDM
    ''' </summary>
    ''' <param name="_rcmConfigManagement"></param>
    ''' <param name="stPathDll"></param>
    ''' <param name="PDMVault"></param>
    ''' <remarks></remarks>
    Public Sub StartDragToPDm(ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal stPathDll As String, ByVal PDMVault As IEdmVault5)
        Dim _clStandard As New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language)
        _clStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

        Try
            Dim blExist As Boolean = False
            ' ProcessName has no ".exe" suffix and the comparison ignores case, so any running
            ' DragToPDM instance blocks a second start.
            For Each p As Process In Process.GetProcesses
                If String.Compare(p.ProcessName, "DragToPDM", True) = 0 Then
                    blExist = True
                End If
            Next

            ' When an instance is already running, the method returns without starting a new one
            ' or bringing the old one forward.
            If blExist = False Then
                Dim someProcess As New Process()
                Dim pathProgExe As String = Path.Combine(stPathDll, "DragToPDM.exe")

                someProcess.StartInfo.FileName = pathProgExe
                ' Only the vault name is passed; this launcher does no registration or access
                ' check.
                someProcess.StartInfo.Arguments = String.Format("View:=""{0}""", PDMVault.Name)
                someProcess.StartInfo.UseShellExecute = False
                someProcess.Start()
            End If
        Catch ex As Exception
            _clStandard.myCAD_WriteInLog("error in StartDragToPDm")
            _clStandard.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            If _clStandard IsNot Nothing Then
                _clStandard.Close()
                _clStandard = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Open PDMOutsourcing
    ''' </summary>
    ''' <param name="_rcmConfigManagement"></param>
    ''' <param name="stPathDll"></param>
    ''' <param name="PDMVault"></param>
    ''' <param name="poCmd"></param>
    ''' <param name="ppoData"></param>
    ''' <remarks></remarks>
    Public Sub StartPDMOutsourcing(ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal stPathDll As String, ByVal PDMVault As IEdmVault5, ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData)
        Dim _clStandard As New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language)
        _clStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

        ' Registration is checked before the Try, so a failure here returns at once, with no log
        ' line and without reaching the Finally block below.
        Dim blResult As Boolean = CheckRegistration(CType(_riedmGlobalVault, IEdmVault5), True, _clStandard)
        If blResult = False Then Exit Sub
        ' Usage is reported only after registration has passed.
        _clStandard.mcmyCAD.SendStat(_riedmGlobalVault, "PDMOutsourcing", "myPDMtools")

        Try
            Dim blExist As Boolean = False
            For Each p As Process In Process.GetProcesses
                ' The same single-instance scan as DragToPDM, matched on the name PDMOutsourcing.
                If String.Compare(p.ProcessName, "PDMOutsourcing", True) = 0 Then
                    blExist = True
                End If
            Next

            If blExist = False Then
                Dim _usrLoggedInUser As IEdmUser8
                _usrLoggedInUser = CType(PDMVault, IEdmUserMgr5).GetLoggedInUser() 'Get the active user

                ' Only a selection of exactly one item launches the program; zero or several items
                ' do nothing, with no message.
                If ppoData.Count = 1 Then
                    Dim someProcess As New Process()
                    Dim pathProgExe As String = Path.Combine(stPathDll, "PDMOutsourcing.exe")
                    someProcess.StartInfo.FileName = pathProgExe

                    ' -f gets the selected file ID and -p its parent folder ID; if the single item
                    ' is a folder, mlObjectID1 is 0.
                    someProcess.StartInfo.Arguments = String.Format("-v ""{0}"" -u ""{1}"" -f {2} -p {3}", PDMVault.Name, _usrLoggedInUser.Name, ppoData(0).mlObjectID1, ppoData(0).mlObjectID3)
                    someProcess.StartInfo.UseShellExecute = False
                    someProcess.Start()
                End If
            End If
        Catch ex As Exception
            _clStandard.myCAD_WriteInLog("error in StartPDMOutsourcing")
            _clStandard.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            If _clStandard IsNot Nothing Then
                _clStandard.Close()
                _clStandard = Nothing
            End If
        End Try

    End Sub

    Private Sub WorkPDMReport(ByVal vPpoData As Array, ByVal _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal clRapport As myPDMStandard2013.PDMReport.PDMReportConfigData.clRapport)
        Dim _clStandard As New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language)
        _clStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

        Try
            ' Here the log is opened inside the Try, so a failure to create it is logged and
            ' wrapped like any other error.
            If _rcmConfigManagement.Configuration.General_CreateLog = True Then _clStandard.CreateLogFile("PDMReport", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)

            Dim _clConfigurationManagement As New myPDMStandard2013.PDMReport.PDMReportConfigurationManagement(Of myPDMStandard2013.PDMReport.PDMReportConfigData)

            ' Report settings come from their own configuration string, PDMReport_Options,
            ' separate from the clRapport passed in.
            _clConfigurationManagement.LoadConfigurationFromConfigString(_rcmConfigManagement.Configuration.PDMReport_Options)

            If CheckRegistration(CType(_riedmGlobalVault, IEdmVault5), True, _clStandard) = False Then
                _clStandard.myCAD_WriteInLog(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg006"))
                Exit Sub
            End If

            ' Usage is reported only after registration has passed and before the access check.
            _clStandard.mcmyCAD.SendStat(_riedmGlobalVault, "PDMReport", "myPDMtools")

            Dim _lstIedmUGroup As New List(Of EPDM.Interop.epdm.IEdmUserGroup7)
            Dim blGoodAccess As Boolean = False

            Dim _iedmUser As IEdmUser8 = CType(_riedmGlobalVault, IEdmUserMgr5).GetLoggedInUser()

            ' Comparing in upper case means any casing of admin skips the group check.
            If Not _iedmUser.Name.ToUpper = "ADMIN" Then
                Dim oGroupsList As Object = Nothing
                ' oGroupsList is a plain Object here, so LBound, UBound and indexing act on the
                ' array that GetGroupMemberships returns by reference.
                _iedmUser.GetGroupMemberships(oGroupsList)

                For i = LBound(oGroupsList) To UBound(oGroupsList)
                    Dim iWFGroup As IEdmUserGroup7 = oGroupsList(i)
                    _lstIedmUGroup.Add(iWFGroup)
                Next

                For Each iGrp As EPDM.Interop.epdm.IEdmUserGroup7 In _lstIedmUGroup
                    ' Access here matches group names against clRapport.lstPermission, not IDs, so
                    ' renaming a vault group changes who may run the report. The first match ends
                    ' the loop.
                    If Not clRapport.lstPermission.Find(Function(m) m = iGrp.Name) Is Nothing Then
                        blGoodAccess = True
                        Exit For
                    End If
                Next
            Else
                blGoodAccess = True
            End If


            If blGoodAccess = True Then

                Dim clResult As PDMReport.clResult = Nothing

                If vPpoData.Length <> 0 Then

                    ' Each entry replaces clResult, so the dialog is built from the last entry in
                    ' vPpoData. A folder entry passes its own ID (mlObjectID2), and a file entry
                    ' passes its parent folder ID (mlObjectID3).
                    For Each oData As EdmCmdData In vPpoData
                        'The command is only on the main documents
                        If oData.mlObjectID1 = 0 Then
                            clResult = New PDMReport.clResult(oData.mlObjectID2, _riedmGlobalVault, _clStandard, _clConfigurationManagement, _rcmConfigManagement, clRapport, stPathInstallPDM)
                        Else
                            clResult = New PDMReport.clResult(oData.mlObjectID3, _riedmGlobalVault, _clStandard, _clConfigurationManagement, _rcmConfigManagement, clRapport, stPathInstallPDM)
                        End If
                    Next
                Else
                    ' With no selection, Nothing is passed in place of a folder ID.
                    clResult = New PDMReport.clResult(Nothing, _riedmGlobalVault, _clStandard, _clConfigurationManagement, _rcmConfigManagement, clRapport, stPathInstallPDM)

                End If

                ' The form is localized before its title bar settings are applied and before it is
                ' shown.
                _clStandard.mcmyCAD.TraductionsForm(clResult, clResult, Nothing)

                clResult.Title1.mcVersion = "2025 SP1.1"
                clResult.Title1.blShowHelp = True
                clResult.Title1.mcLanguage = _clStandard.iLanguage
                ' TopMost keeps the modal dialog above the vault window; ShowDialog blocks until
                ' it closes, and the form is then disposed.
                clResult.TopMost = True
                clResult.ShowDialog()
                clResult.Dispose()
            Else
                ' The same localized message, formatted with the report name, is shown to the user
                ' and written to the log.
                System.Windows.Forms.MessageBox.Show(_clStandard.mcmyCAD.Traduction2("PDMReport.msg095", clRapport.sName), "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                _clStandard.myCAD_WriteInLog(_clStandard.mcmyCAD.Traduction2("PDMReport.msg095", clRapport.sName))
            End If
        Catch ex As Exception
            _clStandard.myCAD_WriteInLog("error in WorkPDMReport")
            _clStandard.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(_clStandard.mcmyCAD.Traduction2("myPDMtools.msg049"), ex)
        Finally
            If _clStandard IsNot Nothing Then
                _clStandard.Close()
                _clStandard = Nothing
            End If
        End Try
    End Sub

End Class
End Namespace

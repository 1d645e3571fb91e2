' Handles the vault add-in events for DocBundle: it adds two context menus, starts the external
' DocBundle.exe from them, and runs the DocBundle task on the server. OnTaskLaunch runs on the
' client at launch time. It stores the launching user and, optionally, a serialized per-file
' configuration choice in task variables. OnTaskRun then works in one of two modes. In analyse
' mode it collects the selected files and folders, copies a model .mptdb next to the first one,
' fills it through BundleService, generates the bundle and deletes the .mptdb. In the other mode
' it generates directly from an existing .mptdb. All state lives in Shared fields that are set
' through INSTANCE, so every call depends on the dependencies last passed there.
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports TorteLin.SerialNumber
Imports EPDM.Interop.epdm
Imports System.IO
Imports myPDMStandard2013.Talsaro.ePDMCore
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports DocBundle
Imports DocBundle.Core
Imports DocBundle.Services


Namespace myPDMtools
''' <summary>
''' Cached handler: all fields are Shared, so whichever instance is current, every method reads the
''' dependencies most recently passed to INSTANCE.
''' </summary>
Class DocBundleEventHandler

#Region "Declarations"
    ''' <summary>
    ''' Gives access to logging, translation (Traduction2), PDM helpers (mcPdm) and statistics.
    ''' </summary>
    Private Shared _Standard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Used only by StatProcess to check registration before the external tool is started.
    ''' </summary>
    Private Shared _Generate As Generate
    ''' <summary>
    ''' General add-in configuration: menu activation and name, language, log path, log retention
    ''' and default favorite.
    ''' </summary>
    Private Shared _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData)
    ''' <summary>
    ''' Task configuration: process type, model file and folder, analyse options and notification
    ''' settings.
    ''' </summary>
    Private Shared _rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData)
    Private Shared _Instance As DocBundleEventHandler


    ''' <summary>
    ''' Returns the cached handler and rebuilds it whenever any of the four dependencies differs by
    ''' reference from the stored ones. Because the constructor overwrites the Shared fields, a
    ''' rebuild also changes what the previous instance sees.
    ''' </summary>
    Public Shared ReadOnly Property INSTANCE(standard As myPDMStandard2013.Standard, rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData), rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData), igenerate As Generate) As DocBundleEventHandler
        Get
            ' Reference comparisons (IsNot) only: an equal but distinct configuration object still
            ' forces a new instance.
            If (_Instance Is Nothing) OrElse (_Standard IsNot standard) OrElse (_rcmConfigManagement IsNot rcmConfigManagement) OrElse (rtcmTaskConfigMng IsNot _rtcmTaskConfigMng) OrElse (_Generate IsNot igenerate) Then
                _Instance = New DocBundleEventHandler(standard, rcmConfigManagement, rtcmTaskConfigMng, igenerate)
            End If
            Return _Instance
        End Get
    End Property
#End Region

#Region "Constructeurs"
    ''' <summary>
    ''' Constructeur de la classe
    ''' </summary>
    Private Sub New(standard As myPDMStandard2013.Standard, rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData), rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData), igenerate As Generate)
        ' Writes Shared fields, so constructing a new instance replaces the state for every
        ' existing one.
        _Standard = standard
        _rcmConfigManagement = rcmConfigManagement
        _rtcmTaskConfigMng = rtcmTaskConfigMng
        _Generate = igenerate
    End Sub
#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Menu IDs 30 and 31 added here are the values OnMenu dispatches on; changing one requires
    ''' changing the other.
    ''' </summary>
    Public Sub OnAddInInfo(ByRef menuToCreate As List(Of AddMenuPDM))
        'Cette fonction permet d'ajouter des menus contextuels en fournissant les 3 informations suivantes
        'Pour chaque nouveau menu
        '         '1. L'emplacement d'apparition dans le menu contextuel d'un fichier
        '         '2. Le libellé du menu
        '         '3. Les états pour lesquels le menu apparait
        '0 - 99 : zone reservée à l'ePDMStandard
        '100 et + : Disponible pour les développements spécifique
        'Ajout des menus DocBundle
        If _rcmConfigManagement.Configuration.DocBundle_Activate Then
            ' Menus are added only when DocBundle_Activate is set; otherwise the list is left
            ' untouched.
            Dim menuName As String = String.Empty
            ' An empty or null configured name falls back to "myPDMtools", so both entries always
            ' sit under a submenu.
            If (String.IsNullOrEmpty(_rcmConfigManagement.Configuration.DocBundle_ActivateName)) Then menuName = "myPDMtools" Else menuName = _rcmConfigManagement.Configuration.DocBundle_ActivateName
            ' The trailing backslash makes the text before it a submenu. For example,
            ' "myPDMtools\" plus the translated label puts the entry under a "myPDMtools" submenu.
            menuName = menuName + "\"
            ' Entry 30 uses a raw flag value instead of named flags; OnMenu handles it with the
            ' current folder only.
            menuToCreate.Add(New AddMenuPDM(30, menuName & _Standard.mcmyCAD.Traduction2("DocBundle.msg070"), CType(131072, EdmMenuFlags), "DocBundle", "DocBundle"))
            ' Entry 31 requires exactly one selected file, which is why OnMenu reads only
            ' ppoData(0).
            menuToCreate.Add(New AddMenuPDM(31, menuName & _Standard.mcmyCAD.Traduction2("DocBundle.msg071"), EdmMenuFlags.EdmMenu_OnlySingleSelection Or EdmMenuFlags.EdmMenu_OnlyFiles Or EdmMenuFlags.EdmMenu_MustHaveSelection, "DocBundle", "DocBundle"))
        End If

    End Sub

    ''' <summary>
    ''' Routes menu clicks to StatProcess. Nothing propagates to the caller; every exception is
    ''' shown through the form logger instead.
    ''' </summary>
    Public Sub OnMenu(poCmd As EdmCmd, ByRef ppoData As EdmCmdData(), stInstallFile As String)
        Try
            ' Only IDs 30 and 31 are handled; other command IDs fall through silently.
            Select Case poCmd.mlCmdID
                Case 30
                    ' The vault object is passed twice because it also serves as the user manager
                    ' StatProcess needs for the logged-in user. fileId stays at its default 0,
                    ' meaning folder only.
                    StatProcess(poCmd.mpoVault, poCmd.mpoVault, poCmd.mlCurrentFolderID, stInstallFile)
                Case 31
                    ' With no selection, a FileNotFound DocBundleException goes to the Catch below
                    ' and is logged, not raised.
                    If ppoData Is Nothing OrElse ppoData.Count <= 0 Then
                        Throw New DocBundleException(DocBundleErrorCode.FileNotFound, Nothing)
                    Else
                        ' Passes the selected file's ID as the extra argument to the external
                        ' tool.
                        StatProcess(poCmd.mpoVault, poCmd.mpoVault, poCmd.mlCurrentFolderID, stInstallFile, ppoData(0).mlObjectID1)
                    End If

            End Select
        Catch ex As Exception
            ' The False argument differs from the True used by the task paths; the logger is
            ' created per failure.
            Dim formLogger As DocBundle.Core.Logger = DocBundle.Forms.FormLogger.Instance(False, _Standard, poCmd.mpoVault)
            formLogger.Log(Nothing, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Server-side entry point. Its branch depends on DocBundle_Task_TypeProcess: analyse builds a
    ''' temporary .mptdb from the selection; any other value treats the first data item as an
    ''' existing .mptdb.
    ''' </summary>
    Public Sub OnTaskRun(mpoVault As EdmVault5, ByRef ppoData As EdmCmdData(), edmTaskInstance As IEdmTaskInstance, UserToLaunchTaskID As Integer)
        ' Sends the usage statistic before anything else, whatever the outcome.
        _Standard.mcmyCAD.SendStat(mpoVault, "DocBundle", "myPDMtools")
        If _rtcmTaskConfigMng.Configuration.DocBundle_Task_TypeProcess = TaskConfigData.enDocBundleTaskType.analyse Then
            ' Any failure while collecting or building marks the task failed and sends a failure
            ' notice carrying file and folder IDs 0.
            Try
                'Initialisation de la barre de progression
                edmTaskInstance.SetProgressRange(0, 0, _Standard.mcmyCAD.Traduction2("DocBundle.msg154"))
                'Récupération liste de fichiers et dossiers
                Dim lstFile As New List(Of ePDMFile)
                ' Filled directly by GetAllDocumentsToProcess, while lstFile is replaced there by
                ' a filtered list.
                Dim lstFolder As New List(Of IEdmFolder5)
                ' Throws when nothing was collected, so the empty case also reaches the Catch
                ' below.
                GetAllDocumentsToProcess(mpoVault, ppoData, lstFile, lstFolder)
                ' lstFile can still be empty here after BOM-head filtering. For example, if the
                ' only selected file is a drawing and no folders were chosen, both lists are empty
                ' and the message below is raised.
                If lstFile.Count <> 0 Or lstFolder.Count <> 0 Then
                    ' CreateFileAndBuildBundle reads lstFile.First or lstFolder.First, so at least
                    ' one list must be non-empty, which this test guarantees.
                    CreateFileAndBuildBundle(lstFile, lstFolder, mpoVault, edmTaskInstance, UserToLaunchTaskID)
                Else
                    _Standard.myCAD_WriteInLog(_Standard.mcmyCAD.Traduction2("DocBundle.msg143"), False)
                    Throw New Exception(_Standard.mcmyCAD.Traduction2("DocBundle.msg143"))
                End If
            Catch ex As Exception
                ' The task's detail text is the whole accumulated log, with CRLF turned into <BR>
                ' for display.
                edmTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), Nothing, _Standard.GetLogString.Replace(vbCrLf, "<BR>"))
                SendFailNotification(mpoVault, 0, 0, _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), "", UserToLaunchTaskID)
            End Try
        Else
            ' In this mode mlObjectID1 and mlObjectID2 are the .mptdb file ID and its folder ID.
            ' BuildDocBundle handles its own failures and task status.
            BuildDocBundle(mpoVault, ppoData(0).mlObjectID1, ppoData(0).mlObjectID2, edmTaskInstance, _rtcmTaskConfigMng, UserToLaunchTaskID)

        End If
    End Sub

    ''' <summary>
    ''' Turns the task's selection into ePDMFile objects and folders. lstFolder is appended to in
    ''' place; lstFile is replaced at the end, filtered when the analyse type is BomHead.
    ''' </summary>
    Private Sub GetAllDocumentsToProcess(mpoVault As EdmVault5, ppoData As EdmCmdData(), ByRef lstFile As List(Of ePDMFile), ByRef lstFolder As List(Of IEdmFolder5))
        Dim lstEdmFiles As New List(Of ePDMFile)
        Dim FileID As Long
        Dim FolderId As Long
        Try

            ' Each item is handled in its own Try, so one bad ID is logged with its file and
            ' folder IDs and the rest still proceed.
            For Each poData As EdmCmdData In ppoData
                Dim edmFile As IEdmFile5 = Nothing
                Dim edmFolder As IEdmFolder5 = Nothing
                Try
                    FileID = poData.mlObjectID1
                    FolderId = poData.mlObjectID2
                    ' mlLongData1 = 1 marks a file item, where ID1 is the file and ID2 its folder.
                    ' Any other value makes ID1 a folder ID.
                    If (poData.mlLongData1 = 1) Then

                        ' A zero ID yields Nothing instead of a lookup, and such items are skipped
                        ' below.
                        If (FileID <> 0) Then edmFile = mpoVault.GetObject(EdmObjectType.EdmObject_File, FileID) Else edmFile = Nothing
                        If (FolderId <> 0) Then edmFolder = mpoVault.GetObject(EdmObjectType.EdmObject_Folder, FolderId) Else edmFolder = Nothing
                        ' A file is kept only when both the file and its folder were resolved.
                        If Not edmFile Is Nothing AndAlso Not edmFolder Is Nothing AndAlso Not edmFile Is Nothing Then

                            ' CSV files are not bundled themselves; AddCSVFileToList expands them
                            ' into entries of the same list.
                            If Path.GetExtension(edmFile.Name).ToLower = ".csv" Then
                                _Standard.myCAD_WriteInLog("Analyse CSV file to process " & edmFile.Name, False)
                                _Standard.mcPdm.AddCSVFileToList(edmFile, edmFolder, lstEdmFiles)
                            Else
                                ' Non-CSV files are deduplicated by file ID, so selecting the same
                                ' file twice yields one entry.
                                If Not lstEdmFiles.Exists(Function(m) m.File.ID = edmFile.ID) Then
                                    lstEdmFiles.Add(New ePDMFile(mpoVault, edmFile, edmFolder))
                                End If
                            End If
                        End If
                    Else
                        ' A folder item uses mlObjectID1 as the folder ID; mlObjectID2 is ignored
                        ' here.
                        If (FileID <> 0) Then edmFolder = mpoVault.GetObject(EdmObjectType.EdmObject_Folder, FileID) Else edmFolder = Nothing
                        If Not edmFolder Is Nothing Then
                            lstFolder.Add(edmFolder)
                        End If

                    End If

                Catch gh As Exception
                    ' Logs the failing IDs through a translated template, then the exception
                    ' details.
                    _Standard.myCAD_WriteInLog(_Standard.mcmyCAD.Traduction2("myPDMtools.msg001-3", FileID, FolderId, ""), False)
                    _Standard.myCAD_WriteErrInLog(gh, Err)
                End Try
            Next
        Catch gh As Exception
            _Standard.myCAD_WriteInLog("Error on processTaskDocBundle, Add _gliedmFilesAndParents", False)
            _Standard.myCAD_WriteErrInLog(gh, Err)
        End Try

        ' This test runs before BOM-head filtering, so a selection made only of drawings passes
        ' here and comes back as an empty lstFile.
        If lstEdmFiles.Count = 0 AndAlso lstFolder.Count = 0 Then
            _Standard.myCAD_WriteInLog(_Standard.mcmyCAD.Traduction2("DocBundle.msg143"), False)
            Throw New Exception(_Standard.mcmyCAD.Traduction2("DocBundle.msg143"))
        End If

        ' BomHead keeps only top-level non-drawing files; any other analyse type passes the
        ' collected files through unchanged.
        If _rtcmTaskConfigMng.Configuration.DocBundle_Task_TypeAnalyse = TaskConfigData.enDocBundleTaskAnalyse.BomHead Then
            lstFile = RetrieveBomHeads(lstEdmFiles)
        Else
            lstFile = lstEdmFiles
        End If
    End Sub

    ''' <summary>
    ''' Creates a temporary .mptdb from the model file and names it after the first file, or after
    ''' the first folder when no files remain. It fills the .mptdb with the selection through
    ''' BundleService and generates the bundle. On the paths that reach the end, the .mptdb is
    ''' deleted even after a generation failure.
    ''' </summary>
    Private Sub CreateFileAndBuildBundle(lstFile As List(Of ePDMFile), lstFolder As List(Of IEdmFolder5), mpoVault As IEdmVault10, edmTaskInstance As IEdmTaskInstance, UserToLaunchTaskID As Integer)
        'Récupération du fichier du bundle
        Dim FileModel As IEdmFile5 = Nothing
        ' Folder ID paired with the model file; used to get the model's local path for the copy.
        Dim FolderModelID As Integer = _rtcmTaskConfigMng.Configuration.DocBundle_Task_IDFolderModel
        Dim FileMPDID As Integer
        Dim FolderMPDID As Integer
        Try
            ' A missing model file is logged with both configured IDs and rethrown to OnTaskRun,
            ' which marks the task failed.
            FileModel = mpoVault.GetObject(EdmObjectType.EdmObject_File, _rtcmTaskConfigMng.Configuration.DocBundle_Task_IDFileModel)
        Catch gh As Exception
            _Standard.myCAD_WriteInLog(_Standard.mcmyCAD.Traduction2("DocBundle.msg142") & vbCrLf & "-> File ID :" & _rtcmTaskConfigMng.Configuration.DocBundle_Task_IDFileModel & " -> Folder ID : " & _rtcmTaskConfigMng.Configuration.DocBundle_Task_IDFolderModel, False)
            Throw
        End Try

        Dim FolderMDP As IEdmFolder5
        Dim MdpName As String
        Dim MdpFile As IEdmFile5 = Nothing
        ' With no files, the first folder gives both the target location and the name; otherwise
        ' the first file's parent folder and extensionless name are used.
        If lstFile.Count = 0 Then
            FolderMDP = lstFolder.First
            MdpName = FolderMDP.Name
        Else
            ' The new .mptdb is placed beside the first file. For example, "A100.sldasm" in folder
            ' F gives "F\A100.mptdb".
            FolderMDP = lstFile.First.ParentFolder
            MdpFile = lstFile.First.File
            MdpName = Path.GetFileNameWithoutExtension(MdpFile.Name)
        End If

        ' The vault object is used as user manager to get the logged-in user ID passed to the
        ' service.
        Dim edmUserMgr As IEdmUserMgr5 = mpoVault

        'Get Configuration or ask for configuration
        Dim lstConfigUser As List(Of Tuple(Of Integer, String)) = Nothing
        ' Default configuration from the task settings, replaced below by the user's choice when
        ' one was recorded at launch.
        Dim ConfigToUse As String = _rtcmTaskConfigMng.Configuration.DocBundle_Task_Configuration
        Try
            ' "ConfigToUse" is the serialized list of (file ID, configuration) that OnTaskLaunch
            ' stored. Only the entry for the first file is used here.
            If _rtcmTaskConfigMng.Configuration.DocBundle_Task_AskConfiguration Then
                ' A deserialization error, or lstFile being empty, lands in the Catch below: it is
                ' logged and the default configuration is kept.
                lstConfigUser = New clSerialization(Of List(Of Tuple(Of Integer, String)))().DeserializeData(edmTaskInstance.GetValEx("ConfigToUse"))
                If Not lstConfigUser Is Nothing Then
                    Dim ConfigUser As Tuple(Of Integer, String) = lstConfigUser.Find(Function(m) m.Item1 = lstFile.First.File.ID)
                    If Not ConfigUser Is Nothing Then
                        ConfigToUse = ConfigUser.Item2
                    End If
                End If

            End If
        Catch or1 As Exception
            _Standard.myCAD_WriteInLog("Error on Check ConfigToUse :" & vbCrLf & or1.Message, False)
        End Try

        'Vérification - suffixage du .mptdb s'il y a déjà un fichier existant

        Try
            ' Probes for a free name: Name.mptdb, then Name1, Name2 and so on. For example, if
            ' A100.mptdb and A1001.mptdb exist, the loop stops with Suffixe "2" and creates
            ' A1002.mptdb.
            Dim Suffixe As String = ""
            Dim i As Integer = 1
            ' Ends only when no file with the candidate name is found in the folder.
            While True
                Dim EdmFile As IEdmFile10
                Try
                    ' An exception from GetFile counts as "no such file", which also ends the
                    ' loop.
                    EdmFile = FolderMDP.GetFile(MdpName & Suffixe & ".mptdb")
                Catch igh As Exception
                    EdmFile = Nothing
                End Try

                ' Nothing means the name is free, so the current Suffixe is used.
                If EdmFile Is Nothing Then
                    Exit While
                End If
                ' The Integer is implicitly converted to text, so the suffix is the plain counter
                ' with no separator.
                Suffixe = i
                i += 1
            End While

            'Création du fichier .mptdb
            FileMPDID = FolderMDP.AddFile(0, FileModel.GetLocalPath(FolderModelID), MdpName & Suffixe & ".mptdb", 0)
            ' The folder ID is kept alongside the new file ID for the service, the build step and
            ' the notifications.
            FolderMPDID = FolderMDP.ID

            'Ecriture avec le premier élément
            If MdpFile Is Nothing Then
                ' With no file, variables are mapped from the folder only. Otherwise the first
                ' file is the source, as the original comment notes.
                _Standard.mcPdm.MapAllVar(mpoVault, ConfigToUse, Nothing, FileMPDID, FolderMDP)
            Else
                ' The configuration chosen above controls which configuration's values are mapped.
                _Standard.mcPdm.MapAllVar(mpoVault, ConfigToUse, MdpFile, FileMPDID, FolderMDP)
            End If

        Catch hj As Exception
            ' Logs with the target folder path in the translated message.
            _Standard.myCAD_WriteInLog(_Standard.mcmyCAD.Traduction2("DocBundle.msg144", FolderMDP.LocalPath) & vbCrLf & hj.Message, False)
            ' Rethrows only if the .mptdb was never created. A failure during variable mapping is
            ' logged and processing continues with the created file.
            If FileMPDID = 0 Then Throw
        End Try

        'Lancement du service DocBundle
        Try
            ' Stays Nothing unless where-used search is enabled; in that case it carries the
            ' configured extension to the service.
            Dim whereusedextension As String = Nothing
            ' Nothing tells the service not to search where-used; a value turns that search on.
            If _rtcmTaskConfigMng.Configuration.DocBundle_Task_SearchWhereUsed Then whereusedextension = _rtcmTaskConfigMng.Configuration.DocBundle_Task_WhereUsedExtension
            Dim taskService As New DocBundle.Services.BundleService()
            ' The standard object is published on _Shared before each service use; BuildDocBundle
            ' repeats the same assignment.
            _Shared.Standard = _Standard
            ' Fills the .mptdb from the selection with the task options and per-file configuration
            ' choices. Note that the task's default configuration, not ConfigToUse, is passed
            ' here.
            taskService.TaskGenerateBundle(mpoVault, FileMPDID, FolderMPDID, _rtcmTaskConfigMng.Configuration.DocBundle_Task_Favoris, lstFile, lstFolder, edmUserMgr.GetLoggedInUser.ID, _rtcmTaskConfigMng.Configuration.DocBundle_Task_AddHeader, _rtcmTaskConfigMng.Configuration.DocBundle_Task_TypeAnalyse, _rtcmTaskConfigMng.Configuration.DocBundle_Task_SubFolder, _rtcmTaskConfigMng.Configuration.DocBundle_Task_DrawNamed3D, _rtcmTaskConfigMng.Configuration.DocBundle_Task_DrawFolder3D, _rtcmTaskConfigMng.Configuration.DocBundle_Task_DrawSameReferencedConfiguration, _rtcmTaskConfigMng.Configuration.DocBundle_Task_AddDocOnSectionIfAllIsTrue, _rtcmTaskConfigMng.Configuration.DocBundle_Task_Configuration, whereusedextension, lstConfigUser)
            ' Resets the progress bar to the build message before generation starts.
            edmTaskInstance.SetProgressRange(0, 0, _Standard.mcmyCAD.Traduction2("DocBundle.msg155"))
            ' Generation gets the general configuration object (_rcmConfigManagement), not the
            ' task configuration used above.
            BuildDocBundle(mpoVault, FileMPDID, FolderMPDID, edmTaskInstance, _rcmConfigManagement, UserToLaunchTaskID)
        Catch gmh As Exception
            ' Service or build errors are logged through the form logger with True. The task is
            ' marked failed and a notice is sent, and execution then falls through to the cleanup
            ' below.
            Dim formLogger As DocBundle.Core.Logger = DocBundle.Forms.FormLogger.Instance(True, _Standard, mpoVault)
            formLogger.Log(Nothing, gmh)
            edmTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), Nothing, _Standard.GetLogString.Replace(vbCrLf, "<BR>"))
            ' Unlike the failure in OnTaskRun, this notice carries the real .mptdb IDs.
            SendFailNotification(mpoVault, FileMPDID, FolderMPDID, _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), "", UserToLaunchTaskID)
        End Try
        'Suppression du fichier .mptdb
        edmTaskInstance.SetProgressRange(0, 0, "")
        ' Deletes the temporary .mptdb after success or failure of the bundle step. The earlier
        ' rethrows skip this step.
        FolderMDP.DeleteFile(0, FileMPDID, True)
    End Sub

    ''' <summary>
    ''' Generates the bundle from an existing .mptdb and sets the final task status and
    ''' notification. It has three outcomes: generation error or exception means failed; missing
    ''' documents means failed with their list; otherwise OK.
    ''' </summary>
    Private Sub BuildDocBundle(mpoVault As IEdmVault10, IDFilempd As Integer, IDFoldermpd As Integer, edmTaskInstance As IEdmTaskInstance, GeneralOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of TaskConfigData), UserToLaunchTaskID As Integer)

        ' Missing documents do not stop generation; they are checked afterwards against
        ' GetNotFoundDocumentForGeneration.
        Dim ignoreNotFoundFiles As Boolean = True
        ' Documents that cannot be converted are skipped, not treated as errors.
        Dim ignoreNotPossibleConversion As Boolean = True
        ' Deleted documents are not ignored and are passed to the service as such.
        Dim ignoreDeletedDocuments As Boolean = False
        Dim BundleService As BundleService
        ' Filled by LaunchBundleService only when generation returns. Otherwise the Finally stores
        ' an empty report.
        Dim report As String = ""
        Try
            _Shared.Standard = _Standard
            ' Returns the service after generation so its not-found list can be read below.
            BundleService = LaunchBundleService(mpoVault, IDFoldermpd, IDFilempd, ignoreNotFoundFiles, ignoreNotPossibleConversion, ignoreDeletedDocuments, edmTaskInstance, report, GeneralOptions)
            ' A generation error flag fails the task without checking the not-found list.
            If BundleService.DocBundleGenerateError Then
                edmTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), Nothing, _Standard.GetLogString.Replace(vbCrLf, "<BR>"))
                SendFailNotification(mpoVault, IDFilempd, IDFoldermpd, _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), UserToLaunchTaskID)
                Exit Sub
            End If
        Catch ex As DocBundle.Core.DocBundleException When ex.Code = DocBundleErrorCode.NotPresent
            ' For a NotPresent exception, Args holds the missing document paths, which go into the
            ' failure notice.
            Dim pDocumentPaths As List(Of String) = CType(ex.Args, List(Of String))
            ' Builds the notice comment and also writes it to the log.
            Dim Ligne As String = LogDocumentsNotFoundForGeneration(pDocumentPaths)
            edmTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), Nothing, _Standard.GetLogString.Replace(vbCrLf, "<BR>"))
            SendFailNotification(mpoVault, IDFilempd, IDFoldermpd, _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), Ligne, UserToLaunchTaskID)
            Exit Sub
        Catch ex As Exception
            Dim formLogger As DocBundle.Core.Logger = DocBundle.Forms.FormLogger.Instance(True, _Standard, mpoVault)
            formLogger.Log(Nothing, ex)
            edmTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), Nothing, _Standard.GetLogString.Replace(vbCrLf, "<BR>"))
            SendFailNotification(mpoVault, IDFilempd, IDFoldermpd, _Standard.mcmyCAD.Traduction2("DocBundle.msg047"), "", UserToLaunchTaskID)
            Exit Sub
        Finally
            ' Runs on every path, including the early Exit Sub ones, so the task always gets a
            ' "myPDMtools-Report" value.
            edmTaskInstance.SetValEx("myPDMtools-Report", report)
        End Try


        ' Always True here, so the missing-documents check always runs after a successful
        ' generation.
        If ignoreNotFoundFiles = True Then

            'Verification des docs présents
            Dim pNotFoundDocumentPaths As List(Of String) = BundleService.GetNotFoundDocumentForGeneration()
            ' A null or empty list counts as success.
            If pNotFoundDocumentPaths Is Nothing OrElse pNotFoundDocumentPaths.Count <= 0 Then
                ' Only this path marks the task OK and sends the success notice.
                edmTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneOK, -1, _Standard.mcmyCAD.Traduction2("DocBundle.msg048"), Nothing, _Standard.GetLogString.Replace(vbCrLf, "<BR>"))
                SendSuccesNotification(mpoVault, IDFilempd, IDFoldermpd, _Standard.mcmyCAD.Traduction2("DocBundle.msg048"), "", UserToLaunchTaskID)
            Else
                ' Missing documents are reported as failure with their paths, under a different
                ' message from generation errors.
                Dim Ligne As String = LogDocumentsNotFoundForGeneration(pNotFoundDocumentPaths)
                edmTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, _Standard.mcmyCAD.Traduction2("DocBundle.msg049"), Nothing, _Standard.GetLogString.Replace(vbCrLf, "<BR>"))
                SendFailNotification(mpoVault, IDFilempd, IDFoldermpd, _Standard.mcmyCAD.Traduction2("DocBundle.msg049"), Ligne, UserToLaunchTaskID)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Keeps selected files that are neither drawings nor children of another selected file. For
    ''' example, with assembly A100 and its part P1 both selected, P1's parents include A100's path,
    ''' so only A100 is returned.
    ''' </summary>
    Public Function RetrieveBomHeads(_gliedmFilesAndParents As List(Of ePDMFile)) As List(Of ePDMFile)
        ' An exception stops the scan and returns the heads found so far.
        Dim _glAddedBOMHead As New List(Of ePDMFile)
        Try
            For Each _emFile As ePDMFile In _gliedmFilesAndParents
                ' Drawings are matched by a case-insensitive "slddrw" name ending and always
                ' excluded.
                If Not _emFile.File.Name.ToLower.EndsWith("slddrw") AndAlso Not IsParentsPresentInList(_gliedmFilesAndParents, _emFile) Then
                    _glAddedBOMHead.Add(_emFile)
                End If
            Next

        Catch ex As Exception

        End Try
        ' Can be empty, for example when only drawings were selected.
        Return _glAddedBOMHead
    End Function
    ''' <summary>
    ''' True when any file in the list has a full path among the given file's parents.
    ''' </summary>
    Private Function IsParentsPresentInList(_gliedmFilesAndParents As List(Of ePDMFile), v_epdmFile As ePDMFile) As Boolean
        Try
            ' Parent paths as strings; no parents means the file is treated as a head.
            Dim lstFile As List(Of String) = v_epdmFile.GetStringParents()
            ' Compares each list entry's FullPath with the parent paths, case-insensitively,
            ' through FileInList.
            If Not lstFile Is Nothing AndAlso lstFile.Count <> 0 AndAlso _gliedmFilesAndParents.Find(Function(m1) FileInList(m1.FullPath, lstFile)) IsNot Nothing Then
                Return True
            End If
        Catch ex As Exception
            ' Any error counts as "no parent present", so the file would be kept as a head.
            Return False
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Case-insensitive exact path match against the list. An error, such as a null entry, gives
    ''' False.
    ''' </summary>
    Private Function FileInList(stPath As String, lstParentsFile As List(Of String)) As Boolean
        Try
            ' Both sides are lowercased, so "C:\A.SLDASM" matches "c:\a.sldasm".
            If lstParentsFile.Find(Function(mFile As String) mFile.ToLower = stPath.ToLower) Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the success message only when enabled in the task configuration. The message carries
    ''' one file and folder entry with result and comment.
    ''' </summary>
    Private Sub SendSuccesNotification(mpoVault As EdmVault5, fileId As Integer, folderId As Integer, result As String, comment As String, UserToLaunchTaskID As Integer)
        ' When disabled, nothing happens, not even the logging setup.
        If _rtcmTaskConfigMng.Configuration.PDMmessage_EnableSuccessNotification Then

            ' A single-item list: the .mptdb IDs plus the translated result and the comment.
            Dim FilesAndParent As New List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent)() From {New myPDMStandard2013.PDMMessage.Services.FileAndParent() With {.EdmFileId = fileId, .EdmFolderId = folderId, .TaskComment = comment, .TaskResult = result}}

            ' Logging for the message services is configured before the notification service is
            ' created.
            SetLogFile()
            Dim PDMMessage As New WinFormPDMMessageNotificationService(mpoVault)
            ' Stays empty unless the launching user is to be notified, in which case the message
            ' also goes to that user's mail.
            Dim lstUserToAdd As New List(Of Integer)
            Dim Email As String = Nothing
            ' Without this option, Email stays Nothing and no user is added.
            If _rtcmTaskConfigMng.Configuration.PDMmessage_NotifyuserSuccessNotification Then
                lstUserToAdd.Add(UserToLaunchTaskID)
                Email = _Standard.mcPdm.GetMailByUserID(mpoVault, UserToLaunchTaskID)
            End If

            ' Uses the configured success template and the EmailTo mode.
            PDMMessage.SendNotification(_rtcmTaskConfigMng.Configuration.PDMmessage_SuccessMsgModelGuid, FilesAndParent, myPDMStandard2013.PDMMessage.Services.SendMode.EmailTo, True, Email, _
                                                                             lstUserToAdd, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same as SendSuccesNotification but gated by the fail settings and sent with the fail
    ''' template. OnTaskRun may call it with IDs 0.
    ''' </summary>
    Private Sub SendFailNotification(mpoVault As EdmVault5, fileId As Integer, folderId As Integer, result As String, comment As String, UserToLaunchTaskID As Integer)
        ' Only sends when fail notifications are enabled in the task configuration.
        If _rtcmTaskConfigMng.Configuration.PDMmessage_EnableFailNotification Then

            Dim FilesAndParent As New List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent)() From {New myPDMStandard2013.PDMMessage.Services.FileAndParent() With {.EdmFileId = fileId, .EdmFolderId = folderId, .TaskComment = comment, .TaskResult = result}}


            SetLogFile()
            Dim PDMMessage As New WinFormPDMMessageNotificationService(mpoVault)
            Dim lstUserToAdd As New List(Of Integer)
            Dim Email As String = Nothing
            If _rtcmTaskConfigMng.Configuration.PDMmessage_NotifyUserFailNotification Then
                lstUserToAdd.Add(UserToLaunchTaskID)
                Email = _Standard.mcPdm.GetMailByUserID(mpoVault, UserToLaunchTaskID)
            End If

            ' Uses the configured fail template and the EmailTo mode.
            PDMMessage.SendNotification(_rtcmTaskConfigMng.Configuration.PDMmessage_FailMsgModelGuid, FilesAndParent, myPDMStandard2013.PDMMessage.Services.SendMode.EmailTo, True, Email, _
                                                                        lstUserToAdd, Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Copies language and log settings from the general configuration into the Shared settings of
    ''' PDMMessageCommon and EditorCommon. Both are tagged "DocBundle-Task" and their Standard is
    ''' cleared.
    ''' </summary>
    Private Sub SetLogFile()
        ' These are Shared values, so they stay set for later users in the same process.
        PDMMessageCommon.Language = _rcmConfigManagement.Configuration.General_Language
        PDMMessageCommon.CreateLogFile = _rcmConfigManagement.Configuration.General_CreateLog
        PDMMessageCommon.Standard = Nothing
        ' Product name used to tag this task's log output.
        PDMMessageCommon.PRODUCT_NAME = "DocBundle-Task"
        PDMMessageCommon.LogPath = _rcmConfigManagement.Configuration.General_Pathlog
        PDMMessageCommon.NumDay = _rcmConfigManagement.Configuration.General_DayLogKeep
        EditorCommon.Language = _rcmConfigManagement.Configuration.General_Language
        EditorCommon.CreateLogFile = _rcmConfigManagement.Configuration.General_CreateLog
        EditorCommon.Standard = Nothing
        EditorCommon.PRODUCT_NAME = "DocBundle-Task"
        EditorCommon.LogPath = _rcmConfigManagement.Configuration.General_Pathlog
        EditorCommon.NumDay = _rcmConfigManagement.Configuration.General_DayLogKeep
    End Sub
    ''' <summary>
    ''' Builds a translated header followed by one missing path per line, logs it, and returns it
    ''' for use as the notice comment.
    ''' </summary>
    Private Function LogDocumentsNotFoundForGeneration(documentPaths As List(Of String)) As String
        ' Header line; each path below is appended after a CRLF.
        Dim Ligne As String = _Standard.mcmyCAD.Traduction2("DocBundle.msg050")

        ' An empty list leaves only the header.
        For Each docPath As String In documentPaths
            Ligne += vbCrLf & docPath
        Next

        ' The same text goes to the log and to the caller.
        _Standard.myCAD_WriteInLog(Ligne, False)

        Return Ligne
    End Function

    ''' <summary>
    ''' Loads the .mptdb context, runs generation with the given ignore flags and returns the
    ''' service and its report. The Finally always runs DisposeSw and DeleteTemporaryFiles, even on
    ''' success.
    ''' </summary>
    Private Function LaunchBundleService(edmVault As EdmVault5, edmParentFolderId As Integer, edmFileId As Integer, ignoreNotFoundFiles As Boolean, ignoreNotPossibleConversion As Boolean, ignoreDeletedDocuments As Boolean, edmTaskInstance As IEdmTaskInstance, ByRef report As String, GeneralOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of TaskConfigData)) As BundleService
        Dim bundleService As New BundleService
        ' The context is loaded before the Try, so a failure here skips the cleanup in the
        ' Finally.
        bundleService.LoadContext(edmVault, edmParentFolderId, edmFileId, True, GeneralOptions)

        Try
            ' Gives the service the task instance before generation starts.
            bundleService.taskInstance = edmTaskInstance
            ' The second and fourth arguments are fixed at True and False for every task run.
            bundleService.Generate(ignoreNotFoundFiles, True, ignoreNotPossibleConversion, False, ignoreDeletedDocuments)

            ' Sets the ByRef report only after generation returns; an exception leaves the
            ' caller's value unchanged.
            report = bundleService.CreateReport(False)

            ' The service is returned after its cleanup has run, and BuildDocBundle still queries
            ' it for not-found documents.
            Return bundleService
        Finally
            ' Runs before the return value reaches the caller.
            bundleService.DisposeSw()
            bundleService.DeleteTemporaryFiles()
        End Try
    End Function



    ''' <summary>
    ''' Runs when the task is launched. It records the launching user in the task and, when
    ''' configuration choice is enabled, asks for a configuration per file and stores the answers
    ''' for OnTaskRun.
    ''' </summary>
    Public Sub OnTaskLaunch(ByRef poCmd As EdmCmd, ByRef ppoData As EdmCmdData())
        Try
            ' The vault object is used as user manager for the logged-in user.
            Dim edmUserMgr As IEdmUserMgr5 = poCmd.mpoVault
            Dim edmTaskInstance As IEdmTaskInstance = poCmd.mpoExtra
            ' Stored under "UserLaunch" on every launch, before the configuration check.
            edmTaskInstance.SetValEx("UserLaunch", edmUserMgr.GetLoggedInUser.ID)
            ' Without AskConfiguration, no dialog is shown and no "ConfigToUse" is stored.
            If _rtcmTaskConfigMng.Configuration.DocBundle_Task_AskConfiguration Then
                Dim lstFile As New List(Of ePDMFile)
                Dim lstFolder As New List(Of IEdmFolder5)
                Dim lstConfigUser As New List(Of Tuple(Of Integer, String))
                ' Uses the same collection and BOM-head filtering as the server run, so the
                ' dialogs follow the files CreateFileAndBuildBundle will see.
                GetAllDocumentsToProcess(poCmd.mpoVault, ppoData, lstFile, lstFolder)
                ' With nothing collected, GetAllDocumentsToProcess has already thrown and the
                ' Catch below logs it.
                If lstFile.Count <> 0 Or lstFolder.Count <> 0 Then
                    ' One dialog per remaining file, in list order.
                    For Each tmp_emFile As ePDMFile In lstFile
                        ' The Using disposes each dialog form after its file is handled.
                        Using Config As New swffDocBundleSelectConfig
                            Config.LoadData(_Standard, poCmd.mpoVault, tmp_emFile)
                            ' The dialog is shown only when there is more than one configuration;
                            ' otherwise its preselected value is recorded silently.
                            If Config.swfcbxConfig.Items.Count > 1 Then
                                ' OK records the chosen configuration for the file's ID.
                                If Config.ShowDialog = DialogResult.OK Then
                                    lstConfigUser.Add(New Tuple(Of Integer, String)(tmp_emFile.File.ID, Config.SelectConfig))

                                Else
                                    ' Cancelling any dialog sets mbCancel on the ByRef command and
                                    ' stops the launch. Choices made so far are discarded.
                                    poCmd.mbCancel = True
                                    Exit Sub
                                End If
                            Else
                                ' A single or absent choice is still recorded, so every remaining
                                ' file gets an entry.
                                lstConfigUser.Add(New Tuple(Of Integer, String)(tmp_emFile.File.ID, Config.SelectConfig))
                            End If
                        End Using
                    Next


                    ' Serialized with the same helper type that CreateFileAndBuildBundle uses to
                    ' read it back.
                    Dim sCfgName As String = (New clSerialization(Of List(Of Tuple(Of Integer, String)))).SerializeData(lstConfigUser)
                    ' Read back by CreateFileAndBuildBundle on the server.
                    edmTaskInstance.SetValEx("ConfigToUse", sCfgName)
                End If
            End If
        Catch ex As Exception
            ' Errors are logged and the launch is not cancelled.
            _Standard.myCAD_WriteInLog("Error on DocBunble event OnTaskLaunch", False)
            _Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' No setup page is provided for this task.
    ''' </summary>
    Public Sub OnTaskSetup(poCmd As EdmCmd, ByRef ppoData As EdmCmdData())

    End Sub

    ''' <summary>
    ''' No setup button action is implemented.
    ''' </summary>
    Public Sub OnTaskSetupButton(poCmd As EdmCmd, ByRef ppoData As EdmCmdData())

    End Sub
#End Region


    ''' <summary>
    ''' Starts DocBundle.exe from the install folder with nine quoted arguments, after the
    ''' registration check. Returns False when the check fails; otherwise returns the result of
    ''' Process.Start.
    ''' </summary>
    Private Function StatProcess(edmVault As IEdmVault5, userMgr As IEdmUserMgr5, folderId As Integer, stInstallFile As String, Optional fileId As Integer = 0) As Boolean
        ' Without a valid registration, nothing is started and no statistic is sent.
        If _Generate.CheckRegistration(edmVault, True, _Standard) Then
            _Standard.mcmyCAD.SendStat(edmVault, "DocBundle", "myPDMtools")

            ' Disposing the Process object releases its handle only; the started program keeps
            ' running.
            Using myProcesss As New System.Diagnostics.Process
                Dim InstallPath As String = stInstallFile
                ' The executable is expected directly in the install folder.
                myProcesss.StartInfo.FileName = Path.Combine(InstallPath, "DocBundle.exe")

                Dim VaultName As String = edmVault.Name
                Dim UserID As Integer = userMgr.GetLoggedInUser.ID
                ' GetTempFileName creates an empty temp file, which ExtractResourceFile then
                ' overwrites.
                Dim nameNLSFile As String = IO.Path.GetTempFileName
                ' The embedded NLS resource is written to that temp file, and its path is passed
                ' to the tool.
                ExtractResourceFile("TorteLin.NLSmyPDMtools.xml", nameNLSFile)

                ' Argument order is vault, user ID, folder ID, file ID (0 from menu 30), language,
                ' log path, log days, NLS file path, default favorite. Each is wrapped in quotes
                ' so spaces survive.
                Dim arguments As String = String.Format("""{0}"" ""{1}"" ""{2}"" ""{3}"" ""{4}"" ""{5}"" ""{6}"" ""{7}"" ""{8}""", VaultName, UserID, folderId, fileId, _rcmConfigManagement.Configuration.General_Language, _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep, nameNLSFile, _rcmConfigManagement.Configuration.DocBundle_DefaultFavorite)
                myProcesss.StartInfo.Arguments = arguments

                ' Does not wait for the tool to exit.
                Return myProcesss.Start
            End Using
        End If
        ' Reached only when the registration check fails.
        Return False
    End Function

    ''' <summary>
    ''' Copies an embedded resource of the executing assembly to outPath, replacing any existing
    ''' content.
    ''' </summary>
    Private Sub ExtractResourceFile(resourceName As String, outPath As String)
        ' The resource name must match the embedded name exactly, including its namespace prefix.
        Using Input As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName)
            ' FileMode.Create truncates the temp file created earlier.
            Using Output As FileStream = New FileStream(outPath, FileMode.Create)
                ' Copies one byte at a time for the resource's full length.
                For i As Long = 0 To Input.Length - 1
                    Output.WriteByte(CByte(Input.ReadByte()))
                Next
            End Using
        End Using
    End Sub

End Class
End Namespace

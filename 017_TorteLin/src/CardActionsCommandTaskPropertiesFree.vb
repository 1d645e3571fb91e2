' Two card-action commands that apply configured property groups to PDM objects, differing only in
' how strictly they treat the file. Run picks one of three modes from the first command data
' entry: a single file, an empty folder, or an enumeration of files taken from mpoExtra. It loads
' the group list from the action's serialized setting and opens an optional OleDb connection. It
' stops early if a group needs SQL and no connection exists; otherwise it hands the work to a
' TaskPropertiesService built for that vault. Config returns the form that edits that same
' serialized setting.
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports TorteLin.TaskProperties
Imports TorteLin.TaskActions
Imports CardActions

''' <summary>
''' Property command that runs without checking the file's lock state; otherwise its steps match
''' CardActionsCommandTaskProperties below.
''' </summary>
<Serializable()>
Class CardActionsCommandTaskPropertiesFree
    Implements ICardActionsCommand

    ''' <summary>
    ''' Both Command and CommandName read this value, so the displayed name is the enum member's
    ''' text.
    ''' </summary>
    Dim _command As ECardActionsCommands = ECardActionsCommands.TASK_PROPERTIES_FREE

    Public ReadOnly Property Command As ECardActionsCommands Implements ICardActionsCommand.Command
        Get
            Return _command
        End Get
    End Property
    Public ReadOnly Property CommandName As String Implements ICardActionsCommand.CommandName
        Get
            Return _command.ToString
        End Get
    End Property
    ''' <summary>
    ''' The hover index equals the normal index, so the icon does not change on hover.
    ''' </summary>
    Public ReadOnly Property IconIndex As Integer Implements ICardActionsCommand.IconIndex
        Get
            Return 10
        End Get
    End Property
    Public ReadOnly Property IconHoverIndex As Integer Implements ICardActionsCommand.IconHoverIndex
        Get
            Return 10
        End Get
    End Property
    ''' <summary>
    ''' No condition is evaluated; the command is offered in every case.
    ''' </summary>
    Public ReadOnly Property CommandConditionAvailable As Boolean Implements ICardActionsCommand.CommandConditionAvailable
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Sets action.ActionStatus to READY at entry, then to COMPLETED or ERROR. Returns False for
    ''' handled failures (missing SQL connection, file anomaly) and rethrows any exception after
    ''' marking ERROR.
    ''' </summary>
    Public Function Run(action As CardAction, standard As myPDMStandard2013.Standard, ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, ByRef mpoExtra As Object, ByRef runData As RunData) As Boolean Implements ICardActionsCommand.Run
        Dim basicTask As Boolean = False
        Dim folderEmptyTask As Boolean = False
        Dim enumTask As Boolean = False
        Dim file As IEdmFile5
        Dim folder As IEdmFolder5

        action.ActionStatus = ActionStatus.READY
        Dim TargetConnection As OleDbConnection = Nothing
        Try
            'récupération du fichiers sur lequel appliquer les propriétés
            If ppoData(0).mlObjectID1 <> 0 Then file = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_File, ppoData(0).mlObjectID1) : basicTask = True
            ' Only the first data entry is read. folderEmptyTask is set only when no file ID was
            ' found. With IDs (17, 42) this is a file task and 42 is the file's folder. With (0,
            ' 42) it is an empty-folder task.
            If ppoData(0).mlObjectID2 <> 0 Then folder = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2) : folderEmptyTask = (Not basicTask)
            If file IsNot Nothing Then file.Refresh()
            If folder IsNot Nothing Then folder.Refresh()
            ' Both IDs zero means enumeration mode, where the files come from mpoExtra instead of
            ' ppoData.
            enumTask = (Not basicTask) And (Not folderEmptyTask)
            Dim filelist As New List(Of ePDMFile)
            ' The wrapper is stored on the action so that its Status and Comment can be read back
            ' after processing; the list holds this same object.
            If basicTask Then action.ePDMFile = New ePDMFile(poCmd.mpoVault, file, folder)
            If basicTask Then filelist.Add(action.ePDMFile)
            Dim foldersList As New List(Of clTaskActionsService.FolderTaskProperties)
            ' The folder entry starts with status OK; the service receives it through foldersList.
            If folderEmptyTask Then foldersList.Add(New clTaskActionsService.FolderTaskProperties With {.folder = folder, .Status = clPDM.StatusTaskPropertiesFiles.OK})

            ' filelist is empty except in single-file mode.
            Dim globalTaskService As New TaskPropertiesService(standard, poCmd.mpoVault, filelist)

            'chargement du paramétrage de la tache de propriétés
            Dim ConfigData As TaskPropertiesConfigurationManagement(Of TaskPropertiesConfigData)
            Dim TaskPropertiesGroupList As List(Of TaskPropertiesConfigData.clTaskPropertiesGroup)
            ConfigData = New TaskPropertiesConfigurationManagement(Of TaskPropertiesConfigData)
            ' The configuration string is the one Config's form writes back when OK is clicked.
            ConfigData.LoadConfigurationFromConfigString(action.SerializedActionSetting)
            TaskPropertiesGroupList = ConfigData.Configuration.TaskPropertiesGroupList

            'Connexion à la base de données SQL pour renseigner certains champs (bureau d'études, Client, Projet, Nom du fichier)
            Dim DbServerName As String = ""
            Dim DbName As String = ""
            Dim Cnx_str As String = ""
            Dim DataBaseMatchToFilePropertiesFaild As New List(Of Integer)
            ' If the server and database names cannot be resolved, the run continues without a
            ' connection after logging msg007. The check below turns that into a failure only when
            ' some group needs SQL.
            If Not standard.mcPdm.GetDbServerAndDbName(DbServerName, DbName, poCmd.mpoVault) Then
                TargetConnection = Nothing
                standard.myCAD_WriteInLog(standard.mcmyCAD.Traduction2("TaskProperties.msg007"))
            Else
                Try
                    ' The SQL user and password come from the shared runtime options, not from the
                    ' action.
                    Cnx_str = standard.mcPdm.FormatConnexionString(DbServerName, DbName, [Shared]._rtOptions.Configuration.General_UserSQL, [Shared]._rtOptions.Configuration.General_SQLPassWord)
                    TargetConnection = New OleDbConnection
                    TargetConnection.ConnectionString = Cnx_str
                    TargetConnection.Open()
                Catch ex As Exception
                    ' Marks ERROR and rethrows the original exception. The outer Catch marks ERROR
                    ' again, and Finally disposes the connection object if it was created.
                    action.ActionStatus = ActionStatus.ERROR
                    Throw
                End Try
            End If


            ' Fails with msg033 only when there is no connection and at least one configured group
            ' needs SQL. It returns False rather than throwing, so the caller sees a handled
            ' failure with action.Error set.
            If (TargetConnection Is Nothing) AndAlso (TaskPropertiesGroupList.Exists(Function(m As TaskPropertiesConfigData.clTaskPropertiesGroup) globalTaskService.NeedSQLConnection(m))) Then
                Dim msg As String = standard.mcmyCAD.Traduction2("TaskProperties.msg033")
                standard.myCAD_WriteInLog(msg)
                action.Error = msg
                action.ActionStatus = ActionStatus.ERROR
                Return False
            End If

            ' These lists are created once per run and passed to the file and enumeration
            ' processing calls.
            Dim FileEnumListBefore As New List(Of FieldConverter2.ClCard)
            Dim FileEnumListAfter As New List(Of FieldConverter2.ClCard)

            If basicTask Then
                'Application des propriétés au fichier
                For Each xf In filelist
                    ' Each file gets its own debug text, which is appended to that file's Comment
                    ' after processing.
                    Dim debugtxt As String = String.Empty

                    debugtxt = debugtxt & "TaskProperties<BR>"
                    ' Files already flagged ANOMALY are skipped entirely, with no log line and no
                    ' comment.
                    If Not xf.Status = clPDM.StatusTaskPropertiesFiles.ANOMALY Then

                        standard.myCAD_WriteInLog(" -> " & xf.Name)

                        'refresh du fichier avant application de l'état de lock
                        xf.File.Refresh()

                        ' The last argument is True here, whereas the lock-checking variant passes
                        ' False. The service instance is passed both as receiver and as argument.
                        globalTaskService.ProcessTaskPropertiesFile(xf, TargetConnection, TaskPropertiesGroupList, globalTaskService, debugtxt, FileEnumListBefore, FileEnumListAfter, True)

                        xf.Comment = xf.Comment & debugtxt

                        ' This tests action.ePDMFile rather than xf. In single-file mode they are
                        ' the same object, so an anomaly raised during processing ends the run
                        ' with the file's comment as the error.
                        If action.ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.ANOMALY Then
                            action.Error = action.ePDMFile.Comment
                            action.ActionStatus = ActionStatus.ERROR
                            Return False
                        End If

                    End If
                Next
            End If

            ' Empty-folder mode does not receive the SQL connection.
            If folderEmptyTask Then
                'Application des proprétés aux dossiers vide
                globalTaskService.ProcessTaskPropertiesFolderEmpty(foldersList, TaskPropertiesGroupList, globalTaskService, DataBaseMatchToFilePropertiesFaild)

            End If

            If enumTask Then
                ' mpoExtra is converted to the variable enumerator that the enumeration mode reads
                ' files from.
                Dim enumlist As IEdmEnumeratorVariable5 = mpoExtra
                Dim debuginfo As String = String.Empty

                'récupération de tous les fichiers
                globalTaskService.ProcessTaskPropertiesEnum(enumlist, TargetConnection, TaskPropertiesGroupList,
                                                                  globalTaskService, debuginfo, FileEnumListBefore, FileEnumListAfter, False)


            End If

            ' Reached only when no early Return False occurred.
            action.ActionStatus = ActionStatus.COMPLETED
            Return True

        Catch ex As Exception
            ' Every exception from the steps above leaves the action in ERROR before it
            ' propagates.
            action.ActionStatus = ActionStatus.ERROR
            Throw
        Finally
            ' Runs on every exit path, including the early Return False branches, so the
            ' connection is disposed each time.
            If TargetConnection IsNot Nothing Then TargetConnection.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Builds the editor from the current serialized setting. The setting is replaced only when the
    ''' form's OK button is clicked; closing the form any other way leaves it unchanged.
    ''' </summary>
    Public Function Config(action As CardAction, standard As myPDMStandard2013.Standard, vault As EdmVault5) As Form Implements ICardActionsCommand.Config
        Dim uc As New ucTaskProperties()
        uc.LoadData(vault, action.SerializedActionSetting, standard)
        Dim frm As New CardActions.Forms.CommandConfigForm(uc, action)
        ' The lambda captures uc and action, so the stored string is whatever the control holds at
        ' the moment OK is clicked.
        AddHandler frm.OkButton.Click, Sub() action.SerializedActionSetting = uc.StoreData()
        Return frm
    End Function

End Class


''' <summary>
''' Property command that only processes a file that is locked. It also passes False as the last
''' argument to the file processing call, and it wraps SQL connection failures in a translated
''' message.
''' </summary>
<Serializable()>
Class CardActionsCommandTaskProperties
    Implements ICardActionsCommand

    ''' <summary>
    ''' Both Command and CommandName read this value.
    ''' </summary>
    Dim _command As ECardActionsCommands = ECardActionsCommands.TASK_PROPERTIES

    Public ReadOnly Property Command As ECardActionsCommands Implements ICardActionsCommand.Command
        Get
            Return _command
        End Get
    End Property
    Public ReadOnly Property CommandName As String Implements ICardActionsCommand.CommandName
        Get
            Return _command.ToString
        End Get
    End Property
    ''' <summary>
    ''' Normal and hover icons share the same index.
    ''' </summary>
    Public ReadOnly Property IconIndex As Integer Implements ICardActionsCommand.IconIndex
        Get
            Return 9
        End Get
    End Property
    Public ReadOnly Property IconHoverIndex As Integer Implements ICardActionsCommand.IconHoverIndex
        Get
            Return 9
        End Get
    End Property
    Public ReadOnly Property CommandConditionAvailable As Boolean Implements ICardActionsCommand.CommandConditionAvailable
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Follows the same mode selection and status flow as the Free variant's Run. The differences
    ''' are the lock check and how a connection failure is reported.
    ''' </summary>
    Public Function Run(action As CardAction, standard As myPDMStandard2013.Standard, ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, ByRef mpoExtra As Object, ByRef runData As RunData) As Boolean Implements ICardActionsCommand.Run
        Dim basicTask As Boolean = False
        Dim folderEmptyTask As Boolean = False
        Dim enumTask As Boolean = False
        Dim file As IEdmFile5
        Dim folder As IEdmFolder5

        action.ActionStatus = ActionStatus.READY
        Dim TargetConnection As OleDbConnection = Nothing
        Try
            'récupération du fichiers sur lequel appliquer les propriétés
            If ppoData(0).mlObjectID1 <> 0 Then file = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_File, ppoData(0).mlObjectID1) : basicTask = True
            ' The file ID takes priority, so a folder ID alone selects empty-folder mode.
            If ppoData(0).mlObjectID2 <> 0 Then folder = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2) : folderEmptyTask = (Not basicTask)
            If file IsNot Nothing Then file.Refresh()
            If folder IsNot Nothing Then folder.Refresh()
            enumTask = (Not basicTask) And (Not folderEmptyTask)
            Dim filelist As New List(Of ePDMFile)
            If basicTask Then action.ePDMFile = New ePDMFile(poCmd.mpoVault, file, folder)
            If basicTask Then filelist.Add(action.ePDMFile)
            Dim foldersList As New List(Of clTaskActionsService.FolderTaskProperties)
            If folderEmptyTask Then foldersList.Add(New clTaskActionsService.FolderTaskProperties With {.folder = folder, .Status = clPDM.StatusTaskPropertiesFiles.OK})

            Dim globalTaskService As New TaskPropertiesService(standard, poCmd.mpoVault, filelist)

            'chargement du paramétrage de la tache de propriétés
            Dim ConfigData As TaskPropertiesConfigurationManagement(Of TaskPropertiesConfigData)
            Dim TaskPropertiesGroupList As List(Of TaskPropertiesConfigData.clTaskPropertiesGroup)
            ConfigData = New TaskPropertiesConfigurationManagement(Of TaskPropertiesConfigData)
            ConfigData.LoadConfigurationFromConfigString(action.SerializedActionSetting)
            TaskPropertiesGroupList = ConfigData.Configuration.TaskPropertiesGroupList

            'Connexion à la base de données SQL pour renseigner certains champs (bureau d'études, Client, Projet, Nom du fichier)
            Dim DbServerName As String = ""
            Dim DbName As String = ""
            Dim Cnx_str As String = ""
            Dim DataBaseMatchToFilePropertiesFaild As New List(Of Integer)
            ' A missing server or database name is logged and tolerated here; the guard below
            ' decides whether it is fatal.
            If Not standard.mcPdm.GetDbServerAndDbName(DbServerName, DbName, poCmd.mpoVault) Then
                TargetConnection = Nothing
                standard.myCAD_WriteInLog(standard.mcmyCAD.Traduction2("TaskProperties.msg007"))
            Else
                Try
                    Cnx_str = standard.mcPdm.FormatConnexionString(DbServerName, DbName, [Shared]._rtOptions.Configuration.General_UserSQL, [Shared]._rtOptions.Configuration.General_SQLPassWord)
                    TargetConnection = New OleDbConnection
                    TargetConnection.ConnectionString = Cnx_str
                    TargetConnection.Open()
                Catch ex As Exception
                    ' Unlike the Free variant, this logs msg007 and throws a new exception
                    ' carrying that message, with the original as its inner exception.
                    action.ActionStatus = ActionStatus.ERROR
                    Dim msg As String = standard.mcmyCAD.Traduction2("TaskProperties.msg007")
                    standard.myCAD_WriteInLog(msg)
                    Throw New Exception(msg, ex)
                End Try
            End If

            ' The same SQL guard as in the Free variant: it returns False with msg033 as the
            ' error.
            If (TargetConnection Is Nothing) AndAlso (TaskPropertiesGroupList.Exists(Function(m As TaskPropertiesConfigData.clTaskPropertiesGroup) globalTaskService.NeedSQLConnection(m))) Then
                Dim msg As String = standard.mcmyCAD.Traduction2("TaskProperties.msg033")
                standard.myCAD_WriteInLog(msg)
                action.Error = msg
                action.ActionStatus = ActionStatus.ERROR
                Return False
            End If

            Dim FileEnumListBefore As New List(Of FieldConverter2.ClCard)
            Dim FileEnumListAfter As New List(Of FieldConverter2.ClCard)

            If basicTask Then
                'Application des propriétés au fichier
                For Each xf In filelist
                    Dim debugtxt As String = String.Empty

                    debugtxt = debugtxt & "TaskProperties<BR>"
                    If Not xf.Status = clPDM.StatusTaskPropertiesFiles.ANOMALY Then

                        standard.myCAD_WriteInLog(" -> " & xf.Name)

                        'refresh du fichier avant application de l'état de lock
                        xf.File.Refresh()

                        ' An unlocked file is not processed. msg017 is logged and added to the
                        ' debug text, and the file is flagged ANOMALY. The check below then
                        ' returns False with the file's comment as the error.
                        If xf.File.IsLocked Then
                            globalTaskService.ProcessTaskPropertiesFile(xf, TargetConnection, TaskPropertiesGroupList, globalTaskService, debugtxt, FileEnumListBefore, FileEnumListAfter, False)
                        Else
                            standard.myCAD_WriteInLog(standard.mcmyCAD.Traduction2("TaskProperties.msg017"))
                            debugtxt = debugtxt & standard.mcmyCAD.Traduction2("TaskProperties.msg017") & vbNewLine

                            ' Setting ANOMALY on xf also sets it on action.ePDMFile, because both
                            ' refer to the same object in single-file mode.
                            xf.Status = clPDM.StatusTaskPropertiesFiles.ANOMALY
                            action.ActionStatus = ActionStatus.ERROR
                        End If

                        xf.Comment = xf.Comment & debugtxt

                        ' The debug text, including msg017 when the file was unlocked, has already
                        ' been appended, so action.Error carries it.
                        If action.ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.ANOMALY Then
                            action.Error = action.ePDMFile.Comment
                            action.ActionStatus = ActionStatus.ERROR
                            Return False
                        End If

                    End If
                Next
            End If

            ' Folder processing has no lock check and does not use the SQL connection.
            If folderEmptyTask Then
                'Application des proprétés aux dossiers vide
                globalTaskService.ProcessTaskPropertiesFolderEmpty(foldersList, TaskPropertiesGroupList, globalTaskService, DataBaseMatchToFilePropertiesFaild)
            End If

            If enumTask Then
                ' Enumeration mode passes False for the last argument, as in the Free variant.
                Dim enumlist As IEdmEnumeratorVariable5 = mpoExtra
                Dim debuginfo As String = String.Empty

                'récupération de tous les fichiers
                globalTaskService.ProcessTaskPropertiesEnum(enumlist, TargetConnection, TaskPropertiesGroupList,
                                                                  globalTaskService, debuginfo, FileEnumListBefore, FileEnumListAfter, False)


            End If

            ' COMPLETED is set only after all selected modes have finished without an early
            ' return.
            action.ActionStatus = ActionStatus.COMPLETED
            Return True

        Catch ex As Exception
            action.ActionStatus = ActionStatus.ERROR
            Throw
        Finally
            ' The Finally block disposes the connection on success, on a handled failure and on an
            ' exception alike.
            If TargetConnection IsNot Nothing Then TargetConnection.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Identical editor to the Free variant. The setting string is shared in format, since both Run
    ''' methods parse it with the same configuration type.
    ''' </summary>
    Public Function Config(action As CardAction, standard As myPDMStandard2013.Standard, vault As EdmVault5) As Form Implements ICardActionsCommand.Config
        Dim uc As New ucTaskProperties()
        uc.LoadData(vault, action.SerializedActionSetting, standard)
        Dim frm As New CardActions.Forms.CommandConfigForm(uc, action)
        AddHandler frm.OkButton.Click, Sub() action.SerializedActionSetting = uc.StoreData()
        Return frm
    End Function

End Class

Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myISQL
Imports myPDMStandard2013.myPDMFiles
Imports myPDMStandard2013.myPDMPanel.UserPanel
Namespace myPDMtools
''' <summary>
''' Task settings page: tool choice, scheduling list, favourites, and workflow transitions on
''' success and failure. It edits rtcmTaskConfigMng.Configuration as the user changes controls, and
''' StoreData serialises it into the task properties.
''' </summary>
Friend Class ucTaskOption
    Private rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData)
    Private generalOptions As myPDMtools_SaveLoadOptions(Of TaskConfigData)
    Private _riedmVault As IEdmVault11
    Private riedmTaskProperties As IEdmTaskProperties
    Private spOptionsTools As ucOptionTools
    ''' <summary>
    ''' False until the first LoadData finishes; the scheduling, list-clearing and result-mode
    ''' handlers ignore changes until then.
    ''' </summary>
    Private blLoad As Boolean  '<-- Status de chargement des données
    Private mypdmStandard As myPDMStandard2013.Standard
    Private _rdmDictionaryManagement As Talsaro.ePDMCore.Library.DictionaryManagement
    ''' <summary>
    ''' Structure de configuration de la tache
    ''' </summary>
    ''' <remarks></remarks>
    Private _r_edmCmd As EdmCmd
    ''' <summary>
    ''' An empty or Nothing value falls back to a folder under %temp%. If the setter is never
    ''' called, stPathTask stays Nothing and the backup copy in StoreData fails inside its own Try.
    ''' </summary>
    Public WriteOnly Property PathSaveTask As String
        Set(value As String)
            If String.IsNullOrEmpty(value) Then
                stPathTask = "%temp%\myPDMtoolsTasksFiles"
            Else
                stPathTask = value
            End If
        End Set
    End Property
    Private stPathTask As String
    Private _stPathExe As String
    Private _ucPdmMessageTask As ucPDMmessageTask
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Initialisation des données
    ''' </summary>
    ''' <param name="v_riedmVault"></param>
    ''' <param name="r_rtcmTaskConfigMng"></param>
    ''' <param name="_spOptionsTools"></param>
    Public Sub New(v_riedmVault As IEdmVault11,
                   ByRef r_rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData),
                   _spOptionsTools As ucOptionTools, stPathExe As String,
                   _mypdmStandard As myPDMStandard2013.Standard, ucPdmMessageTask As ucPDMmessageTask,
                   _generalOptions As myPDMtools_SaveLoadOptions(Of TaskConfigData))
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        _riedmVault = v_riedmVault
        ' The managers are shared with the caller, and this control writes into their
        ' Configuration directly.
        rtcmTaskConfigMng = r_rtcmTaskConfigMng
        generalOptions = _generalOptions
        spOptionsTools = _spOptionsTools
        mypdmStandard = _mypdmStandard
        Title1.mcTitle = "myPDMtools"
        Title1.mcVersion = "2025 SP1.1"
        _stPathExe = stPathExe
        _ucPdmMessageTask = ucPdmMessageTask
    End Sub
    ''' <summary>
    ''' Charger les données par defaut
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadData(r_edmCmd As EdmCmd)
        Try
            _r_edmCmd = r_edmCmd
            If riedmTaskProperties Is Nothing Then riedmTaskProperties = r_edmCmd.mpoExtra
            ' The position of each entry must equal the ToolsName value it is matched against,
            ' because SelectedIndex is both compared to ToolsName in the selection handler and
            ' restored from Task_ToolsUsed. Inserting or reordering entries shifts every saved
            ' tool choice.
            swfcbTools.Items.Clear()
            swfcbTools.Items.Add("DocPublication")
            swfcbTools.Items.Add("RevisionTable")
            swfcbTools.Items.Add("PDMRebuild")
            swfcbTools.Items.Add(mypdmStandard.mcmyCAD.Traduction2("DocPublication.msg077", "", "", "", "", "", ""))
            swfcbTools.Items.Add("DocPrinter")
            swfcbTools.Items.Add("PDMReport")
            swfcbTools.Items.Add("DocBundle")
            swfcbTools.Items.Add("TaskActions")
            swfcbTools.Items.Add("PDMMessage")
            spOptionsTools.ucDocPublicationOptions.PathAddins = _stPathExe
            Dim lsColl = mypdmStandard.mcPdm.GetAllListDocPublication(_riedmVault, _rdmDictionaryManagement)
            swfbList.Items.Clear()
            For Each _myPair In lsColl
                swfbList.Items.Add(_myPair.Key)
            Next
            swfbList.Text = rtcmTaskConfigMng.Configuration.DocPublication_ListFile
            ' A task with no stored tool opens on the first entry and lets the user choose.
            If rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.NoSelection Then
                swfcbTools.SelectedIndex = 0
                swfcbTools.Enabled = True
            Else
                ' Once a tool is stored, the choice is locked. Setting SelectedIndex raises the
                ' selection handler, which lays out the panels and rewrites Task_ToolsUsed and
                ' TaskFlags. On a first load blLoad is still False, so its information message is
                ' not shown.
                swfcbTools.SelectedIndex = rtcmTaskConfigMng.Configuration.Task_ToolsUsed
                swfcbTools.Enabled = False
                ' Only the first entry restores the scheduling box here; DocPrinter and
                ' TaskActions tick it from Task_StartScheduling in the selection handler instead.
                ' On a first load blLoad is False, so the box's handler neither shows its message
                ' nor clears cbUseExplorer.
                If swfcbTools.SelectedIndex = 0 Then
                    swfcbPlanification.Checked = rtcmTaskConfigMng.Configuration.Task_StartScheduling
                End If
                swfcbDontClearList.Checked = rtcmTaskConfigMng.Configuration.Task_DontClearListDocPublication
            End If
            If rtcmTaskConfigMng.Configuration.Task_WorkFlowsGlobalResult = True Then
                swfbGlobal.Checked = True
                swfbFile.Checked = False
            Else
                swfbGlobal.Checked = False
                swfbFile.Checked = True
            End If
            Dim lsFLowsName As String()
            lsFLowsName = mypdmStandard.mcPdm.FillWorkFlows(_riedmVault)
            swfcbxWorkFlowsSucces.Items.Clear()
            swfcbxWorkFlowsSucces.Items.AddRange(lsFLowsName)
            ' The False argument turns the stored flow value into its display text. Assigning Text
            ' on a DropDownList combo selects the matching item and raises SelectedIndexChanged.
            ' That handler is not guarded by blLoad: it refills the state list and writes the flow
            ' back to the configuration. With no match, Text stays empty and the state list is not
            ' loaded.
            swfcbxWorkFlowsSucces.Text = mypdmStandard.mcPdm.getInfoFlowByText(_riedmVault, False, rtcmTaskConfigMng.Configuration.Task_WorkFlowsSucces)
            If swfcbxWorkFlowsSucces.Text <> "" Then
                ' A flow or state that can no longer be resolved only leaves the state list partly
                ' filled; the remaining fields still load.
                Try
                    swfcbxStatesSucces.Items.Clear()
                    swfcbxStatesSucces.Items.AddRange(mypdmStandard.mcPdm.FillWorkFlowState(_riedmVault, swfcbxWorkFlowsSucces.Text))
                    swfcbxStatesSucces.Text = mypdmStandard.mcPdm.getInfoStateByText(_riedmVault, swfcbxWorkFlowsSucces.Text, False, rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesSucces)
                Catch ex As Exception
                End Try
            End If
            swftxtTransitionCommentSucces.Text = rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentSucces
            swfcbxWorkFlowsEchec.Items.Clear()
            swfcbxWorkFlowsEchec.Items.AddRange(lsFLowsName)
            swfcbxWorkFlowsEchec.Text = mypdmStandard.mcPdm.getInfoFlowByText(_riedmVault, False, rtcmTaskConfigMng.Configuration.Task_WorkFlowsEchec)
            If swfcbxWorkFlowsEchec.Text <> "" Then
                Try
                    swfcbxStatesEchec.Items.Clear()
                    swfcbxStatesEchec.Items.AddRange(mypdmStandard.mcPdm.FillWorkFlowState(_riedmVault, swfcbxWorkFlowsEchec.Text))
                    swfcbxStatesEchec.Text = mypdmStandard.mcPdm.getInfoStateByText(_riedmVault, swfcbxWorkFlowsEchec.Text, False, rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesEchec)
                Catch ex As Exception
                End Try
            End If
            swftxtTransitionCommentEchec.Text = rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentEchec
            swfcbState.Checked = rtcmTaskConfigMng.Configuration.Task_UseWorkFlows
            ' The workflow section is expanded only when transitions are enabled, and swfupPlanif
            ' is usable only when scheduling is on.
            swfupWorkflow.Expand = swfcbState.Checked
            swfupPlanif.Enabled = swfcbPlanification.Checked
        Catch ex As Exception
        Finally
            ' Set even when loading fails. From here on the guarded handlers write user changes
            ' into the configuration and show their messages; during the first load, the values
            ' LoadData restores are not echoed back.
            blLoad = True
        End Try
    End Sub
    ''' <summary>
    ''' Récupérer la configuration de la tache 
    ''' </summary>
    ''' <param name="r_edmCmd">Message provenant du gestionnaire de tâche</param>
    ''' <returns>Valeur de retour, True pour la réussite sinon False</returns>
    ''' <remarks></remarks>
    Public Function StoreData(ByRef r_edmCmd As EdmCmd) As Boolean
        Dim configString As String = ""
        Try
            ' Every sub-panel's options are stored whatever tool is selected, so switching tool
            ' keeps the other tools' settings in the saved string.
            rtcmTaskConfigMng.Configuration.DocPublication_Options = spOptionsTools.ucDocPublicationOptions.StoreData
            rtcmTaskConfigMng.Configuration.RevisionTable_Options = spOptionsTools.ucOptionRevisionTable.StoreData
            rtcmTaskConfigMng.Configuration.DocPrinter_Options = spOptionsTools.ucDocPrintOptions.StoreData
            rtcmTaskConfigMng.Configuration.PDMTaskActions_Options = spOptionsTools.UcTaskaction1.StoreData
            rtcmTaskConfigMng.Configuration.PDMReport_Options = spOptionsTools.UcTaskPDMReport1.StoreData
            ' Index 6 is the "DocBundle" entry added in LoadData. Its StoreData can refuse the
            ' settings, and returning here skips the mbCancel assignment at the end, so mbCancel
            ' is left untouched.
            If swfcbTools.SelectedIndex = 6 Then
                If Not spOptionsTools.ucDocBundle.StoreData(rtcmTaskConfigMng, _riedmVault, mypdmStandard) Then
                    Return False
                End If
            End If
            ' The rule check applies only while the DocPublication options are visible, that is,
            ' when that tool is selected. A missing rule warns and returns False without setting
            ' mbCancel.
            If spOptionsTools.ucDocPublicationOptions.Visible Then
                If Not spOptionsTools.ucDocPublicationOptions.IsRuleExist Then
                    mypdmStandard.mcControl.ShowMessage(mypdmStandard.mcmyCAD.Traduction2("DocPublication.msg119", "", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, "myPDMtools")
                    Return False

                End If
            End If
            Dim iedmTaskPropeties As IEdmTaskProperties
            iedmTaskPropeties = r_edmCmd.mpoExtra
            If iedmTaskPropeties IsNot Nothing Then
                If rtcmTaskConfigMng IsNot Nothing Then
                    If rtcmTaskConfigMng.SaveConfigurationToConfigString(configString) Then
                        ' When serialisation succeeds but yields an empty string, nothing is
                        ' stored and the function still returns True.
                        If Not configString = "" Then
                            ' The same string is stored under the task-specific key "Set-" plus
                            ' the task name and under the shared "myPDMtools-Settings" key.
                            iedmTaskPropeties.SetValEx("Set-" & iedmTaskPropeties.TaskName, configString)
                            iedmTaskPropeties.SetValEx("myPDMtools-Settings", configString)
                            Try
                                ' The pattern gives "<TaskName> yyyy-MM-dd HH.mm.ss.mpt". The date
                                ' pattern holds no ':', so the replacement only affects the task
                                ' name, where every ':' becomes '.'.
                                Dim mpt As String = iedmTaskPropeties.TaskName & " " & Format(DateTime.Now, "yyyy-MM-dd HH.mm.ss") & ".mpt"
                                mpt = mpt.Replace(":", ".")
                                ' stPathTask may hold a folder token such as the %temp% default,
                                ' so it is resolved and the folder created before the path is
                                ' built.
                                mypdmStandard.mcIO.CreateFolder(clIO.ReplaceSpecialFolderToPath(stPathTask))
                                mpt = IO.Path.Combine(clIO.ReplaceSpecialFolderToPath(stPathTask), mpt)
                                ' Two saves of the same task within one second share a name and
                                ' are appended into one file. Any failure of this backup copy is
                                ' swallowed and does not change the result.
                                IO.File.AppendAllText(mpt, configString, System.Text.Encoding.UTF8)
                            Catch ex As Exception

                            End Try
                        End If

                        Return True
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
        ' Reached on any exception, when mpoExtra is Nothing, when rtcmTaskConfigMng is Nothing,
        ' or when serialisation fails; the command is then cancelled.
        r_edmCmd.mbCancel = True
        Return False
    End Function
    Private Sub swfcbTools_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbTools.SelectedIndexChanged
        Try
            ' Restores the shared layout first. The DocPublicationAddFile case hides the failure
            ' panel and the two radio buttons and moves the success panel up, and the other cases
            ' count on this reset.
            swfupFav.Visible = True
            Me.UserPanel4.Visible = True
            Me.swfbGlobal.Visible = True
            Me.swfbFile.Visible = True
            UserPanel2.Location = New Point(UserPanel2.Location.X, 87)
            ' Each case shows exactly one options panel of spOptionsTools, titles both panels,
            ' records the tool in Task_ToolsUsed and sets TaskFlags. DocPublication, DocPrinter
            ' and TaskActions pick the TaskFlags value from Task_StartScheduling; the other tools
            ' use a fixed one.
            Select Case swfcbTools.SelectedIndex
                Case ToolsName.DocPublication
                    spOptionsTools.ucDocPublicationOptions.Visible = True
                    spOptionsTools.ucOptionRevisionTable.Visible = False
                    spOptionsTools.swfpPDMRebuild.Visible = False

                    spOptionsTools.swfupDocPublicationAddFile.Visible = False
                    spOptionsTools.ucDocPrintOptions.Visible = False
                    spOptionsTools.swfupPDMReport.Visible = False
                    spOptionsTools.ucDocBundle.Visible = False
                    spOptionsTools.UcTaskaction1.Visible = False
                    spOptionsTools.PdMmessageTaskUc.Visible = False
                    spOptionsTools.UcTaskPDMReport1.Visible = False
                    _ucPdmMessageTask.Enabled = True
                    _ucPdmMessageTask.UserControlTitle1.mcTitle = "DocPublication"
                    spOptionsTools.Title1.mcTitle = "DocPublication"
                    rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.DocPublication
                    If rtcmTaskConfigMng.Configuration.Task_StartScheduling Then
                        swfcbPlanification.Checked = True
                        spOptionsTools.ucDocPublicationOptions.cbUseExplorer.Enabled = False
                        ' riedmTaskProperties is assigned in LoadData. Before that, this line
                        ' throws and the outer Catch drops the rest of the case without a message.
                        riedmTaskProperties.TaskFlags = 14
                    Else
                        spOptionsTools.ucDocPublicationOptions.cbUseExplorer.Enabled = True
                        riedmTaskProperties.TaskFlags = 22
                    End If
                    swfpFlux.Visible = True
                    Panel2.Visible = True
                    ' swfupPlanification starts at y 66; with height 205 it ends at 271, so the
                    ' workflow panel at y 277 sits 6 pixels below it. The short layout uses 115
                    ' and 185: 66 + 115 = 181, leaving a 4 pixel gap.
                    swfpFlux.Location = New Point(0, 277)
                    swfupPlanification.Height = 205
                    swfupPlanif.Visible = Me.Visible
                    swfbGlobal.Enabled = True
                Case ToolsName.RevisionTable
                    spOptionsTools.ucDocPublicationOptions.Visible = False
                    spOptionsTools.ucOptionRevisionTable.Visible = True
                    spOptionsTools.swfpPDMRebuild.Visible = False
                    spOptionsTools.swfupDocPublicationAddFile.Visible = False
                    spOptionsTools.ucDocPrintOptions.Visible = False
                    spOptionsTools.swfupPDMReport.Visible = False
                    spOptionsTools.ucDocBundle.Visible = False
                    spOptionsTools.UcTaskaction1.Visible = False
                    spOptionsTools.PdMmessageTaskUc.Visible = False
                    spOptionsTools.UcTaskPDMReport1.Visible = False
                    _ucPdmMessageTask.Enabled = True
                    _ucPdmMessageTask.UserControlTitle1.mcTitle = "RevisionTable"
                    spOptionsTools.Title1.mcTitle = "RevisionTable"
                    rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.RevisionTable
                    riedmTaskProperties.TaskFlags = 22
                    swfpFlux.Visible = True
                    Panel2.Visible = False
                    swfupPlanification.Height = 115
                    swfupPlanif.Visible = Not Me.Visible
                    swfpFlux.Location = New Point(0, 185)
                    swfbGlobal.Enabled = True
                Case ToolsName.PDMRebuild
                    spOptionsTools.ucDocPublicationOptions.Visible = False
                    spOptionsTools.ucOptionRevisionTable.Visible = False
                    spOptionsTools.swfpPDMRebuild.Visible = True
                    spOptionsTools.swfupDocPublicationAddFile.Visible = False
                    spOptionsTools.ucDocPrintOptions.Visible = False
                    spOptionsTools.swfupPDMReport.Visible = False
                    spOptionsTools.ucDocBundle.Visible = False
                    spOptionsTools.UcTaskaction1.Visible = False
                    spOptionsTools.PdMmessageTaskUc.Visible = False
                    spOptionsTools.UcTaskPDMReport1.Visible = False
                    _ucPdmMessageTask.Enabled = False
                    _ucPdmMessageTask.UserControlTitle1.mcTitle = "PDMRebuild"
                    spOptionsTools.Title1.mcTitle = "PDMRebuild"
                    rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.PDMRebuild
                    swfpFlux.Visible = True
                    riedmTaskProperties.TaskFlags = 14
                    Panel2.Visible = False
                    swfupPlanification.Height = 115
                    swfupPlanif.Visible = Not Me.Visible
                    swfpFlux.Location = New Point(0, 185)
                    ' PDMRebuild only allows the per-file result, so the global option is cleared
                    ' and disabled. The radio handler stores this only once blLoad is True.
                    swfbGlobal.Checked = False
                    swfbGlobal.Enabled = False
                    swfbFile.Checked = True
                Case ToolsName.DocPublicationAddList
                    spOptionsTools.ucDocPublicationOptions.Visible = False
                    spOptionsTools.ucOptionRevisionTable.Visible = False
                    spOptionsTools.swfpPDMRebuild.Visible = False
                    spOptionsTools.swfupDocPublicationAddFile.Visible = True
                    spOptionsTools.ucDocPrintOptions.Visible = False
                    spOptionsTools.swfupPDMReport.Visible = False
                    spOptionsTools.ucDocBundle.Visible = False
                    spOptionsTools.UcTaskaction1.Visible = False
                    spOptionsTools.PdMmessageTaskUc.Visible = False
                    spOptionsTools.UcTaskPDMReport1.Visible = False
                    _ucPdmMessageTask.Enabled = True
                    _ucPdmMessageTask.UserControlTitle1.mcTitle = "myPDMtools"
                    spOptionsTools.Title1.mcTitle = "myPDMtools"
                    rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.DocPublicationAddList
                    riedmTaskProperties.TaskFlags = 22
                    Panel2.Visible = False
                    swfupPlanification.Height = 115
                    swfupPlanif.Visible = Not Me.Visible
                    swfbGlobal.Enabled = True
                    UserPanel4.Visible = False
                    swfbGlobal.Visible = False
                    swfbFile.Visible = False
                    UserPanel2.Location = New Point(UserPanel2.Location.X, 35)
                    UserPanel2.Text = swfcbState.Text
                    swfpFlux.Visible = True
                    Panel2.Visible = True
                    swfpFlux.Location = New Point(0, 185)
                Case ToolsName.DocPrinter
                    spOptionsTools.ucDocPublicationOptions.Visible = False
                    spOptionsTools.ucOptionRevisionTable.Visible = False
                    spOptionsTools.swfpPDMRebuild.Visible = False
                    spOptionsTools.swfupDocPublicationAddFile.Visible = False
                    spOptionsTools.swfupPDMReport.Visible = False
                    spOptionsTools.ucDocPrintOptions.Visible = True
                    spOptionsTools.ucDocBundle.Visible = False
                    spOptionsTools.UcTaskaction1.Visible = False
                    spOptionsTools.PdMmessageTaskUc.Visible = False
                    spOptionsTools.UcTaskPDMReport1.Visible = False
                    _ucPdmMessageTask.Enabled = True
                    _ucPdmMessageTask.UserControlTitle1.mcTitle = "DocPrinter"
                    spOptionsTools.Title1.mcTitle = "DocPrinter"
                    rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.DocPrinter
                    If rtcmTaskConfigMng.Configuration.Task_StartScheduling Then
                        swfcbPlanification.Checked = True
                        riedmTaskProperties.TaskFlags = 14
                    Else
                        riedmTaskProperties.TaskFlags = 22
                    End If
                    swfpFlux.Visible = True
                    Panel2.Visible = True
                    swfpFlux.Location = New Point(0, 185)
                    swfupPlanification.Height = 115
                    swfupPlanif.Visible = Not Me.Visible
                    swfbGlobal.Enabled = True
                Case ToolsName.PDMReport
                    spOptionsTools.ucDocPublicationOptions.Visible = False
                    spOptionsTools.ucOptionRevisionTable.Visible = False
                    spOptionsTools.swfpPDMRebuild.Visible = False
                    spOptionsTools.swfupDocPublicationAddFile.Visible = False
                    spOptionsTools.ucDocPrintOptions.Visible = False
                    spOptionsTools.swfupPDMReport.Visible = False
                    spOptionsTools.ucDocBundle.Visible = False
                    spOptionsTools.UcTaskaction1.Visible = False
                    spOptionsTools.PdMmessageTaskUc.Visible = False
                    spOptionsTools.UcTaskPDMReport1.Visible = True
                    _ucPdmMessageTask.Enabled = True
                    _ucPdmMessageTask.UserControlTitle1.mcTitle = "PDMReport"
                    ' PDMReport, DocBundle and PDMMessage hide both the favourites and the
                    ' workflow section.
                    swfupFav.Visible = False
                    swfpFlux.Visible = False
                    Panel2.Visible = False
                    spOptionsTools.Title1.mcTitle = "PDMReport"
                    rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.PDMReport
                    riedmTaskProperties.TaskFlags = 14
                    swfupPlanification.Height = 115
                    swfupPlanif.Visible = Not Me.Visible
                    swfpFlux.Location = New Point(0, 185)
                    ' Shown only after the first load, so restoring a saved PDMReport choice does
                    ' not pop the message. Reloading favourites runs with blLoad True and does
                    ' show it.
                    If blLoad Then
                        MessageBox.Show(mypdmStandard.mcmyCAD.Traduction2("myPDMtools.msg024-1", "", "", "", "", "", ""),
                        "myPDMtools",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
                    End If

                Case ToolsName.DocBundle
                    spOptionsTools.ucDocPublicationOptions.Visible = False
                    spOptionsTools.ucOptionRevisionTable.Visible = False
                    spOptionsTools.swfpPDMRebuild.Visible = False
                    spOptionsTools.swfupDocPublicationAddFile.Visible = False
                    spOptionsTools.ucDocPrintOptions.Visible = False
                    spOptionsTools.swfupPDMReport.Visible = False
                    spOptionsTools.ucDocBundle.Visible = True
                    spOptionsTools.UcTaskaction1.Visible = False
                    spOptionsTools.PdMmessageTaskUc.Visible = False
                    spOptionsTools.UcTaskPDMReport1.Visible = False
                    _ucPdmMessageTask.Enabled = True
                    _ucPdmMessageTask.UserControlTitle1.mcTitle = "DocBundle"
                    swfupFav.Visible = False
                    swfpFlux.Visible = False
                    Panel2.Visible = False
                    spOptionsTools.Title1.mcTitle = "DocBundle"
                    rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.DocBundle
                    riedmTaskProperties.TaskFlags = 22
                    swfupPlanification.Height = 115
                    swfupPlanif.Visible = Not Me.Visible
                    swfpFlux.Location = New Point(0, 185)
                Case ToolsName.TaskActions
                    spOptionsTools.ucDocPublicationOptions.Visible = False
                    spOptionsTools.ucOptionRevisionTable.Visible = False
                    spOptionsTools.swfpPDMRebuild.Visible = False
                    spOptionsTools.swfupDocPublicationAddFile.Visible = False
                    spOptionsTools.ucDocPrintOptions.Visible = False
                    spOptionsTools.swfupPDMReport.Visible = False
                    spOptionsTools.ucDocBundle.Visible = False
                    spOptionsTools.UcTaskaction1.Visible = True
                    spOptionsTools.PdMmessageTaskUc.Visible = False
                    spOptionsTools.UcTaskPDMReport1.Visible = False
                    _ucPdmMessageTask.Enabled = True
                    _ucPdmMessageTask.UserControlTitle1.mcTitle = "TaskActions"
                    swfupFav.Visible = True
                    swfpFlux.Visible = True
                    Panel2.Visible = False
                    spOptionsTools.Title1.mcTitle = "TaskActions"
                    If rtcmTaskConfigMng.Configuration.Task_StartScheduling Then
                        swfcbPlanification.Checked = True
                        ' Scheduling and the DocPublication explorer option exclude each other;
                        ' the option is disabled while scheduling is on.
                        spOptionsTools.ucDocPublicationOptions.cbUseExplorer.Enabled = False
                        riedmTaskProperties.TaskFlags = 14
                    Else
                        spOptionsTools.ucDocPublicationOptions.cbUseExplorer.Enabled = True
                        riedmTaskProperties.TaskFlags = 22
                    End If
                    rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.TaskActions
                    swfpFlux.Visible = True
                    Panel2.Visible = True
                    swfpFlux.Location = New Point(0, 277)
                    swfupPlanification.Height = 205
                    swfupPlanif.Visible = Me.Visible
                    swfbGlobal.Enabled = True
                Case ToolsName.PDMMessage
                    spOptionsTools.ucDocPublicationOptions.Visible = False
                    spOptionsTools.ucOptionRevisionTable.Visible = False
                    spOptionsTools.swfpPDMRebuild.Visible = False
                    spOptionsTools.swfupDocPublicationAddFile.Visible = False
                    spOptionsTools.ucDocPrintOptions.Visible = False
                    spOptionsTools.swfupPDMReport.Visible = False
                    spOptionsTools.ucDocBundle.Visible = False
                    spOptionsTools.UcTaskaction1.Visible = False
                    spOptionsTools.PdMmessageTaskUc.Visible = True
                    spOptionsTools.UcTaskPDMReport1.Visible = False
                    _ucPdmMessageTask.Enabled = False
                    _ucPdmMessageTask.UserControlTitle1.mcTitle = "PDMMessage"
                    swfupFav.Visible = False
                    swfpFlux.Visible = False
                    Panel2.Visible = False
                    spOptionsTools.Title1.mcTitle = "PDMMessage"
                    rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.PDMMessage
                    riedmTaskProperties.TaskFlags = 22

                    swfupPlanification.Height = 115
                    swfupPlanif.Visible = Not Me.Visible
                    swfpFlux.Location = New Point(0, 185)
            End Select
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ucTaskOption_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub ucDocPublicationOptions_Load(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Not guarded by blLoad, so the restore in LoadData writes the same value back.
    ''' </summary>
    Private Sub swfcbState_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbState.CheckedChanged
        rtcmTaskConfigMng.Configuration.Task_UseWorkFlows = swfcbState.Checked
        swfupWorkflow.Expand = swfcbState.Checked
    End Sub
    Private Sub swfcbxWorkFlowsSucces_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbxWorkFlowsSucces.SelectedIndexChanged
        swfcbxStatesSucces.Items.Clear()
        swfcbxStatesSucces.Items.AddRange(mypdmStandard.mcPdm.FillWorkFlowState(_riedmVault, swfcbxWorkFlowsSucces.Text))
        ' True converts the display text back into the stored form, the reverse of the False call
        ' in LoadData.
        rtcmTaskConfigMng.Configuration.Task_WorkFlowsSucces = mypdmStandard.mcPdm.getInfoFlowByText(_riedmVault, True, swfcbxWorkFlowsSucces.Text)
    End Sub
    Private Sub swfcbxWorkFlowsEchec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbxWorkFlowsEchec.SelectedIndexChanged
        swfcbxStatesEchec.Items.Clear()
        swfcbxStatesEchec.Items.AddRange(mypdmStandard.mcPdm.FillWorkFlowState(_riedmVault, swfcbxWorkFlowsEchec.Text))
        rtcmTaskConfigMng.Configuration.Task_WorkFlowsEchec = mypdmStandard.mcPdm.getInfoFlowByText(_riedmVault, True, swfcbxWorkFlowsEchec.Text)
    End Sub
    Private Sub swfcbxStatesSucces_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbxStatesSucces.SelectedIndexChanged
        ' The state is resolved within the flow currently shown in the success flow box.
        rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesSucces = mypdmStandard.mcPdm.getInfoStateByText(_riedmVault, swfcbxWorkFlowsSucces.Text, True, swfcbxStatesSucces.Text)
    End Sub
    Private Sub swftxtTransitionCommentSucces_TextChanged(sender As Object, e As EventArgs) Handles swftxtTransitionCommentSucces.TextChanged
        rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentSucces = swftxtTransitionCommentSucces.Text
    End Sub

    Private Sub swftxtTransitionCommentEchec_TextChanged(sender As Object, e As EventArgs) Handles swftxtTransitionCommentEchec.TextChanged
        rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentEchec = swftxtTransitionCommentEchec.Text
    End Sub
    Private Sub swfcbxStatesEchec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbxStatesEchec.SelectedIndexChanged

        rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesEchec = mypdmStandard.mcPdm.getInfoStateByText(_riedmVault, swfcbxWorkFlowsEchec.Text, True, swfcbxStatesEchec.Text)
    End Sub
    ''' <summary>
    ''' Option planification
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub swfcbPlanification_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbPlanification.CheckedChanged
        ' Ignored until LoadData has finished, so restoring the box at load shows no message and
        ' does not touch cbUseExplorer.
        If blLoad Then
            swfupPlanif.Enabled = swfcbPlanification.Checked
            If swfcbPlanification.Checked Then
                MessageBox.Show(mypdmStandard.mcmyCAD.Traduction2("myPDMtools.msg024",
                "", "", "", "", "", ""),
                "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            rtcmTaskConfigMng.Configuration.Task_StartScheduling = swfcbPlanification.Checked
            ' Either toggle, on or off, disables and unchecks the DocPublication explorer option.
            ' It is enabled again only when DocPublication or TaskActions is selected with
            ' scheduling off.
            spOptionsTools.ucDocPublicationOptions.cbUseExplorer.Enabled = False
            spOptionsTools.ucDocPublicationOptions.cbUseExplorer.Checked = False
        End If
    End Sub

    Private Sub swfcbDontClearList_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbDontClearList.CheckedChanged
        If blLoad Then
            rtcmTaskConfigMng.Configuration.Task_DontClearListDocPublication = swfcbDontClearList.Checked
        End If
    End Sub

    ''' <summary>
    ''' Bound to both radio buttons, so it runs once for each of the pair on a change; reading
    ''' swfbGlobal gives the same stored value both times.
    ''' </summary>
    Private Sub swfbGlobal_CheckedChanged(sender As Object, e As EventArgs) Handles swfbGlobal.CheckedChanged, swfbFile.CheckedChanged
        If blLoad Then
            rtcmTaskConfigMng.Configuration.Task_WorkFlowsGlobalResult = swfbGlobal.Checked
        End If
    End Sub

    Private Sub swfbAddList_Click(sender As Object, e As EventArgs) Handles swfbAddList.Click
        Dim result As String = InputBox(mypdmStandard.mcmyCAD.Traduction2("DocPublication.msg075", "", "", "", "", "", ""))
        ' Cancel or an empty answer adds nothing, and a name already in the box is ignored. The
        ' box gets the name only if the dictionary accepted it.
        If Not result = "" Then
            For Each mIteme In swfbList.Items
                If CStr(mIteme) = result Then Exit Sub
            Next
            If _rdmDictionaryManagement.SetValue(result, "") Then
                swfbList.Items.Add(result)
            End If

        End If
    End Sub

    Private Sub swfbList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfbList.SelectedIndexChanged
        rtcmTaskConfigMng.Configuration.DocPublication_ListFile = swfbList.Text
    End Sub

    Private Sub swfbClearList_Click(sender As Object, e As EventArgs) Handles swfbClearList.Click
        If Not swfbList.Text = "" Then
            If MessageBox.Show(mypdmStandard.mcmyCAD.Traduction2("DocPublication.msg076", "", "", "", "", "", "") & swfbList.Text, "myPDMtools", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                ' Removes the list after confirmation, then rebuilds the box from the refreshed
                ' dictionary so it matches what is stored.
                _rdmDictionaryManagement.RemoveKey(swfbList.Text)
                _rdmDictionaryManagement.Refresh()
                'Recharger la liste
                Dim SortedList = _rdmDictionaryManagement.GetAllPair
                swfbList.Items.Clear()
                For Each _myPair In SortedList
                    swfbList.Items.Add(_myPair.Key)
                Next
            End If
        End If
    End Sub

    Private Sub swfbLoadData_Click(sender As Object, e As EventArgs) Handles swfbLoadData.Click
        Try
            OpenFileDialog1.Filter = mypdmStandard.mcmyCAD.Traduction2("myPDMtools.msg028", "", "", "", "", "", "")
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.FileName = ""
            If Not OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                If IO.File.Exists(OpenFileDialog1.FileName) Then
                    Dim sData As String = IO.File.ReadAllText(OpenFileDialog1.FileName, System.Text.Encoding.UTF8)
                    ' An empty file is reported with the same message as one that cannot be
                    ' parsed.
                    If Not sData = "" Then
                        If Not rtcmTaskConfigMng.LoadConfigurationFromConfigString(sData) Then
                            MsgBox(mypdmStandard.mcmyCAD.Traduction2("myPDMtools.msg029", "", "", "", "", "", ""), MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    Else
                        MsgBox(mypdmStandard.mcmyCAD.Traduction2("myPDMtools.msg029", "", "", "", "", "", ""), MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    ' The configuration is replaced first, then this panel, the tool options and
                    ' the message panel are reloaded from it in that order. blLoad is already
                    ' True, so the change handlers fire during this reload and write their values
                    ' back.
                    LoadData(Nothing)
                    spOptionsTools.LoadData(_r_edmCmd, rtcmTaskConfigMng, generalOptions)
                    _ucPdmMessageTask.LoadData()
                    Me.Refresh()
                    MsgBox(mypdmStandard.mcmyCAD.Traduction2("myPDMtools.msg030", "", "", "", "", "", ""), MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub swfbSaveData_Click(sender As Object, e As EventArgs) Handles swfbSaveData.Click
        Try
            Dim SdData As String = ""
            SaveFileDialog1.Filter = mypdmStandard.mcmyCAD.Traduction2("myPDMtools.msg028", "", "", "", "", "", "")
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.FileName = ""
            If Not SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                ' Sub-panel options are collected before serialising, as in StoreData, but without
                ' the DocBundle store or the publication rule check.
                rtcmTaskConfigMng.Configuration.DocPublication_Options = spOptionsTools.ucDocPublicationOptions.StoreData()
                rtcmTaskConfigMng.Configuration.RevisionTable_Options = spOptionsTools.ucOptionRevisionTable.StoreData()
                rtcmTaskConfigMng.Configuration.DocPrinter_Options = spOptionsTools.ucDocPrintOptions.StoreData()
                rtcmTaskConfigMng.Configuration.PDMTaskActions_Options = spOptionsTools.UcTaskaction1.StoreData()
                rtcmTaskConfigMng.Configuration.PDMReport_Options = spOptionsTools.UcTaskPDMReport1.StoreData()
                rtcmTaskConfigMng.SaveConfigurationToConfigString(SdData)
                ' An empty serialised string writes no file and shows no message.
                If Not SdData = "" Then
                    ' The old file is deleted so the append writes a fresh file. If the delete
                    ' fails, the error is swallowed and the new content is appended after the old.
                    If IO.File.Exists(SaveFileDialog1.FileName) Then
                        Try
                            IO.File.Delete(SaveFileDialog1.FileName)
                        Catch ex As Exception

                        End Try
                    End If
                    IO.File.AppendAllText(SaveFileDialog1.FileName, SdData, System.Text.Encoding.UTF8)
                End If
            End If
            Me.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub swfupWorkflow_Paint(sender As Object, e As PaintEventArgs) Handles swfupWorkflow.Paint
    End Sub

    Private Sub swbSettingList_Click(sender As Object, e As EventArgs) Handles swbSettingList.Click
        Dim SwfSettings As New swfShowListOptions()
        SwfSettings.LoadData(_riedmVault, generalOptions, mypdmStandard)
        ' generalOptions is updated only on OK; the dialog is disposed either way.
        If SwfSettings.ShowDialog = DialogResult.OK Then
            SwfSettings.StoreData(generalOptions)
        End If
        SwfSettings.Dispose()
        SwfSettings = Nothing

    End Sub

    Private Sub swfcbShowList_Click(sender As Object, e As EventArgs) Handles swfcbShowList.Click
        Dim swfFileList As New swfShowList()
        swfFileList.Vault = _riedmVault
        swfFileList.myPDMstandard = mypdmStandard
        swfFileList.ListName = swfbList.Text
        swfFileList.r_rtcmTaskGeneral = generalOptions
        swfFileList.ShowDialog()
        swfFileList.Dispose()
    End Sub
End Class
End Namespace

' Adds one "TraceWorkflow" command to a PDM add-in menu and opens a single tracing window for
' whatever the user selected. INSTANCE keeps one shared handler alive, and the configuration
' manager it receives decides whether OnAddInInfo registers the menu entry and what that entry is
' called. When the command fires, OnMenu collects an ID pair from each selected object. It then
' either creates and shows the form or passes the pairs to the form that is already open.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace myPDMtools
Friend Class EpdmTraceWorkflowEventHandler

    Public _Standard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Shared, so each INSTANCE call replaces it for every holder of the handler.
    ''' </summary>
    Private Shared _RcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    ''' <summary>
    ''' Set only when the handler is first built, because later INSTANCE calls do not store their
    ''' generate argument.
    ''' </summary>
    Private Shared _Generate As Generate


    Private Const TOOL_NAME As String = "TraceWorkflow"
    Public Const CMD_ID As Integer = 32

    ''' <summary>
    ''' Kept between menu calls so that a second command reuses the open window instead of opening
    ''' another one.
    ''' </summary>
    Private epdmtraceworkflowfrm As swfEpdmTraceWorkflow

    'permet de savoir si l'object est deja instancé
    Private Shared _Instance As EpdmTraceWorkflowEventHandler
    ''' <summary>
    ''' Permet d'avoir une seul instance de la classe en cours et renvoie un pointeur 
    ''' </summary>
    ''' <param name="Standard"></param>
    ''' <param name="rcmConfigManagement"></param>
    ''' <param name="Generate"></param>
    ''' <returns></returns>
    Public Shared ReadOnly Property INSTANCE(ByVal standard As myPDMStandard2013.Standard, ByVal rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal generate As Generate) As EpdmTraceWorkflowEventHandler
        Get
            ' The first call builds the handler. Later calls only refresh the configuration and
            ' the standard.
            If _Instance Is Nothing Then
                _Instance = New EpdmTraceWorkflowEventHandler(standard, rcmConfigManagement, generate)
            Else
                _RcmConfigManagement = rcmConfigManagement
                _Instance._Standard = standard
            End If
            Return _Instance
        End Get
    End Property

    Private Sub New(ByVal standard As myPDMStandard2013.Standard, ByVal rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal Generate As Generate)
        _Standard = standard
        _RcmConfigManagement = rcmConfigManagement
        _Generate = Generate
    End Sub

    Public Sub OnAddInInfo(ByRef menuToCreate As List(Of TorteLin.SerialNumber.AddMenuPDM))
        ' The entry is skipped entirely unless the activation flag is on, so the command never
        ' reaches OnMenu.
        If _RcmConfigManagement.Configuration.EpdmTraceWorkflow_Activate = True Then
            Dim ActivateName As String = _RcmConfigManagement.Configuration.EpdmTraceWorkflow_ActivateName
            ' A non-empty configured name is used as given. Otherwise the translated form title is
            ' placed under the "myPDMtools\" prefix.
            Dim menuName As String = If(String.IsNullOrEmpty(ActivateName), "myPDMtools\" & _Standard.mcmyCAD.Traduction2("swfEpdmTraceWorkflow.swfEpdmTraceWorkflow.Text", "", "", "", "", "", ""), ActivateName)
            menuToCreate.Add(New TorteLin.SerialNumber.AddMenuPDM(CMD_ID, menuName, EdmMenuFlags.EdmMenu_OnlyFiles Or EdmMenuFlags.EdmMenu_OnlyFolders, TOOL_NAME, TOOL_NAME))
        End If
    End Sub

    Public Sub OnMenu(ByVal poCmd As EPDM.Interop.epdm.EdmCmd, ByRef ppoData As EPDM.Interop.epdm.EdmCmdData())
        Try
            Dim vault As EdmVault5 = DirectCast(poCmd.mpoVault, EdmVault5)
            Select Case poCmd.meCmdType
                Case EdmCmdType.EdmCmd_Menu
                    Select Case poCmd.mlCmdID
                        Case CMD_ID
                            ' Each selected item contributes the pair (mlObjectID1, mlObjectID3).
                            Dim tuples As New List(Of Tuple(Of Integer, Integer))
                            For Each cmdata As EdmCmdData In ppoData
                                tuples.Add(New Tuple(Of Integer, Integer)(cmdata.mlObjectID1, cmdata.mlObjectID3))
                            Next
                            ' A missing or closed form is recreated from the current selection. An
                            ' open form instead has the new pairs appended and reloads, so
                            ' selections build up. For example, selecting 2 items and then 3 more
                            ' leaves 5 pairs in the form.
                            If epdmtraceworkflowfrm Is Nothing OrElse epdmtraceworkflowfrm.IsDisposed Then
                                epdmtraceworkflowfrm = New swfEpdmTraceWorkflow With {
                                    .Tuples = tuples,
                                    .EdmVaultName = vault.Name,
                                    .RcmConfigManagement = _RcmConfigManagement,
                                    .Standard = _Standard
                                }
                                epdmtraceworkflowfrm.UserControlTitle1.mcTitle = TOOL_NAME
                                epdmtraceworkflowfrm.UserControlTitle1.mcVersion = "2025 SP1.1"
                                epdmtraceworkflowfrm.UserControlTitle1.mcShowHelp = True
                                epdmtraceworkflowfrm.UserControlTitle1.mcLanguage = _RcmConfigManagement.Configuration.General_Language
                                epdmtraceworkflowfrm.Show()
                            Else
                                epdmtraceworkflowfrm.Tuples.AddRange(tuples)
                                epdmtraceworkflowfrm.loadData()
                            End If
                    End Select
            End Select
        Catch ex As Exception
            ' Any failure, including a bad vault cast, shows a translated warning instead of
            ' letting the exception reach the host.
            System.Windows.MessageBox.Show(_Standard.mcmyCAD.Traduction2("myPDMtools.msg049", "", "", "", "", "", ""), TOOL_NAME, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
        End Try
    End Sub


End Class
End Namespace

' A user control that edits the DocBundle task settings stored in a TaskConfigData configuration.
' LoadData copies the stored values into the controls, fills the process-type and favorites lists,
' and turns the stored model file and folder IDs into a local path through the vault. StoreData
' copies the controls back, turns the model path into IDs, and rejects batch mode when the path or
' favorite is missing. LoadData must run first, because it sets the vault and standard fields used
' by the browse and help handlers.
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools

Namespace myPDMtools
Friend Class ucDocBundleTask
    ''' <summary>
    ''' Set by LoadData and used only by the help handler, so help clicked before LoadData has no
    ''' object to call on.
    ''' </summary>
    Private _myPDMstandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Set by LoadData and used by the browse handler; StoreData works on its own vault argument
    ''' instead.
    ''' </summary>
    Private vault As EPDM.Interop.epdm.IEdmVault10

    Private Sub ucDocBundleTask_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Sub LoadData(rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of TaskConfigData), oVault As EPDM.Interop.epdm.IEdmVault5, myPDMstandard As myPDMStandard2013.Standard)

        vault = oVault
        _myPDMstandard = myPDMstandard

        swfcbBundleAddContextMenu.Checked = rtcmTaskConfigMng.Configuration.DocBundle_Activate_ByTask
        swftbBundle.Text = rtcmTaskConfigMng.Configuration.DocBundle_ActivateName_ByTask
        ' Called directly because assigning Checked its current value raises no CheckedChanged,
        ' which would leave the name box's enabled state out of step.
        swfcbBundleAddContextMenu_CheckedChanged(Nothing, Nothing)

        ' A stored empty name falls back to this default, so the box is never left blank after
        ' loading.
        If String.IsNullOrEmpty(swftbBundle.Text) = True Then
            swftbBundle.Text = "myPDMtools\DocBundle"
        End If

        ' The order of these two items defines the index stored in DocBundle_Task_TypeProcess;
        ' index 1 is the one that expands the process panel.
        swfcbProcessType.Items.Add(myPDMstandard.mcmyCAD.Traduction("DocBundle.msg138", "", "", "", "", ""))
        swfcbProcessType.Items.Add(myPDMstandard.mcmyCAD.Traduction("DocBundle.msg139", "", "", "", "", ""))
        ' Setting SelectedIndex raises SelectedIndexChanged when the value changes, which resizes
        ' the panel; an index outside 0 to 1 makes the list throw.
        swfcbProcessType.SelectedIndex = rtcmTaskConfigMng.Configuration.DocBundle_Task_TypeProcess

        ' A stored value matching neither case leaves both option buttons in their designer state.
        Select Case rtcmTaskConfigMng.Configuration.DocBundle_Task_TypeAnalyse
            Case TaskConfigData.enDocBundleTaskAnalyse.FilesAndDependencies
                DocBundleAnalyseFilesAndDependencies.Checked = True
                DocBundleAnalyseFilesAndFolders.Checked = False
            Case TaskConfigData.enDocBundleTaskAnalyse.FilesAndFolders
                DocBundleAnalyseFilesAndDependencies.Checked = False
                DocBundleAnalyseFilesAndFolders.Checked = True
        End Select
        ' Forced call so the options panels match the analysis choice even when neither Checked
        ' value changed.
        DocBundleAnalyseFilesAndDependencies_CheckedChanged(Nothing, Nothing)

        swfcbDocBundleSubFolder.Checked = rtcmTaskConfigMng.Configuration.DocBundle_Task_SubFolder

        swfcbConfigName.Text = rtcmTaskConfigMng.Configuration.DocBundle_Task_Configuration
        swfbAddHeader.Checked = rtcmTaskConfigMng.Configuration.DocBundle_Task_AddHeader
        swfbAddWhereUsed.Checked = rtcmTaskConfigMng.Configuration.DocBundle_Task_SearchWhereUsed
        swftxtTypeWhereUsed.Text = rtcmTaskConfigMng.Configuration.DocBundle_Task_WhereUsedExtension
        swfcbDrawNamed3D.Checked = rtcmTaskConfigMng.Configuration.DocBundle_Task_DrawNamed3D
        swfcbDrawFolder3D.Checked = rtcmTaskConfigMng.Configuration.DocBundle_Task_DrawFolder3D
        swfcbDrawSameReferencedConfiguration.Checked = rtcmTaskConfigMng.Configuration.DocBundle_Task_DrawSameReferencedConfiguration
        swfcbAddDocOnSectionIfAllIsTrue.Checked = rtcmTaskConfigMng.Configuration.DocBundle_Task_AddDocOnSectionIfAllIsTrue
        swfcbAskUserConfig.Checked = rtcmTaskConfigMng.Configuration.DocBundle_Task_AskConfiguration
        Try
            ' The file is found by its stored ID and its path is taken in the stored folder; any
            ' failure, such as a removed file, falls to the catch and clears the path.
            Dim swFile As EPDM.Interop.epdm.IEdmFile10 = oVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, rtcmTaskConfigMng.Configuration.DocBundle_Task_IDFileModel)
            swfbPathModel.Text = swFile.GetLocalPath(rtcmTaskConfigMng.Configuration.DocBundle_Task_IDFolderModel)
        Catch ex As Exception
            swfbPathModel.Text = ""
        End Try

        Dim myService As New DocBundle.Services.AdvancedAddService
        Dim fl As List(Of String)
        fl = myService.LoadAllFavorites(oVault)


        swfbFavoris.Items.Clear()
        If fl IsNot Nothing AndAlso fl.Count > 0 Then
            ' A leading blank entry lets the user pick no favorite; it is added only when at least
            ' one favorite exists.
            swfbFavoris.Items.Add(String.Empty)
            For Each fav As String In fl
                swfbFavoris.Items.Add(fav)
            Next
        End If

        ' Linear search that selects the entry equal to the stored favorite; if none matches,
        ' nothing is selected and the box keeps its default text.
        If String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.DocBundle_Task_Favoris) = False Then
            Dim iCount As Integer = 0
            Dim bFound As Boolean = False
            Do Until bFound OrElse iCount >= swfbFavoris.Items.Count
                If rtcmTaskConfigMng.Configuration.DocBundle_Task_Favoris.Equals(swfbFavoris.Items.Item(iCount)) Then
                    bFound = True
                    swfbFavoris.SelectedItem = swfbFavoris.Items.Item(iCount)
                End If
                iCount += 1
            Loop
        End If

        swftxtTypeWhereUsed.Enabled = swfbAddWhereUsed.Checked

    End Sub

    ''' <summary>
    ''' Every control value is written to the configuration before validation, so a False return
    ''' still leaves the edited values in place; False comes only from the batch-mode checks at the
    ''' end.
    ''' </summary>
    Public Function StoreData(ByRef rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of TaskConfigData), oVault As EPDM.Interop.epdm.IEdmVault5, myPDMstandard As myPDMStandard2013.Standard) As Boolean
        Dim bError As Boolean = False

        rtcmTaskConfigMng.Configuration.DocBundle_Activate_ByTask = swfcbBundleAddContextMenu.Checked
        ' Side effect on the form: the name box is re-enabled or disabled to match the checkbox.
        swftbBundle.Enabled = swfcbBundleAddContextMenu.Checked
        rtcmTaskConfigMng.Configuration.DocBundle_ActivateName_ByTask = swftbBundle.Text
        ' SelectedIndex is -1 when nothing is selected, and that value is stored as is.
        rtcmTaskConfigMng.Configuration.DocBundle_Task_TypeProcess = swfcbProcessType.SelectedIndex
        rtcmTaskConfigMng.Configuration.DocBundle_Task_Configuration = swfcbConfigName.Text
        rtcmTaskConfigMng.Configuration.DocBundle_Task_AddHeader = swfbAddHeader.Checked
        rtcmTaskConfigMng.Configuration.DocBundle_Task_SearchWhereUsed = swfbAddWhereUsed.Checked
        rtcmTaskConfigMng.Configuration.DocBundle_Task_WhereUsedExtension = swftxtTypeWhereUsed.Text
        rtcmTaskConfigMng.Configuration.DocBundle_Task_DrawFolder3D = swfcbDrawFolder3D.Checked
        rtcmTaskConfigMng.Configuration.DocBundle_Task_DrawNamed3D = swfcbDrawNamed3D.Checked
        rtcmTaskConfigMng.Configuration.DocBundle_Task_DrawSameReferencedConfiguration = swfcbDrawSameReferencedConfiguration.Checked
        rtcmTaskConfigMng.Configuration.DocBundle_Task_AskConfiguration = swfcbAskUserConfig.Checked


        Try
            Dim swFile As EPDM.Interop.epdm.IEdmFile10
            Dim swFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            ' The folder comes back through the ByRef argument; an empty or unknown path makes the
            ' call fail or return Nothing, so reading ID throws and sets bError, and IDs not yet
            ' assigned keep their previous values.
            swFile = oVault.GetFileFromPath(swfbPathModel.Text, swFolder)
            rtcmTaskConfigMng.Configuration.DocBundle_Task_IDFileModel = swFile.ID
            rtcmTaskConfigMng.Configuration.DocBundle_Task_IDFolderModel = swFolder.ID
        Catch ex As Exception
            bError = True
        End Try

        rtcmTaskConfigMng.Configuration.DocBundle_Task_Favoris = swfbFavoris.Text

        ' Select Case True takes the first checked option; if neither is checked, the stored
        ' analysis type is left unchanged.
        Select Case True
            Case DocBundleAnalyseFilesAndDependencies.Checked
                rtcmTaskConfigMng.Configuration.DocBundle_Task_TypeAnalyse = TaskConfigData.enDocBundleTaskAnalyse.FilesAndDependencies
            Case DocBundleAnalyseFilesAndFolders.Checked
                rtcmTaskConfigMng.Configuration.DocBundle_Task_TypeAnalyse = TaskConfigData.enDocBundleTaskAnalyse.FilesAndFolders
        End Select

        rtcmTaskConfigMng.Configuration.DocBundle_Task_SubFolder = swfcbDocBundleSubFolder.Checked
        rtcmTaskConfigMng.Configuration.DocBundle_Task_AddDocOnSectionIfAllIsTrue = swfcbAddDocOnSectionIfAllIsTrue.Checked

        ' Only batch mode validates: in the other mode an unresolved path or empty favorite still
        ' returns True. The path check comes first, so only one warning is shown.
        If rtcmTaskConfigMng.Configuration.DocBundle_Task_TypeProcess = TaskConfigData.enDocBundleTaskType.Batch AndAlso bError <> False Then
            System.Windows.MessageBox.Show(myPDMstandard.mcmyCAD.Traduction("DocBundle.msg140", "", "", "", "", ""), "DocBundle", Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Warning)
            Return False
        ElseIf rtcmTaskConfigMng.Configuration.DocBundle_Task_TypeProcess = TaskConfigData.enDocBundleTaskType.Batch AndAlso String.IsNullOrEmpty(swfbFavoris.Text) Then
            System.Windows.MessageBox.Show(myPDMstandard.mcmyCAD.Traduction("DocBundle.msg141", "", "", "", "", ""), "DocBundle", Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Warning)
            Return False
        End If

        Return True

    End Function

    Private Sub swfcbProcessType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbProcessType.SelectedIndexChanged
        Select Case swfcbProcessType.SelectedIndex
            ' Index 1 expands the process panel and enlarges the host to 574; every other index,
            ' including -1, collapses it to 115.
            Case 1
                upProcess.Expand = True
                ucDocBundle.Height = 574
            Case Else
                upProcess.Expand = False
                ucDocBundle.Height = 115
        End Select
    End Sub

    Private Sub swfbBrowse_Click(sender As Object, e As EventArgs) Handles swfbBrowse.Click
        Try
            ' Returns Nothing when the user cancels, and the path is then left as it was;
            ' otherwise the first selected path is taken. Errors are swallowed and the path is
            ' kept.
            Dim strlist As EPDM.Interop.epdm.EdmStrLst5 = vault.BrowseForFile(Me.Handle.ToInt32(), 8, "DocBundles Files (*.MPTDB)", "", "", "", "")
            If strlist Is Nothing Then Exit Sub
            Dim sTmp As String = strlist.GetNext(strlist.GetHeadPosition())
            swfbPathModel.Text = sTmp
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swfbAddWhereUsed_CheckedChanged(sender As Object, e As EventArgs) Handles swfbAddWhereUsed.CheckedChanged
        swftxtTypeWhereUsed.Enabled = swfbAddWhereUsed.Checked
    End Sub

    Private Sub swfcbBundleAddContextMenu_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbBundleAddContextMenu.CheckedChanged
        swftbBundle.Enabled = swfcbBundleAddContextMenu.Checked
    End Sub

    ''' <summary>
    ''' One handler serves both option buttons, so the options panel of whichever is checked is
    ''' shown; if neither is checked, both panels stay as they are.
    ''' </summary>
    Private Sub DocBundleAnalyseFilesAndDependencies_CheckedChanged(sender As Object, e As EventArgs) Handles DocBundleAnalyseFilesAndDependencies.CheckedChanged, DocBundleAnalyseFilesAndFolders.CheckedChanged
        Select Case True
            Case DocBundleAnalyseFilesAndDependencies.Checked
                pOptionsAddFilesAndFolders.Visible = False
                pOptionFilesAndDependencies.Visible = True
            Case DocBundleAnalyseFilesAndFolders.Checked
                pOptionsAddFilesAndFolders.Visible = True
                pOptionFilesAndDependencies.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Both help buttons share this handler, and each button's Tag holds the help key passed to
    ''' ShowHelp.
    ''' </summary>
    Private Sub swfpbOptions_Click(sender As Object, e As EventArgs) Handles Help1.Click, Help2.Click
        _myPDMstandard.mcmyCAD.ShowHelp(CStr(sender.tag), "", Nothing)
    End Sub

End Class
End Namespace

' Part of the task options form: it decides which optional pages appear in the options tree and
' loads their controls, shows or hides help pictures depending on internet availability, fills the
' rebuild lists from stored ids, and saves and closes on apply. The page loaders share the tree
' view swftvOptions and the legacy-tools checkbox. Each finds nodes by their text, inserts a
' missing node beside a sibling also found by text, and passes the vault, the task configuration
' manager and the standard object to its page control. LoadSerialNumber and LoadDynamicList can
' tick the checkbox themselves, which changes what any loader called after them does.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myStandard
Imports myPDMStandard2013.StandardShared

Imports myPDMStandard2013.myPDMtools

Namespace myPDMtools
Partial Class frmTaskOptions
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------
    ' all variables must be declared here
    '--------------------------------------------------

    ''' <summary>
    ''' Control if we can load PDM Check page
    ''' </summary>
    Private Sub LoadPDMCheck()
        ' Matched on Text rather than key; FirstOrDefault returns Nothing when the node is absent,
        ' which drives the insert or remove below.
        Dim nPDMCheck As TreeNode = swftvOptions.Nodes.OfType(Of TreeNode).FirstOrDefault(Function(m1) m1.Text.Equals("PDMCheck"))

        If swfckbShowLegacyTools.Checked Then
            If (nPDMCheck Is Nothing) Then
                ' Relies on a node with text PDMMessage being in the tree; inserting at its index
                ' places PDMCheck directly before it, with key "7" and image index 7 for both
                ' states.
                Dim nIndex As Integer = swftvOptions.Nodes.OfType(Of TreeNode).FirstOrDefault(Function(m1) m1.Text.Equals("PDMMessage")).Index
                swftvOptions.Nodes.Insert(nIndex, "7", "PDMCheck", 7, 7)
            End If
        Else
            If (Not (nPDMCheck Is Nothing)) Then
                nPDMCheck.Remove()
            End If
        End If

        ' The page control is loaded whether or not its node is shown.
        CuControlPDMCheck1.loadData(oVault, rtcmTaskConfigMng, myPDMStandard)
    End Sub

    ''' <summary>
    ''' Control if we can load Serial number
    ''' </summary>
    Private Sub LoadSerialNumber()
        ' Count is Nothing when the list itself is Nothing.
        Dim nSerialNumberCount As Integer? = rtcmTaskConfigMng.Configuration.SerialNumber_lst?.Count
        Dim nSerialNumber As TreeNode = swftvOptions.Nodes.OfType(Of TreeNode).FirstOrDefault(Function(m1) m1.Text.Equals("SerialNumber"))

        ' With a Nothing count, the comparison yields Nothing, which AndAlso treats as False, so
        ' the page is kept and the checkbox ticked; only an empty list with the checkbox off
        ' removes the node.
        If Not (swfckbShowLegacyTools.Checked) AndAlso nSerialNumberCount = 0 Then
            If (nSerialNumber IsNot Nothing) Then
                nSerialNumber.Remove()
            End If
            Exit Sub
        End If

        If (nSerialNumber Is Nothing) Then
            Dim nIndex As Integer = swftvOptions.Nodes.OfType(Of TreeNode).FirstOrDefault(Function(m1) m1.Text.Equals("PDMReport")).Index
            ' Placed directly after the PDMReport node.
            swftvOptions.Nodes.Insert(nIndex + 1, "9", "SerialNumber", 10, 10)
        End If

        ' Showing this page turns on the legacy-tools checkbox, so a configuration that has serial
        ' numbers forces the legacy display on.
        swfckbShowLegacyTools.Checked = True

        CuSerialNumber1.loadData(oVault, rtcmTaskConfigMng, myPDMStandard)
    End Sub

    ''' <summary>
    ''' Control if we can load Dynamic List
    ''' </summary>
    Private Sub LoadDynamicList()
        Dim nDynamicList As TreeNode = swftvOptions.Nodes.OfType(Of TreeNode).FirstOrDefault(Function(m1) m1.Text.Equals("DynamicList"))

        ' Unlike the serial-number count, a missing group list counts as 0 here, so it leads to
        ' removal when the checkbox is off.
        Dim nDynamicListGroup As Integer = 0
        If Not (rtcmTaskConfigMng.Configuration.DynamicList_GroupList Is Nothing) Then
            nDynamicListGroup = rtcmTaskConfigMng.Configuration.DynamicList_GroupList.Count
        End If

        If Not (swfckbShowLegacyTools.Checked) AndAlso nDynamicListGroup = 0 Then
            If (nDynamicList IsNot Nothing) Then
                nDynamicList.Remove()
            End If
            Exit Sub
        End If

        If (nDynamicList Is Nothing) Then
            Dim nIndex As Integer = swftvOptions.Nodes.OfType(Of TreeNode).FirstOrDefault(Function(m1) m1.Text.Equals("DragToPDM")).Index
            ' Placed directly after the DragToPDM node.
            swftvOptions.Nodes.Insert(nIndex + 1, "4", "DynamicList", 5, 5)
        End If

        swfckbShowLegacyTools.Checked = True

        CuGroup1.loadData(oVault, rtcmTaskConfigMng, myPDMStandard)
    End Sub

    ''' <summary>
    ''' When the loading of all options is completed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub LoadBackgroundWorker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles LoadBackgroundWorker.RunWorkerCompleted
        ' Runs once the background load finishes; the log panel follows the create-log checkbox.
        tpGeneral.Enabled = True

        UserPanel4.Enabled = swfcbCreateLog.Checked

        Me.Activate()
    End Sub

    ''' <summary>
    ''' In addition, if we have internet connection, we will able to see more data.
    ''' </summary>
    Private Sub ShowHelpPicture()
        ' Without internet, the help pictures are hidden and the tree node named "0.2" is removed.
        If Not (blInternet) Then
            Me.UcDataRecovery1.swfpbDataRecovery.Visible = False
            Me.sfpbDocBundle.Visible = False
            Me.swfpbHelpAdvancedBOM.Visible = False
            Me.swfpbLicence.Visible = False
            Me.swfpbOptions.Visible = False
            Me.swfpbPDMrebuild.Visible = False
            Me.swfpbPDMViewer.Visible = False
            Me.swfpbTraceWorkflow.Visible = False
            Try
                Dim TreeNodes As New List(Of TreeNode)
                myPDMStandard.mcControl.GetAllNodes(swftvOptions, TreeNodes, -1)
                ' If no node is named "0.2", Find returns Nothing and Remove throws; the empty
                ' Catch makes that a no-op.
                TreeNodes.Find(Function(n As TreeNode) n.Name = "0.2").Remove()
            Catch ex As Exception

            End Try
        Else
            Me.UcDataRecovery1.swfpbDataRecovery.Visible = True
            Me.sfpbDocBundle.Visible = True
            Me.swfpbHelpAdvancedBOM.Visible = True
            Me.swfpbLicence.Visible = True
            Me.swfpbOptions.Visible = True
            Me.swfpbPDMrebuild.Visible = True
            Me.swfpbPDMViewer.Visible = True
            Me.swfpbTraceWorkflow.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Add state that user have selected.
    ''' </summary>
    ''' <param name="stId">Flow'state id</param>
    Private Sub AddStateRebuilt(ByVal stId As String)
        Try
            ' Expects "flow;state", e.g. "Flow A;Approved" splits into "Flow A" and "Approved";
            ' any other number of parts adds nothing.
            Dim lstData() As String = stId.Split(";"c)
            If lstData.Count = 2 Then
                Dim flId As String = Me.myPDMStandard.mcPdm.getInfoFlowByText(oVault, False, lstData(0))
                Dim stateId As String = Me.myPDMStandard.mcPdm.getInfoStateByText(oVault, flId, False, lstData(1))
                ' A row is added only when both the flow and state lookups return a non-empty
                ' string; Tag keeps the original "flow;state" text.
                If flId <> "" AndAlso stateId <> "" Then
                    With Me.swflvState.Items.Add(flId)
                        .SubItems.Add(stateId)
                        .Tag = stId
                    End With
                End If
            End If
        Catch ex As Exception
            ' Errors are logged and not rethrown, so the caller continues with the next entry.
            Me.myPDMStandard.myCAD_WriteInLog("Error in addStateRebuilt", False, Nothing)
            Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Add Folder that user have selected.
    ''' </summary>
    ''' <param name="stId">Folder ID</param>
    Private Sub AddFolderRebuilt(ByVal stId As String)
        Try
            ' A non-numeric id makes CInt throw, which is caught and logged below.
            Dim oFolder As IEdmFolder5 = oVault.GetObject(EdmObjectType.EdmObject_Folder, CInt(stId))
            If Not (oFolder Is Nothing) Then
                ' Node text is the folder path with the vault root path stripped; Tag holds the
                ' numeric folder ID.
                Dim newNode = Me.swftvFolderRebuild.Nodes.Add(Replace(oFolder.LocalPath, oVault.RootFolder.LocalPath, ""))
                newNode.Tag = oFolder.ID
            End If
        Catch ex As Exception
            Me.myPDMStandard.myCAD_WriteInLog("Error in addFolderRebuilt", False, Nothing)
            Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' When user click on OK
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfbApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbApply.Click
        Try
            'Determine what options the user has chosen 
            If Not (Me.SaveOptions) Then Exit Sub

            blClosed = True

            ' Set before Close so the caller that opened the dialog receives OK.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()
        Catch ex As Exception
            Me.myPDMStandard.myCAD_WriteInLog("Error in swfbApply_Click", False, Nothing)
            Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

End Class
End Namespace

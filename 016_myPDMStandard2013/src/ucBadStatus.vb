' Edits a list of parent/child workflow-state pairs in two side-by-side grids: row i of
' DataGridView1 (parent workflow and state) and row i of DataGridView3 (child workflow and state)
' together form one PDMCheckBomBadStatus entry. LoadData fills both grids from "workflow;state"
' strings and asks the vault for each workflow's states, while StoreData rebuilds those strings
' from the grids. The code adds and removes rows in both grids together, so the two grids keep
' equal row counts and the same order. Choosing a workflow in column 0 rebuilds the state list in
' column 1, through a handler attached when the cell starts editing and detached on validation.
Imports EPDM.Interop.epdm

Public Class ucBadStatus
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Supplies header translations and logging, and LoadData must set it before any other member
    ''' runs, since the catch blocks of the other methods call it.
    ''' </summary>
    Private myPDMStandard As Standard
    ''' <summary>
    ''' Vault used to list all workflows and, through Service.StatesOfWorkFlow, the states of each
    ''' one; also set by LoadData.
    ''' </summary>
    Private edmVault As IEdmVault5

    ''' <summary>
    ''' Editing ComboBox the grid shows for a parent workflow cell, kept so its SelectedIndexChanged
    ''' handler can be detached later; its Tag holds the row being edited.
    ''' </summary>
    Private ComboBoxParent As System.Windows.Forms.ComboBox
    Private ComboBoxChild As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' List passed to the last LoadData call; StoreData does not read it and builds a fresh list
    ''' from the grids instead.
    ''' </summary>
    Private lstBadStatus As List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus)

    'Écriture des données
    Public Sub LoadData(ByVal _myPDMStandard As Standard, ByVal _edmVault As IEdmVault5, ByVal _lstBadStatus As List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus), ByVal EnabledControls As Boolean)
        ' Must run before the user can add, delete or edit rows, because the vault and the
        ' standard stored here serve every workflow lookup, translation and log call.
        Me.myPDMStandard = _myPDMStandard
        Me.edmVault = _edmVault

        lstBadStatus = _lstBadStatus

        ' Clearing both grids first keeps cpt, which starts at 0, equal to the index of the next
        ' row that AddLineToDatagridView1and3 appends.
        DataGridView1.Rows.Clear()
        DataGridView3.Rows.Clear()

        DataGridView1.Columns.Item(0).HeaderText = Me.myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg050") 'Flux Parent
        DataGridView1.Columns.Item(1).HeaderText = Me.myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg051") 'État Parent
        DataGridView3.Columns.Item(0).HeaderText = Me.myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg052") 'Flux Enfant
        DataGridView3.Columns.Item(1).HeaderText = Me.myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg053") 'État Enfant

        ' When EnabledControls is False, the grids and both buttons are disabled, so the loaded
        ' pairs can only be viewed.
        If EnabledControls = True Then
            DataGridView1.Enabled = True
            DataGridView3.Enabled = True
            PDMCheck_AddFluxStatus.Enabled = True
            PDMCheck_DeleteFluxStatus.Enabled = True
        Else
            DataGridView1.Enabled = False
            DataGridView3.Enabled = False
            PDMCheck_AddFluxStatus.Enabled = False
            PDMCheck_DeleteFluxStatus.Enabled = False
        End If

        If lstBadStatus IsNot Nothing Then

            ' Row index of the pair being built, e.g. entries A (valid), B (no parent states), C
            ' (no child states), D (valid) give A in row 0, no row for B, C added at row 1 then
            ' removed, and D in row 1, ending with cpt = 2.
            Dim cpt As Integer = 0

            For Each badStatus As myPDMtools.TaskConfigData.PDMCheckBomBadStatus In lstBadStatus

                ' sParent and sChild must each hold a workflow name, a ';' and a state name,
                ' because part 1 is also read below.
                Dim wfs_id As String = badStatus.sParent.Split(";"c)(0)

                Dim listOfStateOfParentFlux As New List(Of String)
                listOfStateOfParentFlux = Service.StatesOfWorkFlow(wfs_id, Me.edmVault, Me.myPDMStandard)

                If listOfStateOfParentFlux.Count = 0 Then 'Si on n'a pas réussi à interroger EdmVault, on ne remet pas la ligne dans le tableau
                    Continue For
                End If

                ' Appends a row to both grids whose column-0 cells list every workflow name, so
                ' wfs_id must be one of those names, or the combo cell reports a DataError when
                ' shown.
                AddLineToDatagridView1and3()

                Dim DataGridComboBoxCell1 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell

                DataGridView1.Item(0, cpt).Value = wfs_id

                For Each etat As String In listOfStateOfParentFlux
                    DataGridComboBoxCell1.Items.Add(etat)
                Next
                ' The state cell must be in place before its value is set, because the stored
                ' state is chosen among these items.
                DataGridView1.Item(1, cpt) = DataGridComboBoxCell1

                DataGridView1.Item(1, cpt).Value = badStatus.sParent.Split(";"c)(1)

                ' The child workflow name goes into the column-0 cell created by
                ' AddLineToDatagridView1and3 and is read back below to query the child states.
                DataGridView3.Item(0, cpt).Value = badStatus.sChild.Split(";"c)(0)

                Dim DataGridComboBoxCell2 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell

                ' The list is reused for the child workflow's states; as for the parent, an empty
                ' list drops the pair.
                listOfStateOfParentFlux.Clear()
                Dim wfSName2 As String = Nothing
                wfSName2 = CStr(DataGridView3.Item(0, cpt).Value)
                listOfStateOfParentFlux = Service.StatesOfWorkFlow(wfSName2, Me.edmVault, Me.myPDMStandard)
                If listOfStateOfParentFlux.Count = 0 Then
                    ' Removing row cpt from both grids without advancing cpt lets the next entry
                    ' reuse that index.
                    DataGridView1.Rows.RemoveAt(cpt)
                    DataGridView3.Rows.RemoveAt(cpt)
                    Continue For
                End If
                For Each etat As String In listOfStateOfParentFlux
                    DataGridComboBoxCell2.Items.Add(etat)
                Next
                DataGridView3.Item(1, cpt) = DataGridComboBoxCell2

                DataGridView3.Item(1, cpt).Value = badStatus.sChild.Split(";"c)(1)

                ' cpt advances only when a pair is kept, so it keeps matching the row count of
                ' both grids.
                cpt += 1

            Next

        End If

        ' With no rows there is nothing for Delete to remove, so its button is turned off even if
        ' EnabledControls was True.
        If DataGridView1.Rows.Count = 0 Then
            PDMCheck_DeleteFluxStatus.Enabled = False
        End If

    End Sub

    'Lecture des données
    Public Function StoreData() As List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus)

        ' Local list, separate from the field of the same name; empty grids yield an empty list,
        ' not Nothing.
        Dim lstBadStatus As New List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus)

        If DataGridView1.Rows.Count > 0 Then

            ' Row i of DataGridView1 is paired with row i of DataGridView3, so this depends on
            ' both grids holding the same rows in the same order.
            For Each line As DataGridViewRow In DataGridView1.Rows

                Dim sParent As String = Nothing
                Dim sChild As String = Nothing

                ' VB '&' treats an empty cell (Nothing) as an empty string, so a row whose
                ' workflow or state was never chosen still yields a string with the ';' separator.
                sParent = line.Cells.Item(0).Value & ";" & line.Cells.Item(1).Value
                sChild = DataGridView3.Rows(line.Index).Cells.Item(0).Value & ";" & DataGridView3.Rows(line.Index).Cells.Item(1).Value
                Dim badStatus As New myPDMtools.TaskConfigData.PDMCheckBomBadStatus(sParent, sChild)

                lstBadStatus.Add(badStatus)

            Next

        End If

        StoreData = lstBadStatus

    End Function

    Private Sub PDMCheck_AddFluxStatus_Click(sender As Object, e As EventArgs) Handles PDMCheck_AddFluxStatus.Click
        ' Adds an empty pair; picking a workflow afterwards fills the state column through the
        ' SelectedIndexChanged handlers.
        AddLineToDatagridView1and3()
    End Sub

    Private Sub AddLineToDatagridView1and3()
        Try

            Dim index As Integer = DataGridView1.Rows.Add()
            Dim indexChild As Integer = DataGridView3.Rows.Add()

            ' Workflows are enumerated from GetFirstWorkflowPosition with GetNextWorkflow until
            ' the position is null, and each name goes into both lists.
            Dim workflowMgr As IEdmWorkflowMgr6 = CType(edmVault, IEdmWorkflowMgr6)
            Dim pos As IEdmPos5

            Dim DataGridComboBoxCell1 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            Dim DataGridComboBoxCell2 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell

            ' Both cells sort their names alphabetically, whatever order the vault returns.
            DataGridComboBoxCell1.Sorted = True
            DataGridComboBoxCell2.Sorted = True

            pos = workflowMgr.GetFirstWorkflowPosition()
            Do While pos.IsNull = False
                Dim wf5 As IEdmWorkflow5 = workflowMgr.GetNextWorkflow(pos)

                DataGridComboBoxCell1.Items.Add(wf5.Name)
                DataGridComboBoxCell2.Items.Add(wf5.Name)
            Loop

            ' Only column 0 gets a combo cell here; column 1 is replaced later by LoadData or by
            ' the SelectedIndexChanged handlers.
            DataGridView1.Item(0, index) = DataGridComboBoxCell1
            DataGridView3.Item(0, indexChild) = DataGridComboBoxCell2

            ' A new row gives Delete something to remove, so the button is enabled again.
            PDMCheck_DeleteFluxStatus.Enabled = True

        Catch ex As Exception
            myPDMStandard.ralreTia_WriteInLog("PDMCheck: erreur dans 'AddLineToDatagridView1and3'")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub PDMCheck_DeleteFluxStatus_Click(sender As Object, e As EventArgs) Handles PDMCheck_DeleteFluxStatus.Click

        ' Detaching the state-refresh handlers before removing rows keeps a pending selection
        ' change from rebuilding a state cell at the row index held in Tag, which the removal
        ' shifts or invalidates.
        If ComboBoxParent IsNot Nothing Then
            RemoveHandler ComboBoxParent.SelectedIndexChanged, AddressOf ComboBoxParent_SelectedIndexChanged
        End If

        If ComboBoxChild IsNot Nothing Then
            RemoveHandler ComboBoxChild.SelectedIndexChanged, AddressOf ComboBoxChild_SelectedIndexChanged
        End If

        ' Delete reads only DataGridView1's selection; the click handlers below mirror a click in
        ' DataGridView3 onto DataGridView1, so a row chosen there is found here too.
        Dim selectedRowParent As DataGridViewRow = DataGridView1.SelectedRows(0)

        Try
            Dim index As Integer = selectedRowParent.Index
            ' The index is read before removal, and the same index is then removed from
            ' DataGridView3 to keep the pair together.
            DataGridView1.Rows.Remove(selectedRowParent)

            Dim selectedRowChild As DataGridViewRow = DataGridView3.Rows(index)
            DataGridView3.Rows.Remove(selectedRowChild)

            If DataGridView1.Rows.Count = 0 Then
                PDMCheck_DeleteFluxStatus.Enabled = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.ralreTia_WriteInLog("PDMCheck: erreur dans 'PDMCheck_DeleteFluxStatus_Click'")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try

    End Sub

    Private Sub ComboBoxParent_SelectedIndexChanged(sender As Object, e As EventArgs)

        Try
            ' DataGridView reuses one editing ComboBox for every combo cell, so this handler can
            ' still be attached while a state cell is edited; this check stops a state choice from
            ' rebuilding the state list.
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then Exit Sub

            Dim DataGridComboBoxCell As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            Dim combobox As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
            Dim listWorkFlowstate As New List(Of String)

            ' Column 1 of the row stored in Tag gets a fresh cell with the new workflow's states
            ' and no value, so a state chosen earlier is cleared.
            listWorkFlowstate = Service.StatesOfWorkFlow(combobox.SelectedItem.ToString(), Me.edmVault, Me.myPDMStandard)

            For Each etat As String In listWorkFlowstate
                DataGridComboBoxCell.Items.Add(etat)
            Next

            DataGridView1.Item(1, CInt(combobox.Tag)) = DataGridComboBoxCell

        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.ralreTia_WriteInLog("PDMCheck: erreur dans 'ComboBoxParent_SelectedIndexChanged'")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try

    End Sub

    Private Sub ComboBoxChild_SelectedIndexChanged(sender As Object, e As EventArgs)

        Try
            ' Mirrors ComboBoxParent_SelectedIndexChanged for the child grid, taking the row from
            ' ComboBoxChild.Tag.
            If DataGridView3.CurrentCell.ColumnIndex = 1 Then Exit Sub

            Dim DataGridComboBoxCell As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            Dim combobox As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
            Dim listWorkFlowstate As New List(Of String)

            listWorkFlowstate = Service.StatesOfWorkFlow(combobox.SelectedItem.ToString(), Me.edmVault, Me.myPDMStandard)

            For Each etat As String In listWorkFlowstate
                DataGridComboBoxCell.Items.Add(etat)
            Next

            DataGridView3.Item(1, CInt(combobox.Tag)) = DataGridComboBoxCell

        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.ralreTia_WriteInLog("PDMCheck: erreur dans 'ComboBoxChild_SelectedIndexChanged'")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try

    End Sub

    Private Sub DataGridView1_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValidated
        ' The handler is attached again each time a workflow cell starts editing, so detaching it
        ' here keeps the reused ComboBox from calling it several times per change.
        If ComboBoxParent IsNot Nothing Then
            RemoveHandler ComboBoxParent.SelectedIndexChanged, AddressOf ComboBoxParent_SelectedIndexChanged
        End If
        DataGridView1.EndEdit()
    End Sub

    Private Sub DataGridView3_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellValidated
        If ComboBoxChild IsNot Nothing Then
            RemoveHandler ComboBoxChild.SelectedIndexChanged, AddressOf ComboBoxChild_SelectedIndexChanged
        End If
        DataGridView3.EndEdit()
    End Sub

    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        ' Only workflow cells in column 0 get the handler; the row index goes into Tag because the
        ' editing control does not know which row it edits.
        If DataGridView1.CurrentCell.ColumnIndex = 0 Then
            Dim combobox As System.Windows.Forms.ComboBox = CType(e.Control, System.Windows.Forms.ComboBox)
            ComboBoxParent = combobox
            ComboBoxParent.Tag = DataGridView1.CurrentCell.RowIndex
            AddHandler combobox.SelectedIndexChanged, AddressOf ComboBoxParent_SelectedIndexChanged
        End If
    End Sub

    Private Sub DataGridView3_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView3.EditingControlShowing
        If DataGridView3.CurrentCell.ColumnIndex = 0 Then
            Dim combobox As System.Windows.Forms.ComboBox = CType(e.Control, System.Windows.Forms.ComboBox)
            ComboBoxChild = combobox
            ComboBoxChild.Tag = DataGridView3.CurrentCell.RowIndex
            AddHandler combobox.SelectedIndexChanged, AddressOf ComboBoxChild_SelectedIndexChanged
        End If
    End Sub

    ''' <summary>
    ''' Selecting the same index in the other grid keeps both halves of a pair selected and lets
    ''' Delete, which reads DataGridView1's selection, act on a row clicked in DataGridView3.
    ''' </summary>
    Private Sub DataGridView3_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseClick
        Dim aRow As DataGridViewRow = DataGridView3.CurrentRow
        If Not (aRow Is Nothing) Then
            DataGridView1.Rows.Item(aRow.Index).Selected = True
        End If
    End Sub

    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        Dim aRow As DataGridViewRow = DataGridView1.CurrentRow
        If Not (aRow Is Nothing) Then
            DataGridView3.Rows.Item(aRow.Index).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring for row header clicks, which select a whole row.
    ''' </summary>
    Private Sub DataGridView1_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
        Dim aRow As DataGridViewRow = DataGridView1.CurrentRow
        If Not (aRow Is Nothing) Then
            DataGridView3.Rows.Item(aRow.Index).Selected = True
        End If
    End Sub

    Private Sub DataGridView3_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.RowHeaderMouseClick
        Dim aRow As DataGridViewRow = DataGridView3.CurrentRow
        If Not (aRow Is Nothing) Then
            DataGridView1.Rows.Item(aRow.Index).Selected = True
        End If
    End Sub

End Class

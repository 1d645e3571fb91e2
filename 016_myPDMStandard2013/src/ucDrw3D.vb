' A user control that edits a list of workflow and state pairs in a two-column grid, where the
' first column picks a vault workflow and the second picks one of that workflow's states. LoadData
' must run first because it stores the standard and vault that every later call uses. It fills one
' row per list entry that has states. StoreData turns the rows back into new entries. While a
' first-column cell is being edited, its combo editor is hooked so that picking a workflow
' rebuilds that row's state list. The hook is removed on cell validation and on row deletion.
Imports EPDM.Interop.epdm
Public Class ucDrw3D
    Dim myPDMStandard As Standard
    Dim edmVault As IEdmVault5

    Private ComboBoxValid As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' This list is kept from LoadData and is read only while the grid is being filled.
    ''' </summary>
    Private lstDrw3D As List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus)

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        'Ajouter une ligne
        AddLineToDataGridView2()
    End Sub

    Public Sub LoadData(ByVal _myPDMStandard As Standard, ByVal _edmVault As IEdmVault5, ByVal _lstDrw3D As List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus), ByVal EnabledControls As Boolean)
        myPDMStandard = _myPDMStandard
        edmVault = _edmVault
        lstDrw3D = _lstDrw3D
        'Init
        Me.DataGridView2.Rows.Clear()

        'Etable la liste des traductions
        DataGridView2.Columns(0).HeaderText = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg056", "", "", "", "", "", "")
        DataGridView2.Columns(1).HeaderText = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg057", "", "", "", "", "", "")

        If EnabledControls = True Then
            Me.DataGridView2.Enabled = True
            ToolStripButton1.Enabled = True
            ToolStripButton2.Enabled = True
        Else
            Me.DataGridView2.Enabled = False
            ToolStripButton1.Enabled = False
            ToolStripButton2.Enabled = False
        End If


        ' Each entry's sParent holds "workflow;state". For example, "WF;Approved" fills the row
        ' with "WF" and "Approved". Entries whose workflow yields no states are skipped, and i
        ' counts only the rows that are added, so it tracks the new row's index in the cleared
        ' grid.
        If lstDrw3D IsNot Nothing Then
            Dim i As Integer = 0
            Dim Flux As String
            'Chargement des flux
            For Each item As myPDMtools.TaskConfigData.PDMCheckBomBadStatus In lstDrw3D
                'Recuper_le flux 
                Flux = item.sParent.Split(";")(0)
                Dim LstStates As New List(Of String)
                LstStates = Service.StatesOfWorkFlow(Flux, edmVault, myPDMStandard)
                If LstStates.Count <> 0 Then
                    AddLineToDataGridView2()
                    Me.DataGridView2(0, i).Value = Flux
                    Dim mComboBox As New DataGridViewComboBoxCell
                    LstStates = Service.StatesOfWorkFlow(Flux, edmVault, myPDMStandard)
                    For Each st As String In LstStates
                        mComboBox.Items.Add(st)
                    Next
                    ' This replaces the state cell with a combo that lists the workflow's states,
                    ' then selects the state that was stored.
                    Me.DataGridView2(1, i) = mComboBox
                    Me.DataGridView2(1, i).Value = item.sParent.Split(";")(1)
                    i += 1
                End If
            Next

        End If
        ' The delete button stays disabled when nothing was loaded, even if editing is enabled.
        If Me.DataGridView2.Rows.Count = 0 Then
            Me.ToolStripButton2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This builds a fresh list with one entry per grid row and leaves the child value Nothing. An
    ''' empty cell joins as empty text, so a row with workflow "WF" and no state gives "WF;".
    ''' </summary>
    Public Function StoreData() As List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus)

        Dim itemList As New List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus)
        Dim item As myPDMtools.TaskConfigData.PDMCheckBomBadStatus
        Dim par As String
        Dim Child As String
        If Me.DataGridView2.Rows.Count > 0 Then
            For Each line As DataGridViewRow In Me.DataGridView2.Rows
                par = Nothing
                Child = Nothing

                'Parent
                par = line.Cells(0).Value & ";" & line.Cells(1).Value

                item = New myPDMtools.TaskConfigData.PDMCheckBomBadStatus(par, Child)
                itemList.Add(item)
            Next
        End If
        Return itemList

    End Function

    ''' <summary>
    ''' This runs only while it is attached in DataGridView2_EditingControlShowing. Tag holds the
    ''' row index from that moment. The row's state cell is replaced with a new combo of the chosen
    ''' workflow's states, which drops any previous state choice. Errors are logged rather than
    ''' thrown.
    ''' </summary>
    Private Sub ComboBoxValid_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        Try
            If Me.DataGridView2.CurrentCell.ColumnIndex = 1 Then Exit Sub
            Dim mComboBox As New DataGridViewComboBoxCell
            Dim mCombo As ComboBox = CType(sender, ComboBox)
            Dim LstStates As New List(Of String)
            LstStates = Service.StatesOfWorkFlow(mCombo.SelectedItem.ToString, edmVault, myPDMStandard)
            For Each st As String In LstStates
                mComboBox.Items.Add(st)
            Next
            Me.DataGridView2(1, CInt(mCombo.Tag)) = mComboBox
        Catch ex As Exception
            Me.myPDMStandard.myCAD_WriteInLog("Erreur dans 'ComboBoxValid_SelectedIndexChanged'", False, Nothing)
            Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' This appends an empty row whose workflow cell lists every workflow name in the vault,
    ''' sorted. The names are read by walking the workflow positions until the position is null. The
    ''' delete button follows the grid's enabled state.
    ''' </summary>
    Private Sub AddLineToDataGridView2()
        Try
            'j'ajoute une ligne
            Dim i As Integer = Me.DataGridView2.Rows.Add
            '2A -Creation de la liste des Workflows
            Dim mComboBox As New DataGridViewComboBoxCell
            mComboBox.Sorted = True 'trie la liste
            Dim myEdmWorkflowMgr6 As IEdmWorkflowMgr6 = edmVault
            Dim pos As IEdmPos5 = myEdmWorkflowMgr6.GetFirstWorkflowPosition
            Do Until pos.IsNull
                Dim wf As String = myEdmWorkflowMgr6.GetNextWorkflow(pos).Name
                mComboBox.Items.Add(wf)
            Loop
            Me.DataGridView2(0, i) = mComboBox
            ToolStripButton2.Enabled = Me.DataGridView2.Enabled
        Catch ex As Exception
            Me.myPDMStandard.myCAD_WriteInLog("Erreur dans 'AddLineToDataGridView2'", False, Nothing)
            Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        '5 - Supp une ligne
        If ComboBoxValid IsNot Nothing Then RemoveHandler ComboBoxValid.SelectedIndexChanged, AddressOf ComboBoxValid_SelectedIndexChanged
        DataGridView2.Rows.Remove(DataGridView2.CurrentRow)
        If Me.DataGridView2.Rows.Count = 0 Then Me.ToolStripButton2.Enabled = False
    End Sub

    Private Sub DataGridView2_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValidated
        ' The grid reuses its editing control, so removing the handler after each edit keeps the
        ' next edit from attaching it a second time.
        If ComboBoxValid IsNot Nothing Then RemoveHandler ComboBoxValid.SelectedIndexChanged, AddressOf ComboBoxValid_SelectedIndexChanged
        DataGridView2.EndEdit()
    End Sub

    Private Sub DataGridView2_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        ' Only the workflow column gets the handler, and the state column's editor is left alone.
        If DataGridView2.CurrentCell.ColumnIndex = 0 Then
            ComboBoxValid = CType(e.Control, ComboBox)
            ComboBoxValid.Tag = Me.DataGridView2.CurrentCell.RowIndex
            AddHandler ComboBoxValid.SelectedIndexChanged, AddressOf ComboBoxValid_SelectedIndexChanged
        End If
    End Sub
End Class

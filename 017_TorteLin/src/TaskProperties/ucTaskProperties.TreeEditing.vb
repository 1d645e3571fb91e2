' Edits a two-level tree in which root nodes are groups and their children are properties, each
' node carrying its settings object in Tag. Items dragged from a list view become new nodes, and
' selecting a node copies its Tag data into the editor controls and shows the one panel that fits
' its type. Name boxes write back to the selected node's text as the user types. Copy puts the
' highlighted or selected nodes on the clipboard in serialized form, and Paste rebuilds them under
' the selected group, the last group, or the root. The handlers share the tree's Tag (a
' TreeViewSelect holding BoxSelect), the blFirst flag, and node BackColor, where
' SystemColors.Highlight marks multi-selected nodes for copying.
Namespace TaskProperties
Partial Class ucTaskProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Before a new selection, clears the multi-selection when the target node lies outside the
    ''' rectangle stored in the tree's Tag, so stale highlights do not get copied later.
    ''' </summary>
    Private Sub swftreeListItem_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles swftreeListItem.BeforeSelect
        Try

            ' The block runs only while blFirst is False, and it sets the flag before doing
            ' anything, so later BeforeSelect events skip it until the flag is cleared again.
            If blFirst = False Then
                blFirst = True
                Dim l_Tag As TreeViewSelect = swftreeListItem.Tag
                If l_Tag Is Nothing Then Exit Sub
                ' Holding Ctrl keeps the current highlights, so the user can add to a
                ' multi-selection instead of resetting it.
                If My.Computer.Keyboard.CtrlKeyDown Then Exit Sub
                If swftreeListItem.SelectedNode Is Nothing Then Exit Sub
                ' Exits when BoxSelect equals its default value, meaning no selection box has been
                ' recorded.
                If l_Tag.BoxSelect = Nothing Then Exit Sub
                Dim listNode As New List(Of TreeNode)
                'Si position souris différente de box select alors déselectionne obbjet
                If IsInBound(l_Tag.BoxSelect, New Rectangle(New Point(e.Node.Bounds.X, e.Node.Bounds.Y), New Size(1, 1)), True) = False Then
                    ' Collects every node of the tree with GetAllNodes, so highlights can be
                    ' cleared at any level.
                    GetAllNodes(swftreeListItem, listNode, -1)
                    swftreeListItem.SelectedNode = Nothing
                    For Each l_treenode As TreeNode In listNode
                        ' Resetting BackColor to the tree's own color removes the
                        ' SystemColors.Highlight marker that CopySelectionInTreeView looks for;
                        ' only visible nodes are reset.
                        If l_treenode.IsVisible Then l_treenode.BackColor = swftreeListItem.BackColor
                    Next
                End If
            End If


        Catch ex As Exception
            ' Errors are logged and swallowed, so a failed selection step never reaches the user
            ' as an exception.
            myPDMStandard.myCAD_WriteInLog("error in 'swftreeListItem_BeforeSelect'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a dropped list view item into a tree node: a group always goes to the root, and any
    ''' other item becomes a property under a group chosen from the drop point.
    ''' </summary>
    Private Sub swftreeListItem_DragDrop(sender As Object, e As DragEventArgs) Handles swftreeListItem.DragDrop
        Try

            swftreeListItem.SelectedNode = Nothing
            ' Works on a clone of the dragged item, so the item in the source list is left
            ' unchanged.
            Dim lvi As ListViewItem = DirectCast(e.Data.GetData("System.Windows.Forms.ListViewItem"), ListViewItem).Clone
            Dim l_node As TreeNode = Nothing
            Dim p As Point = New Point(e.X, e.Y)
            ' DragEventArgs gives screen coordinates, so they must be converted to tree client
            ' coordinates before GetNodeAt can find the node under the pointer.
            p = DirectCast(sender, TreeView).PointToClient(p)
            Dim l_Node_inTarget As TreeNode = DirectCast(sender, TreeView).GetNodeAt(p)
            If lvi.Tag = TaskPropertiesConfigData.enmTypeProperty.Group Then
                l_node = swftreeListItem.Nodes.Add(lvi.Text)
            Else
                ' A property needs a parent group, so the drop is ignored while the tree has no
                ' root nodes.
                If swftreeListItem.Nodes.Count = 0 Then Exit Sub 'Il faut au moins 1 Group

                If l_Node_inTarget IsNot Nothing Then
                    If l_Node_inTarget.Level = 0 Then 'Groups
                        ' Dropping on a group appends the property at the end of that group.
                        l_node = l_Node_inTarget.Nodes.Add(lvi.Text)
                    ElseIf l_Node_inTarget.Level = 1 Then 'Properties
                        ' Dropping on a property appends the new property at the end of that
                        ' property's group, not right after the target.
                        l_node = l_Node_inTarget.Parent.Nodes.Add(lvi.Text)
                    End If
                Else
                    'Recherche si dernier node Groupe ou Properties
                    Dim l_LastNode As TreeNode = SearchLastNode(swftreeListItem)
                    ' With no node under the pointer, the last node found by SearchLastNode
                    ' decides the group: if it is a group the property goes inside it, and if it
                    ' is a property the property goes into its parent group.
                    If l_LastNode.Level = 0 Then
                        l_node = l_LastNode.Nodes.Add(lvi.Text)
                    ElseIf l_LastNode.Level = 1 Then
                        l_node = l_LastNode.Parent.Nodes.Add(lvi.Text)
                    End If
                End If
            End If
            ' CreateTag returns the node that is then used, so its result replaces l_node before
            ' the image is set and the node is selected.
            l_node = CreateTag(lvi, l_node)
            AddNodeImage(l_node)
            swftreeListItem.ExpandAll()
            ' Selecting the new node raises AfterSelect, which fills the editor and shows the
            ' matching panel for it.
            swftreeListItem.SelectedNode = l_node
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'swftreeListItem_DragDrop'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts a drag only when it carries a ListViewItem. Any other data gets
    ''' DragDropEffects.None, so WinForms never raises DragDrop for it.
    ''' </summary>
    Private Sub swftreeListItem_DragEnter(sender As Object, e As DragEventArgs) Handles swftreeListItem.DragEnter
        If e.Data.GetDataPresent("System.Windows.Forms.ListViewItem", True) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Works in two phases. It first loads the selected node's Tag values into the editor controls,
    ''' then sets which panel is visible from the node's level and property type.
    ''' </summary>
    Private Sub swftreeListItem_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles swftreeListItem.AfterSelect
        Dim l_TreeNode As TreeNode = swftreeListItem.SelectedNode
        Try

            ' Values are loaded only for nodes that have a Tag; the visibility phase further down
            ' still runs for nodes without one.
            If l_TreeNode.Tag IsNot Nothing Then
                swfbRemove.Enabled = True
                If l_TreeNode.Level = 0 Then 'Groups
                    swUpGroup.Visible = True
                    Dim l_Group As TaskPropertiesConfigData.clTaskPropertiesGroup = l_TreeNode.Tag
                    swftbGroupName.Text = l_Group.Name
                    ' The group's condition picks the radio button, and its CheckedChanged handler
                    ' then lays out Panel1 and Panel2.
                    Select Case l_Group.GroupCondition
                        Case TaskPropertiesConfigData.enmGroupCondition.Always
                            swfrbAlways.Checked = True
                        Case TaskPropertiesConfigData.enmGroupCondition.VarValue
                            swfrbVarValue.Checked = True
                            swfcbVar.Text = l_Group.PropertyName
                            ' The enum value is used directly as SelectedIndex, so the
                            ' enmCondition order must match the order of the combo box items; the
                            ' same holds for TypeSQL further down.
                            swfcbTypeCondition.SelectedIndex = l_Group.Condition
                            swftbVarValue.Text = l_Group.Value
                        Case TaskPropertiesConfigData.enmGroupCondition.SysVarValue
                            swfrbSysVarValue.Checked = True
                            UcConcatFileNameGroup.TextValue = l_Group.PropertyName
                            swfcbSysTypeCondition.SelectedIndex = l_Group.Condition
                            swftbSysVarValue.Text = l_Group.Value
                    End Select
                Else
                    'propeties
                    Dim l_Properties As TaskPropertiesConfigData.clProperties = l_TreeNode.Tag
                    Select Case l_Properties.Type
                        Case TaskPropertiesConfigData.enmTypeProperty.Counter
                            Dim l_Counter As TaskPropertiesConfigData.clCounter = l_Properties.Counter
                            swfcbListVarCounter.Text = l_Counter.VariableName
                            ' The counter is selected in the counter list control by its ID, not
                            ' by its name.
                            Me.UcListCounter1.m_SelectCounter(l_Counter.IDCounter)
                            Me.swfcbNumberForEachConfig.Checked = l_Counter.NumberForEachConfig
                        Case TaskPropertiesConfigData.enmTypeProperty.CustomField
                            Dim l_CustomField As TaskPropertiesConfigData.clCustomFiled = l_Properties.CustomField
                            swfcbListVarCustomFiled.Text = l_CustomField.VariableName
                            UcConcatFileNameCustomField.TextValue = l_CustomField.Value
                            ' Only CustomField reads ConfigOption. Both radio buttons are set
                            ' explicitly, so the previous node's choice is not carried over.
                            If l_Properties.ConfigOption = TaskPropertiesConfigData.enmConfig.FirstToAll Then
                                rbFirstConfig.Checked = True
                                rbAllConfig.Checked = False
                            Else
                                rbAllConfig.Checked = True
                                rbFirstConfig.Checked = False
                            End If
                        ' FolderCustomField reuses the CustomField editor controls but has no
                        ' config option, which is why its panel later hides upConfigOptions.
                        Case TaskPropertiesConfigData.enmTypeProperty.FolderCustomField
                            Dim l_CustomField As TaskPropertiesConfigData.clCustomFiled = l_Properties.CustomField
                            swfcbListVarCustomFiled.Text = l_CustomField.VariableName
                            UcConcatFileNameCustomField.TextValue = l_CustomField.Value
                        Case TaskPropertiesConfigData.enmTypeProperty.ForceUpper
                            Dim l_VariableInfo As TaskPropertiesConfigData.clVariableInfo = l_Properties.UpperChar
                            ' Only All and Defined select a radio button; any other value leaves
                            ' the previous radio state as it was.
                            Select Case l_VariableInfo.Type
                                Case TaskPropertiesConfigData.enmVariable.All
                                    swfrbAllVarMAJ.Checked = True
                                Case TaskPropertiesConfigData.enmVariable.Defined
                                    swfrbVarMAJ.Checked = True
                            End Select
                            swftbVarMAJ.Text = l_VariableInfo.ListVariable
                        Case TaskPropertiesConfigData.enmTypeProperty.UpdateVarWithFolder
                            Dim l_VariableInfo As TaskPropertiesConfigData.clVariableInfo = l_Properties.UpdateVarWithFolder
                            Select Case l_VariableInfo.Type
                                Case TaskPropertiesConfigData.enmVariable.All
                                    swfrbAllVarUpdate.Checked = True
                                Case TaskPropertiesConfigData.enmVariable.Defined
                                    swfrbVarUpdate.Checked = True
                            End Select
                            swftbVarUpdate.Text = l_VariableInfo.ListVariable
                        Case TaskPropertiesConfigData.enmTypeProperty.ReplaceChar
                            Dim l_ReplaceChar As TaskPropertiesConfigData.clReplaceChar = l_Properties.ReplaceChar
                            Select Case l_ReplaceChar.Type
                                Case TaskPropertiesConfigData.enmVariable.All
                                    swfrbAllVarReplace.Checked = True
                                Case TaskPropertiesConfigData.enmVariable.Defined
                                    swfrbVarReplace.Checked = True
                            End Select
                            swftbVarReplace.Text = l_ReplaceChar.ListVariable
                            swftbReplace.Text = l_ReplaceChar.OldChar
                            swftbReplaceBy.Text = l_ReplaceChar.NewChar
                        Case TaskPropertiesConfigData.enmTypeProperty.SQLQuery
                            Dim l_SQL As TaskPropertiesConfigData.clSQLQuery = l_Properties.SQLQuery
                            swfcbListVarSQL.Text = l_SQL.VariableName
                            swfcbTypeQuery.SelectedIndex = l_SQL.TypeSQL
                            swftbLinkOleDB.Text = l_SQL.ConnectionString
                            swftbQuery.Text = l_SQL.Query
                            ' Puts the test-connection button back to its translated caption and
                            ' removes its image (ImageIndex -1), so a result from another query's
                            ' test does not appear on this one.
                            swfbTESTConnexion.Text = myPDMStandard.mcmyCAD.Traduction2("UcTaskProperties1.swfbTESTConnexion.Text", "", "", "", "", "", "")
                            swfbTESTConnexion.ImageIndex = -1
                        Case TaskPropertiesConfigData.enmTypeProperty.UpdateChilds
                            Dim l_UpdateChilds As TaskPropertiesConfigData.clUpdateChilds = l_Properties.UpdateChilds
                            ' Clears the first row first, so a node with no stored variables does
                            ' not show the previous node's values.
                            swftbPropertyName001.Text = ""
                            UcConcatFileName001.TextValue = ""
                            swfcbPropertyCheck001.Checked = False
                            swftbUpdateChildsName.Text = l_UpdateChilds.Name
                            ' NumericUpDown raises ValueChanged only when the value actually
                            ' changes, so it is first set to a different value and then to the
                            ' target. For an empty dictionary it goes 2 then 1, which always fires
                            ' the change for 1.
                            If l_UpdateChilds.dcVariablesAndValue.Count = 0 Then
                                swfnudNumberProperties.Value = 2
                                swfnudNumberProperties.Refresh()
                                swfnudNumberProperties.Value = 1
                                swfnudNumberProperties.Refresh()
                            Else
                                Dim l_Max As Decimal = swfnudNumberProperties.Maximum
                                ' With Count = 3 and Maximum = 10, the value goes 4 then 3. With
                                ' Count = 10 or more and Maximum = 10, it goes 9 then 10, so the
                                ' final value never exceeds Maximum.
                                swfnudNumberProperties.Value = If(l_UpdateChilds.dcVariablesAndValue.Count >= l_Max, l_Max - 1, CDec(l_UpdateChilds.dcVariablesAndValue.Count + 1))
                                swfnudNumberProperties.Refresh()
                                swfnudNumberProperties.Value = Math.Min(CDec(l_UpdateChilds.dcVariablesAndValue.Count), l_Max)
                            End If
                            swfcbCustomizeValues.Checked = l_UpdateChilds.blCustomizeValues
                            ' Row controls are found by name in both split-container panels,
                            ' because the rows are addressed only by their numbered names.
                            Dim l_AllControls As List(Of Control) = GetControls({SplitContainer1.Panel1, SplitContainer1.Panel2})
                            Dim l_i As Integer = 0
                            For Each l_VariableAndValue As KeyValuePair(Of String, String) In l_UpdateChilds.dcVariablesAndValue
                                l_i += 1
                                ' Rows are numbered from 1 and padded to three digits by Format
                                ' "00#": row 1 is "001" and row 12 is "012", matching names such
                                ' as swfcbPropertyCheck001.
                                Dim l_Name As String = "swfcbPropertyCheck" & Format(l_i, "00#")
                                CType(GetControlByName(l_Name, l_AllControls), CheckBox).Checked = True
                                l_Name = "swftbPropertyName" & Format(l_i, "00#")
                                CType(GetControlByName(l_Name, l_AllControls), ComboBox).Text = l_VariableAndValue.Key
                                l_Name = "UcConcatFileName" & Format(l_i, "00#")
                                ' Only the text before the first "¤" of the stored value is shown
                                ' in the row.
                                CType(GetControlByName(l_Name, l_AllControls), myPDMStandard2013.ucConcatFileName).TextValue = l_VariableAndValue.Value.Split(CType("¤", Char))(0)

                                ' Stops at the up-down control's Maximum, since no row controls
                                ' are looked up past that count.
                                If l_i = swfnudNumberProperties.Maximum Then Exit For
                            Next
                    End Select
                End If
            End If
            ' Phase two shows exactly one editor panel for the node's type; a type with no case
            ' falls into Case Else, which hides them all.
            If l_TreeNode IsNot Nothing Then
                If l_TreeNode.Level = 0 Then 'Groups
                    swUpGroup.Visible = True
                    swUpCounter.Visible = False
                    swUpCustomField.Visible = False
                    swUpMAJ.Visible = False
                    swUpUpdate.Visible = False
                    swUpReplace.Visible = False
                    swUpSQL.Visible = False
                    swUpChilds.Visible = False
                    upConfigOptions.Visible = False
                Else
                    ' The config options panel is shown for every property type here;
                    ' FolderCustomField then hides it again.
                    upConfigOptions.Visible = True
                    'propeties
                    Dim l_Properties As TaskPropertiesConfigData.clProperties = l_TreeNode.Tag
                    Select Case l_Properties.Type
                        Case TaskPropertiesConfigData.enmTypeProperty.Counter
                            swUpGroup.Visible = False
                            swUpCounter.Visible = True
                            swUpCustomField.Visible = False
                            swUpMAJ.Visible = False
                            swUpUpdate.Visible = False
                            swUpReplace.Visible = False
                            swUpSQL.Visible = False
                            swUpChilds.Visible = False
                        Case TaskPropertiesConfigData.enmTypeProperty.CustomField
                            swUpGroup.Visible = False
                            swUpCounter.Visible = False
                            swUpCustomField.Visible = True
                            swUpMAJ.Visible = False
                            swUpUpdate.Visible = False
                            swUpReplace.Visible = False
                            swUpSQL.Visible = False
                            swUpChilds.Visible = False
                        Case TaskPropertiesConfigData.enmTypeProperty.FolderCustomField
                            swUpGroup.Visible = False
                            swUpCounter.Visible = False
                            swUpCustomField.Visible = True
                            swUpMAJ.Visible = False
                            swUpUpdate.Visible = False
                            swUpReplace.Visible = False
                            swUpSQL.Visible = False
                            swUpChilds.Visible = False
                            upConfigOptions.Visible = False
                        Case TaskPropertiesConfigData.enmTypeProperty.ForceUpper
                            swUpGroup.Visible = False
                            swUpCounter.Visible = False
                            swUpCustomField.Visible = False
                            swUpMAJ.Visible = True
                            swUpUpdate.Visible = False
                            swUpReplace.Visible = False
                            swUpSQL.Visible = False
                            swUpChilds.Visible = False
                        Case TaskPropertiesConfigData.enmTypeProperty.UpdateVarWithFolder
                            swUpGroup.Visible = False
                            swUpCounter.Visible = False
                            swUpCustomField.Visible = False
                            swUpMAJ.Visible = False
                            swUpUpdate.Visible = True
                            swUpReplace.Visible = False
                            swUpSQL.Visible = False
                            swUpChilds.Visible = False
                        Case TaskPropertiesConfigData.enmTypeProperty.ReplaceChar
                            swUpGroup.Visible = False
                            swUpCounter.Visible = False
                            swUpCustomField.Visible = False
                            swUpMAJ.Visible = False
                            swUpUpdate.Visible = False
                            swUpReplace.Visible = True
                            swUpSQL.Visible = False
                            swUpChilds.Visible = False
                        Case TaskPropertiesConfigData.enmTypeProperty.SQLQuery
                            swUpGroup.Visible = False
                            swUpCounter.Visible = False
                            swUpCustomField.Visible = False
                            swUpMAJ.Visible = False
                            swUpUpdate.Visible = False
                            swUpReplace.Visible = False
                            swUpSQL.Visible = True
                            swUpChilds.Visible = False
                        Case TaskPropertiesConfigData.enmTypeProperty.UpdateChilds
                            swUpGroup.Visible = False
                            swUpCounter.Visible = False
                            swUpCustomField.Visible = False
                            swUpMAJ.Visible = False
                            swUpUpdate.Visible = False
                            swUpReplace.Visible = False
                            swUpSQL.Visible = False
                            swUpChilds.Visible = True
                        Case Else
                            swUpGroup.Visible = False
                            swUpCounter.Visible = False
                            swUpCustomField.Visible = False
                            swUpMAJ.Visible = False
                            swUpUpdate.Visible = False
                            swUpReplace.Visible = False
                            swUpSQL.Visible = False
                            swUpChilds.Visible = False
                    End Select

                End If

            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("error in 'swftreeListItem_AfterSelect'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the variable-condition panel and moves the system-variable radio button down to Y 174,
    ''' so it sits below Panel1.
    ''' </summary>
    Private Sub swfrbVarValue_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbVarValue.CheckedChanged
        If swfrbVarValue.Checked = True Then
            Panel1.Visible = True
            Panel2.Visible = False
            swfrbSysVarValue.Location = New Point(swfrbSysVarValue.Location.X, 174)
        End If
    End Sub

    ''' <summary>
    ''' With no condition, both panels are hidden and the system-variable radio goes back up to Y
    ''' 83.
    ''' </summary>
    Private Sub swfrbAlways_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbAlways.CheckedChanged
        If swfrbAlways.Checked = True Then
            Panel1.Visible = False
            Panel2.Visible = False
            swfrbSysVarValue.Location = New Point(swfrbSysVarValue.Location.X, 83)
        End If
    End Sub

    ''' <summary>
    ''' Shows Panel2 at Y 102, directly under the system-variable radio at Y 83, which takes the
    ''' space Panel1 leaves.
    ''' </summary>
    Private Sub swfrbSysVarValue_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbSysVarValue.CheckedChanged
        If swfrbSysVarValue.Checked = True Then
            Panel1.Visible = False
            Panel2.Visible = True
            swfrbSysVarValue.Location = New Point(swfrbSysVarValue.Location.X, 83)
            Panel2.Location = New Point(Panel2.Location.X, 102)
        End If
    End Sub

    ''' <summary>
    ''' Renames the selected node live while the user types. Nothing checks the node's level here;
    ''' the box is only visible while a group is selected.
    ''' </summary>
    Private Sub swftbGroupName_TextChanged(sender As Object, e As EventArgs) Handles swftbGroupName.TextChanged
        Dim l_TreeNode As TreeNode = swftreeListItem.SelectedNode
        If l_TreeNode IsNot Nothing Then
            l_TreeNode.Text = swftbGroupName.Text
        End If
    End Sub

    ''' <summary>
    ''' Same live rename as for group names, for the selected UpdateChilds property node.
    ''' </summary>
    Private Sub swftbUpdateChildsName_TextChanged(sender As Object, e As EventArgs) Handles swftbUpdateChildsName.TextChanged
        Dim l_TreeNode As TreeNode = swftreeListItem.SelectedNode
        If l_TreeNode IsNot Nothing Then
            l_TreeNode.Text = swftbUpdateChildsName.Text
        End If
    End Sub

    ''' <summary>
    ''' Shrinks the panel to 80 when every variable is affected and grows it to 200 when the user
    ''' must list them.
    ''' </summary>
    Private Sub swfrbAllVarMAJ_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbAllVarMAJ.CheckedChanged
        If swfrbAllVarMAJ.Checked = True Then
            upPropUpper.Height = 80
        Else
            upPropUpper.Height = 200
        End If
    End Sub

    ''' <summary>
    ''' Same height switch, 80 or 200, for the update-with-folder panel.
    ''' </summary>
    Private Sub swfrbAllVarUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbAllVarUpdate.CheckedChanged
        If swfrbAllVarUpdate.Checked = True Then
            upPropFolder.Height = 80
        Else
            upPropFolder.Height = 200
        End If
    End Sub

    ''' <summary>
    ''' Same switch with a taller height of 165 when listing variables; the panel is then
    ''' re-localized after resizing.
    ''' </summary>
    Private Sub swfrbAllVarReplace_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbAllVarReplace.CheckedChanged
        If swfrbAllVarReplace.Checked = True Then
            swfupFile.Height = 80
        Else
            swfupFile.Height = 165
        End If
        swfupFile.AllControlLocalize(False)
    End Sub

    Private Sub swftsmCopy_Click(sender As Object, e As EventArgs) Handles swftsmCopy.Click
        CopySelectionInTreeView()

    End Sub

    ''' <summary>
    ''' Copies every highlighted node plus the selected node. Children of a copied group are not
    ''' added on their own, since cloning the group already includes its subtree.
    ''' </summary>
    Private Sub CopySelectionInTreeView()
        Dim treeTaskProperties As TreeView = swftreeListItem
        ' An empty tree leaves the clipboard unchanged.
        If treeTaskProperties.Nodes.Count = 0 Then Exit Sub
        Dim l_RootNode As TreeNode = treeTaskProperties.Nodes(0)
        Dim listNodes As New List(Of TreeNode)
        Dim l_SelectedNode As TreeNode = treeTaskProperties.SelectedNode
        Dim l_StartingCopy As Integer = -1
        Dim l_ListParentNode As New List(Of TreeNode)
        Dim l_CopiedNodes As New List(Of TreeNode)
        Try
            GetAllNodes(treeTaskProperties, listNodes, -1)

            For i As Integer = 0 To listNodes.Count - 1
                Dim l_Node As TreeNode = listNodes(i)
                ' A node is copied when its BackColor is SystemColors.Highlight (the
                ' multi-selection marker) or when it is the selected node.
                If l_Node.BackColor = SystemColors.Highlight Or l_Node Is l_SelectedNode Then
                    ' A node whose parent is copied already comes with its parent's clone.
                    If Not l_CopiedNodes.Contains(l_Node.Parent) Then
                        l_ListParentNode.Add(CType(listNodes(i).Clone, TreeNode))
                    End If
                    ' Every matched node is recorded, even when skipped, so its own children are
                    ' recognised as already covered.
                    l_CopiedNodes.Add(l_Node)
                    If l_StartingCopy = -1 Then l_StartingCopy = i - 1
                End If
            Next

            ' Stores the serialized list under a custom clipboard format name;
            ' PasteSelectionInTreeView reads back the same name.
            Clipboard.SetData("TaskProperties-Node", Me.Serialize(l_ListParentNode))


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("error in 'CopySelectionInTreeView'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swftsmPaste_Click(sender As Object, e As EventArgs) Handles swftsmPaste.Click
        PasteSelectionInTreeView()
    End Sub
    ''' <summary>
    ''' Rebuilds nodes from the clipboard and places them according to the selection and whether
    ''' they are groups, the same placement rules as drag and drop.
    ''' </summary>
    Private Sub PasteSelectionInTreeView()
        Dim listNodes As New List(Of TreeNode)
        Try

            ' The clipboard data is read as a string and deserialized; if the result is Nothing,
            ' nothing is pasted.
            listNodes = DirectCast(Me.DeSerialize(CStr(Clipboard.GetData("TaskProperties-Node"))), List(Of TreeNode))
            If listNodes IsNot Nothing Then

                'recreate image cause not serialize
                For Each l_Node As TreeNode In listNodes
                    ' Node images do not survive serialization, so each top-level pasted node gets
                    ' its image again before its ImageIndex is tested.
                    AddNodeImage(l_Node)
                Next
                If listNodes.Count = 1 Then

                    ' The code treats image index 7 as a group, and a pasted group is always
                    ' appended at the root.
                    If listNodes.First.ImageIndex = 7 Then
                        swftreeListItem.Nodes.Add(listNodes.First)
                        swftreeListItem.ExpandAll()
                    Else
                        If swftreeListItem.SelectedNode IsNot Nothing Then
                            If swftreeListItem.SelectedNode.Level = 0 Then 'Groups
                                swftreeListItem.SelectedNode.Nodes.Add(listNodes.First)
                            ElseIf swftreeListItem.SelectedNode.Level = 1 Then 'Properties
                                ' A property pasted onto a selected property is appended at the
                                ' end of that property's group.
                                swftreeListItem.SelectedNode.Parent.Nodes.Add(listNodes.First)
                            End If
                        Else
                            'Recherche si dernier node Groupe ou Properties
                            Dim l_LastNode As TreeNode = SearchLastNode(swftreeListItem)
                            ' With nothing selected, a last node below the root means the paste
                            ' goes into that node's parent group; otherwise it goes into the last
                            ' group itself.
                            If l_LastNode.Level <> 0 Then
                                l_LastNode.Parent.Nodes.Add(listNodes.First)
                            Else
                                l_LastNode.Nodes.Add(listNodes.First)
                            End If
                        End If
                    End If
                    ' Selecting the pasted node raises AfterSelect, so the editor shows it
                    ' straight away; multi-node pastes leave the selection unchanged.
                    swftreeListItem.SelectedNode = listNodes.First
                Else
                    'copy several nodes
                    'Test if it's groups
                    If listNodes.First.ImageIndex = 7 Then
                        'colle en dernière position
                        For Each l_Element As TreeNode In listNodes
                            ' Groups are appended after all existing root nodes, in their copied
                            ' order.
                            swftreeListItem.Nodes.Add(l_Element)
                        Next
                        swftreeListItem.ExpandAll()
                    Else
                        'it's properties
                        If swftreeListItem.SelectedNode IsNot Nothing Then
                            If swftreeListItem.SelectedNode.Level = 0 Then 'Groups
                                'Add property to the group
                                For Each l_Element As TreeNode In listNodes
                                    swftreeListItem.SelectedNode.Nodes.Add(l_Element)
                                Next
                            ElseIf swftreeListItem.SelectedNode.Level = 1 Then 'Properties
                                'Add property to the property's group and after the selected Property
                                For Each l_Element As TreeNode In listNodes
                                    ' Although the comment above says "after the selected
                                    ' Property", Nodes.Add appends each property at the end of the
                                    ' parent group.
                                    swftreeListItem.SelectedNode.Parent.Nodes.Add(l_Element)
                                Next
                            End If
                            ' Expanding the tree makes the newly added properties visible.
                            swftreeListItem.ExpandAll()
                        Else
                            'pas de nodes selectionné
                            'Recherche si dernier node Groupe ou Properties
                            Dim l_LastNode As TreeNode = SearchLastNode(swftreeListItem)
                            If l_LastNode.Level = 0 Then
                                'Add property after the selected group
                                For Each l_Element As TreeNode In listNodes
                                    l_LastNode.Nodes.Add(l_Element)
                                Next
                            ElseIf l_LastNode.Level = 1 Then
                                'Add property after the selected group
                                For Each l_Element As TreeNode In listNodes
                                    l_LastNode.Parent.Nodes.Add(l_Element)
                                Next
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'PasteSelectionInTreeView'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' TreeView does not change its selection on a right click, so the node under the pointer is
    ''' selected first, and later commands act on the clicked node.
    ''' </summary>
    Private Sub swftreeListItem_MouseClick(sender As Object, e As MouseEventArgs) Handles swftreeListItem.MouseClick
        If e.Button = MouseButtons.Right Then
            Dim l_Node As TreeNode = swftreeListItem.GetNodeAt(e.Location)
            ' Right-clicking empty space leaves the current selection as it is.
            If l_Node IsNot Nothing Then swftreeListItem.SelectedNode = l_Node

        End If
    End Sub
End Class
End Namespace

' Manages the tree of property groups and their actions, and the editor fields beside it. Keyboard
' and mouse handlers give the tree multi-selection, which is shown only by row colours. A drag
' rectangle's start point and box pass from MouseDown through MouseMove to MouseUp in a
' TreeViewSelect object kept in the tree's Tag, so MouseDown must run first for the others to do
' anything. Field-change handlers rebuild the selected node's Tag from the editor controls: a
' group object for root nodes and a fresh clProperties for child nodes. SaveTagUpdateChilds
' assembles the update-children kind. Helpers flatten the tree, move nodes by cloning, and fill in
' or test SQL connection strings.
Imports System.Text.RegularExpressions
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports System.Xml.Serialization
Imports myPDMSWManager2013
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace TaskProperties
    Partial Friend Class ucTaskProperties
        Inherits UserControl

        ''' <summary>
        ''' Routes Ctrl+C, Ctrl+V and Ctrl+A to the tree's copy, paste and select-all routines.
        ''' Delete without Ctrl removes the selection, but only when the tree holds at least one
        ''' node.
        ''' </summary>
        Private Sub swftreeListItem_KeyDown(sender As Object, e As KeyEventArgs) Handles swftreeListItem.KeyDown

            Select Case e.KeyCode

                Case Keys.C
                    If e.Control Then
                        Call CopySelectionInTreeView()
                    End If

                Case Keys.V
                    If e.Control Then
                        Call PasteSelectionInTreeView()
                    End If

                Case Keys.A
                    If e.Control Then
                        Call SelectedAllGroupActions()
                    End If

                Case Keys.Delete
                    If e.Control = False Then
                        If swftreeListItem.Nodes.Count <> 0 Then
                            Call DeleteSelectionInTreeView(swftreeListItem.SelectedNode, swftreeListItem)
                        End If
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Marks a set of nodes as selected by painting them in highlight colours rather than
        ''' through SelectedNode, the same convention MouseUp uses. On a root (group) node it clears
        ''' the real selection and paints all of that group's children. On a level-1 node it paints
        ''' every sibling, the node itself included. Deeper nodes and an empty selection change
        ''' nothing.
        ''' </summary>
        Private Sub SelectedAllGroupActions()
            Dim pTreeNode As TreeNode
            pTreeNode = swftreeListItem.SelectedNode
            Dim i As Integer
            If (Not pTreeNode Is Nothing) Then
                i = pTreeNode.Level
                Select Case i
                    'LEVEL GROUP MODE
                    Case 0
                        'CLEAR CURRENT SELECTION
                        swftreeListItem.SelectedNode = Nothing

                        'SELECT ALL ACTIONS ASSOCIATED TO GROUP MODE
                        For Each oTreeNode In pTreeNode.Nodes
                            'CHANGE COLOR ACCORDING TO SELECTION
                            oTreeNode.BackColor = SystemColors.Highlight
                            oTreeNode.ForeColor = Color.White
                        Next


                    'LEVEL PROPERTY
                    Case 1
                        'SELECT ALL ACTIONS WITH SAME PARENT
                        For Each oTreeNode In pTreeNode.Parent.Nodes
                            'CHANGE COLOR ACCORDING TO SELECTION
                            oTreeNode.BackColor = SystemColors.Highlight
                            oTreeNode.ForeColor = Color.White
                        Next

                End Select
            End If

            ' Repaints so the new colours show at once.
            swftreeListItem.Refresh()

        End Sub


        ''' <summary>
        ''' While the left button is held after a MouseDown, draws a dotted selection box from the
        ''' stored start point to the cursor and records it as BoxSelect. Any other button only
        ''' updates MouseLocation. If no TreeViewSelect is in Tag yet, nothing happens. Errors are
        ''' logged rather than raised.
        ''' </summary>
        Private Sub swftreeListItem_MouseMove(sender As Object, e As MouseEventArgs) Handles swftreeListItem.MouseMove
            Try
                Using g As Graphics = swftreeListItem.CreateGraphics
                    Dim nInfos As TreeViewSelect = swftreeListItem.Tag
                    If nInfos IsNot Nothing Then
                        Dim startLocation As Point = nInfos.Location
                        nInfos.MouseLocation = e.Location
                        ' Writes the object back to Tag so later handlers read the updated mouse
                        ' position.
                        swftreeListItem.Tag = nInfos

                        If e.Button = Windows.Forms.MouseButtons.Left Then


                            Dim X, Y, W, H As Integer

                            ' Normalises the box so dragging in any direction gives a positive
                            ' size. For example, start (50,80) and cursor (20,30) give X=20, Y=30,
                            ' W=30, H=50.
                            X = Math.Min(startLocation.X, e.X)
                            Y = Math.Min(startLocation.Y, e.Y)

                            W = Math.Abs(e.X - startLocation.X)
                            H = Math.Abs(e.Y - startLocation.Y)

                            ' Refresh clears the box drawn on the previous move before the new one
                            ' is drawn, since CreateGraphics drawing is not kept by the control.
                            swftreeListItem.Refresh()

                            Using myPen As New Pen(Drawing.Color.Black, 1)
                                myPen.DashStyle = DashStyle.Dot
                                g.DrawRectangle(myPen, X, Y, W, H)
                            End Using

                            nInfos.BoxSelect = New Rectangle(New Point(X, Y), New Size(W, H))
                            swftreeListItem.Tag = nInfos
                        End If
                    End If
                End Using
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'swftreeListItem_MouseMove'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try

        End Sub

        ''' <summary>
        ''' Finishes a left or middle click or drag; right clicks are ignored. Ctrl or Shift only
        ''' paints the clicked node as selected and skips the box logic, so earlier painted nodes
        ''' stay selected. Otherwise it recomputes the box from the MouseDown point and repaints
        ''' every node: inside the box and under a parent whose ImageIndex is 7 means highlighted,
        ''' and everything else goes back to the tree's colours.
        ''' </summary>
        Private Sub swftreeListItem_MouseUp(sender As Object, e As MouseEventArgs) Handles swftreeListItem.MouseUp
            If e.Button <> Windows.Forms.MouseButtons.Right Then
                Try
                    blFirst = False
                    'NO RECTANGLE FOR CTRL CLICK
                    If My.Computer.Keyboard.CtrlKeyDown Or My.Computer.Keyboard.ShiftKeyDown Then
                        If Not swftreeListItem.SelectedNode Is Nothing Then
                            swftreeListItem.SelectedNode.BackColor = SystemColors.Highlight
                            swftreeListItem.SelectedNode.ForeColor = Color.White
                        End If

                        ' Returning here keeps the earlier coloured selection and leaves BoxSelect
                        ' untouched.
                        Exit Sub
                    End If

                    Dim nInfos As TreeViewSelect = swftreeListItem.Tag
                    If nInfos Is Nothing Then Exit Sub

                    ' The box is rebuilt from the MouseDown point and the release point rather
                    ' than read from BoxSelect, so it matches even if the last MouseMove was
                    ' missed.
                    Dim oInitialLocation As Point = nInfos.Location

                    swftreeListItem.Refresh()

                    Dim xTreeNodeSelected As New List(Of TreeNode)
                    Dim X, Y, W, H As Integer
                    X = Math.Min(oInitialLocation.X, e.X)
                    Y = Math.Min(oInitialLocation.Y, e.Y)
                    W = Math.Abs(e.X - oInitialLocation.X)
                    H = Math.Abs(e.Y - oInitialLocation.Y)
                    ' A plain click without dragging gives W=H=0. IsInBound then accepts no node
                    ' of positive height, so every node is reset to unselected.
                    Dim oBoxRectangle As New Rectangle(New Point(X, Y), New Size(W, H))

                    ' Turns False as soon as one node is highlighted, and that decides below
                    ' whether BoxSelect is kept.
                    Dim blCanSelectRoot As Boolean = True

                    ' Flattens the whole tree, roots first and then each subtree depth-first, so
                    ' every node is visited once.
                    GetAllNodes(swftreeListItem, xTreeNodeSelected)

                    'DESELECT ALL ACTIONS
                    swftreeListItem.SelectedNode = Nothing

                    For Each oTreeNode As TreeNode In xTreeNodeSelected
                        'CHANGE COLOR ACCORDING TO SELECTION
                        If IsInBound(oBoxRectangle, oTreeNode.Bounds, True) Then
                            ' Root nodes are never painted as selected, even when the box covers
                            ' them.
                            If oTreeNode.Parent Is Nothing Then
                                oTreeNode.BackColor = swftreeListItem.BackColor
                                oTreeNode.ForeColor = Color.Black
                            Else
                                If oTreeNode.Parent.ImageIndex = 7 Then
                                    blCanSelectRoot = False
                                    oTreeNode.BackColor = SystemColors.Highlight
                                    oTreeNode.ForeColor = Color.White
                                Else
                                    oTreeNode.BackColor = swftreeListItem.BackColor
                                    oTreeNode.ForeColor = Color.Black
                                End If
                            End If
                        Else
                            oTreeNode.BackColor = swftreeListItem.BackColor
                            oTreeNode.ForeColor = Color.Black
                        End If
                    Next

                    ' The box is kept in Tag only when it selected something; otherwise it is
                    ' replaced by an empty rectangle.
                    If blCanSelectRoot Then
                        nInfos.BoxSelect = New Rectangle()
                        swftreeListItem.Tag = nInfos
                    End If
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog("error in 'swftreeListItem_MouseUp'", False, Nothing)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Starts a possible box selection by saving the press point, creating the shared
        ''' TreeViewSelect on the first press. MouseMove and MouseUp depend on this point.
        ''' </summary>
        Private Sub swftreeListItem_MouseDown(sender As Object, e As MouseEventArgs) Handles swftreeListItem.MouseDown
            Dim nInfos As TreeViewSelect = swftreeListItem.Tag
            If nInfos Is Nothing Then nInfos = New TreeViewSelect
            nInfos.Location = e.Location
            swftreeListItem.Tag = nInfos
        End Sub

        ''' <summary>
        ''' Tests only the vertical extent: a node counts as inside when its top and bottom both lie
        ''' within the box's top and bottom. Horizontal position and the third argument play no
        ''' part. For example, a box from Y=30 to Y=80 takes a node spanning 40–56 but not one
        ''' spanning 70–86.
        ''' </summary>
        Public Function IsInBound(oSelectedBound As Rectangle, oTreeNode As Rectangle, Inclue As Boolean) As Boolean
            If oTreeNode.Top >= oSelectedBound.Top And oTreeNode.Top + oTreeNode.Height <= oSelectedBound.Top + oSelectedBound.Height Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Repainting when the cursor leaves removes any dotted box drawn directly on the control.
        ''' </summary>
        Private Sub swftreeListItem_MouseLeave(sender As Object, e As EventArgs) Handles swftreeListItem.MouseLeave
            swftreeListItem.Refresh()
        End Sub


        ''Get All Node in function
        Public Sub GetAllNodes(oTreeView As TreeView, ByRef lstclAllNodes As List(Of TreeNode), Optional lgNiveauMax As Long = -1)
            Try
                lstclAllNodes.Clear()
                For Each oTreeNode As TreeNode In oTreeView.Nodes
                    lstclAllNodes.Add(oTreeNode)
                    ' Children of a root are counted as level 1, which GetAllSubNodes compares
                    ' against the maximum.
                    Call GetAllSubNodes(oTreeNode, lstclAllNodes, 1, lgNiveauMax)
                Next
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'GetAllNodes'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub
        ''Get Last Node
        Public Function SearchLastNode(TreeView As TreeView) As TreeNode
            Try
                If TreeView.Nodes.Count <> 0 Then 'If TreeView is not empty
                    Return (TreeView.Nodes(TreeView.Nodes.Count - 1)) ' Return Last Node
                Else
                    Return Nothing ' Return Nothing if TreeView is empty
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'SearchLastNode'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
            Return Nothing
        End Function
        ''Get All SubNodes
        Public Sub GetAllSubNodes(ByRef oParentTreeNode As TreeNode, ByRef lstclAllNodes As List(Of TreeNode), lgniveau As Long, lgNiveauMax As Long)
            Try
                If lgNiveauMax <> -1 Then
                    If lgniveau > lgNiveauMax Then Exit Sub
                End If

                For Each oTreeNode As TreeNode In oParentTreeNode.Nodes
                    lstclAllNodes.Add(oTreeNode)
                    If oTreeNode.Nodes.Count > 0 Then
                        ' The counter is raised for the recursive call and restored afterwards, so
                        ' later siblings are added at their own depth.
                        lgniveau += 1
                        Call GetAllSubNodes(oTreeNode, lstclAllNodes, lgniveau, lgNiveauMax)
                        lgniveau -= 1
                    End If
                Next

            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'GetAllSubNodes'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Moves a node one place up among its siblings. It inserts a clone in front of the
        ''' previous sibling and then removes the original. For example, with A,B,C, moving B
        ''' inserts B' at 0 (giving B',A,B,C), and removing B leaves B',A,C. For the first node the
        ''' index is -1, and the resulting exception is logged instead of moving anything.
        ''' </summary>
        Public Sub UpNode(ByVal SelectedNode As TreeNode) 'Move before (Up)
            Try
                Dim ClonedNode As TreeNode = SelectedNode.Clone()
                If SelectedNode.Level <> 0 Then
                    SelectedNode.Parent.Nodes.Insert(SelectedNode.Index - 1, ClonedNode)
                Else
                    swftreeListItem.Nodes.Insert(SelectedNode.Index - 1, ClonedNode)
                End If
                SelectedNode.Remove()
                ' Selecting the clone keeps the moved entry selected, since the original node
                ' object no longer belongs to the tree.
                swftreeListItem.SelectedNode = ClonedNode  'Select cloned Node so when we press "Up Arrow" again We'll continue to move it Up
                ' Expanding is needed because a clone added to the tree starts collapsed.
                swftreeListItem.ExpandAll()
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'UpNode'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Moves a node one place down among its siblings. The clone is inserted before the
        ''' original is removed, so the index must skip both the original and the next sibling. For
        ''' example, with A,B,C, moving A inserts A' at 2 (giving A,B,A',C), and removing A leaves
        ''' B,A',C. For the last node the index passes the count, and the exception is logged.
        ''' </summary>
        Public Sub DownNode(ByVal SelectedNode As TreeNode) 'Move after (Down)
            Try
                Dim ClonedNode As TreeNode = SelectedNode.Clone()
                If SelectedNode.Level <> 0 Then
                    SelectedNode.Parent.Nodes.Insert(SelectedNode.Index + 2, ClonedNode)
                Else
                    swftreeListItem.Nodes.Insert(SelectedNode.Index + 2, ClonedNode)
                End If

                SelectedNode.Remove()
                swftreeListItem.SelectedNode = ClonedNode  ' Select cloned Node so when we press "Down Arrow" again We'll continue to move it Down
                swftreeListItem.ExpandAll()
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in 'DownNode'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Gives the connection-string box Ctrl+A select-all.
        ''' </summary>
        Private Sub swftbLinkOleDB_KeyDown(sender As Object, e As KeyEventArgs) Handles swftbLinkOleDB.KeyDown

            Select Case e.KeyCode

                Case Keys.A

                    If e.Control Then
                        swftbLinkOleDB.SelectAll()
                    End If

            End Select
        End Sub

        ''' <summary>
        ''' Gives the query box Ctrl+A select-all.
        ''' </summary>
        Private Sub swftbQuery_KeyDown(sender As Object, e As KeyEventArgs) Handles swftbQuery.KeyDown

            Select Case e.KeyCode

                Case Keys.A

                    If e.Control Then
                        swftbQuery.SelectAll()
                    End If

            End Select
        End Sub

        ''' <summary>
        ''' Ties the first property name to its value field while values are not customised. A
        ''' non-empty name clears the value field, and if the name is one of the listed items it
        ''' becomes a single variable button written as |name| with the field disabled; typing "Ref"
        ''' gives "|Ref|". An empty name clears the value field and returns without saving. The Tag
        ''' is saved in the other cases, including when values are customised.
        ''' </summary>
        Private Sub swftbPropertyName001_TextChanged(sender As Object, e As EventArgs) Handles swftbPropertyName001.TextChanged
            If swftreeListItem.SelectedNode IsNot Nothing Then
                If Not swfcbCustomizeValues.Checked Then
                    If swftbPropertyName001.Text <> String.Empty Then
                        If UcConcatFileName001.TextValue <> String.Empty Then
                            UcConcatFileName001.UcConcatValue.DeleteAllControls()
                        End If
                        ' TextValue is read again after clearing, so the button is added only when
                        ' the control then reports no text.
                        If (UcConcatFileName001.TextValue = String.Empty) AndAlso (swftbPropertyName001.Items.Contains(swftbPropertyName001.Text)) Then
                            UcConcatFileName001.UcConcatValue.AddButton(UCConcatButton.TypeButton.Variable, swftbPropertyName001.Text, "|" & swftbPropertyName001.Text & "|", 0)
                            UcConcatFileName001.Enabled = False
                        End If
                    Else
                        UcConcatFileName001.UcConcatValue.DeleteAllControls()
                        Exit Sub
                    End If
                End If
                SaveTagUpdateChilds()
            End If
        End Sub

        ''' <summary>
        ''' Any edit of the first value field rewrites the update-children Tag of the selected node.
        ''' </summary>
        Private Sub UcConcatFileName001_ucConcatFileName_textChanged(sender As Object, e As EventArgs) Handles UcConcatFileName001.ucConcatFileName_textChanged
            SaveTagUpdateChilds()
        End Sub

        ''' <summary>
        ''' Shared handler for nearly every editor field: on any change it rebuilds the selected
        ''' node's Tag from the current controls. Root nodes get a group object, and other nodes get
        ''' a new clProperties of the same Type their Tag already held, so the node's kind never
        ''' changes here. Nothing happens without a selected node, and errors are logged.
        ''' </summary>
        Private Sub swfcbListVarCounter_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles swfcbListVarCounter.SelectedIndexChanged, swfrbAlways.CheckedChanged, swfrbVarValue.CheckedChanged, swfrbSysVarValue.CheckedChanged, swfcbVar.SelectedIndexChanged, swfcbVar.TextChanged, swfcbTypeCondition.SelectedIndexChanged, swfcbTypeCondition.TextChanged, swftbVarValue.TextChanged, swftbSysVarValue.TextChanged, swfcbSysTypeCondition.SelectedIndexChanged, swfcbListVarCounter.TextChanged, swfcbListVarCustomFiled.SelectedIndexChanged, swfcbListVarCustomFiled.TextChanged, swftbGroupName.TextChanged, UcListCounter1.CounterSelectChange, swfcbNumberForEachConfig.CheckedChanged, rbAllConfig.CheckedChanged, rbFirstConfig.CheckedChanged, swfnudNumberProperties.ValueChanged, swfcbCustomizeValues.CheckedChanged, swftbUpdateChildsName.TextChanged, UcConcatFileNameGroup.ucConcatFileName_textChanged, UcConcatFileNameCustomField.ucConcatFileName_textChanged, swftbVarMAJ.TextChanged, swfrbVarMAJ.CheckedChanged, swfrbAllVarMAJ.CheckedChanged, swftbVarUpdate.TextChanged, swfrbVarUpdate.CheckedChanged, swfrbAllVarUpdate.CheckedChanged, swftbVarReplace.TextChanged, swfrbVarReplace.CheckedChanged, swfrbAllVarReplace.CheckedChanged, swftbReplaceBy.TextChanged, swftbReplace.TextChanged, swftbLinkOleDB.TextChanged, swfcbTypeQuery.TextChanged, swfcbTypeQuery.SelectedIndexChanged, swftbQuery.TextChanged, swfcbListVarSQL.TextChanged, swfcbListVarSQL.SelectedIndexChanged

            ' A local enum starts at zero on each call, so if no condition radio button is checked
            ' the group gets the enum's zero value.
            Dim oGroupCondition As enmGroupCondition

            Dim oConfig As enmConfig
            If swftreeListItem.SelectedNode IsNot Nothing Then
                Try
                    If swftreeListItem.SelectedNode.Level = 0 Then

                        Dim oGroup As String = swftbGroupName.Text
                        Dim oVarName As String = ""
                        Dim oTypeEgality As enmTypeEgality = enmTypeEgality.Equale
                        Dim oVarValue As String = ""

                        ' Select Case True takes the first radio button whose Checked is True.
                        ' Only the variable-based conditions fill the name, comparison and value;
                        ' Always keeps an empty name, an empty value and Equale.
                        Select Case True ' Set condition string using the checked button as the expression
                            Case swfrbAlways.Checked
                                oGroupCondition = enmGroupCondition.Always
                            Case swfrbVarValue.Checked
                                oGroupCondition = enmGroupCondition.VarValue
                                oVarName = swfcbVar.Text
                                ' The combo's SelectedIndex is stored directly as the comparison
                                ' enum, so the list order must match the enum's numeric values. An
                                ' unselected combo gives -1.
                                oTypeEgality = swfcbTypeCondition.SelectedIndex
                                oVarValue = swftbVarValue.Text
                            Case swfrbSysVarValue.Checked
                                oGroupCondition = enmGroupCondition.SysVarValue
                                oVarName = UcConcatFileNameGroup.TextValue
                                oTypeEgality = swfcbSysTypeCondition.SelectedIndex
                                oVarValue = swftbSysVarValue.Text
                        End Select

                        ' The group is rebuilt with an empty property list each time, replacing
                        ' the previous group object in Tag.
                        Dim oTaskPropertiesGroup As New clTaskPropertiesGroup(oGroup, oGroupCondition, oVarName, oTypeEgality, oVarValue, New List(Of clProperties))
                        swftreeListItem.SelectedNode.Tag = oTaskPropertiesGroup

                    Else
                        ' The node's current Tag must be a clProperties. Any other object, or
                        ' none, raises an exception that the Catch only logs, leaving the Tag
                        ' unchanged.
                        Select Case DirectCast(swftreeListItem.SelectedNode.Tag, clProperties).Type
                            Case enmTypeProperty.Counter
                                Dim oProperties As New clProperties With {
                                    .Type = enmTypeProperty.Counter,
                            .Counter = New clCounter(swfcbListVarCounter.Text, UcListCounter1.m_IDSelectCounter, swfcbNumberForEachConfig.Checked)
                            }
                                swftreeListItem.SelectedNode.Tag = oProperties

                            Case enmTypeProperty.CustomField
                                ' rbFirstConfig selects FirstToAll; in every other state,
                                ' including neither option checked, All is used.
                                If rbFirstConfig.Checked Then
                                    oConfig = enmConfig.FirstToAll
                                Else
                                    oConfig = enmConfig.All
                                End If
                                Dim oProperties As New clProperties With {
                                    .Type = enmTypeProperty.CustomField,
                            .CustomField = New clCustomFiled(swfcbListVarCustomFiled.Text, UcConcatFileNameCustomField.TextValue),
                            .ConfigOption = oConfig
                            }
                                swftreeListItem.SelectedNode.Tag = oProperties
                                ' Custom-field nodes are renamed after the chosen field so the
                                ' tree shows it.
                                swftreeListItem.SelectedNode.Text = swfcbListVarCustomFiled.Text

                            Case enmTypeProperty.FolderCustomField
                                If rbFirstConfig.Checked Then
                                    oConfig = enmConfig.FirstToAll
                                Else
                                    oConfig = enmConfig.All
                                End If

                                Dim oProperties As New clProperties With {
                                    .Type = enmTypeProperty.FolderCustomField,
                            .CustomField = New clCustomFiled(swfcbListVarCustomFiled.Text, UcConcatFileNameCustomField.TextValue),
                            .ConfigOption = oConfig
                            }
                                swftreeListItem.SelectedNode.Tag = oProperties
                                swftreeListItem.SelectedNode.Text = swfcbListVarCustomFiled.Text

                            ' If neither the all nor the defined radio is checked, oVar keeps the
                            ' enum's zero value.
                            Case enmTypeProperty.ForceUpper
                                Dim oVar As enmVariable
                                Select Case True
                                    Case swfrbAllVarMAJ.Checked
                                        oVar = enmVariable.All
                                    Case swfrbVarMAJ.Checked
                                        oVar = enmVariable.Defined
                                End Select
                                Dim oProperties As New clProperties With {
                                    .Type = enmTypeProperty.ForceUpper,
                           .UpperChar = New clVariableInfo(oVar, swftbVarMAJ.Text)
                           }
                                swftreeListItem.SelectedNode.Tag = oProperties


                            Case enmTypeProperty.UpdateVarWithFolder
                                Dim oVar As enmVariable
                                Select Case True
                                    Case swfrbAllVarUpdate.Checked
                                        oVar = enmVariable.All
                                    Case swfrbVarUpdate.Checked
                                        oVar = enmVariable.Defined
                                End Select
                                Dim oProperties As New clProperties With {
                                    .Type = enmTypeProperty.UpdateVarWithFolder,
                           .UpdateVarWithFolder = New clVariableInfo(oVar, swftbVarUpdate.Text)
                           }
                                swftreeListItem.SelectedNode.Tag = oProperties

                            Case enmTypeProperty.ReplaceChar
                                Dim oVar As enmVariable
                                Select Case True
                                    Case swfrbAllVarReplace.Checked
                                        oVar = enmVariable.All
                                    Case swfrbVarReplace.Checked
                                        oVar = enmVariable.Defined
                                End Select

                                Dim oProperties As New clProperties With {
                                    .Type = enmTypeProperty.ReplaceChar,
                       .ReplaceChar = New clReplaceChar(oVar, swftbVarReplace.Text, swftbReplace.Text, swftbReplaceBy.Text)
                       }
                                swftreeListItem.SelectedNode.Tag = oProperties

                            Case enmTypeProperty.SQLQuery
                                ' Editing the connection string resets the test button's text and
                                ' image, so an earlier successful test no longer shows.
                                If CType(sender, Control).Name = "swftbLinkOleDB" Then
                                    swfbTESTConnexion.Text = myPDMStandard.mcmyCAD.Traduction2("UcTaskProperties1.swfbTESTConnexion.Text", "", "", "", "", "", "")
                                    swfbTESTConnexion.ImageIndex = -1
                                End If
                                Dim oTypeSQL As enmTypeSQL
                                ' Index 0 means OleDB and 1 means ODBC; any other index leaves the
                                ' enum's zero value.
                                Select Case swfcbTypeQuery.SelectedIndex
                                    Case 0
                                        oTypeSQL = enmTypeSQL.OleDB
                                    Case 1
                                        oTypeSQL = enmTypeSQL.ODBC
                                End Select
                                Dim oProperties As New clProperties With {
                                    .Type = enmTypeProperty.SQLQuery,
                                    .SQLQuery = New clSQLQuery(swfcbListVarSQL.Text, oTypeSQL, swftbLinkOleDB.Text, swftbQuery.Text)
                                }
                                swftreeListItem.SelectedNode.Tag = oProperties

                            Case enmTypeProperty.UpdateChilds
                                ' Enables or disables the value fields 001 to N together with the
                                ' customise checkbox. Format(i, "00#") pads the number to three
                                ' digits, so 1 gives "001" and 12 gives "012", matching the
                                ' control names.
                                Dim oListControl As List(Of Control) = GetControls({SplitContainer1.Panel1, SplitContainer1.Panel2})
                                Dim oControlName As String = ""
                                For i As Integer = 1 To CInt(swfnudNumberProperties.Value)
                                    oControlName = Format(i, "00#")
                                    Dim oControl As ucConcatFileName = CType(GetControlByName("UcConcatFileName" & oControlName, oListControl), ucConcatFileName)
                                    If swfcbCustomizeValues.Checked Then
                                        oControl.Enabled = True
                                    Else
                                        oControl.Enabled = False
                                    End If
                                Next

                                SaveTagUpdateChilds()

                        End Select
                    End If
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog("error in 'swfcbListVarCounter_SelectedIndexChanged'", False, Nothing)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Builds the update-children property from the first N name/value field pairs and stores
        ''' it as the selected node's Tag, replacing whatever it held, and renames the node after
        ''' the group name. Unlike the other handlers, a failure is both logged and shown to the
        ''' user in a message box.
        ''' </summary>
        Public Sub SaveTagUpdateChilds()
            If swftreeListItem.SelectedNode IsNot Nothing Then
                Try
                    Dim oListControl As List(Of Control) = GetControls({SplitContainer1.Panel1, SplitContainer1.Panel2})
                    Dim oControlName As String = ""
                    Dim oPrptyName As String = ""
                    Dim oPrptyNameConcatValues As New Dictionary(Of String, String)
                    For i As Integer = 1 To CInt(swfnudNumberProperties.Value)
                        oControlName = Format(i, "00#")
                        oPrptyName = GetControlTextByName("swftbPropertyName" & oControlName, oListControl)
                        ' Empty names are skipped, and for a repeated name only the first field's
                        ' value is kept.
                        If oPrptyName <> "" Then
                            If Not oPrptyNameConcatValues.ContainsKey(oPrptyName) Then
                                ' Each value is the field's text and its IDCounter joined by "¤".
                                ' For example, name "Desc" with text "|Ref|-A" and IDCounter 5 is
                                ' stored as "Desc" → "|Ref|-A¤5".
                                oPrptyNameConcatValues.Add(oPrptyName, GetControlTextByName("UcConcatFileName" & oControlName, oListControl) & "¤" & DirectCast(GetControlByName("UcConcatFileName" & oControlName, oListControl), ucConcatFileName).IDCounter)
                            End If
                        End If
                    Next

                    Dim oUpdateUpdateChilds As New clProperties With {
                            .Type = enmTypeProperty.UpdateChilds,
                           .UpdateChilds = New clUpdateChilds(swftbUpdateChildsName.Text, CInt(swfnudNumberProperties.Value), swfcbCustomizeValues.Checked, oPrptyNameConcatValues)
                           }
                    swftreeListItem.SelectedNode.Tag = oUpdateUpdateChilds
                    swftreeListItem.SelectedNode.Text = swftbUpdateChildsName.Text

                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog("error in 'SaveTagUpdateChilds'", False, Nothing)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    Windows.Forms.MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Fills the connection box with a template for the chosen example. The meaning of the
        ''' example index depends on the query type: 0 is OleDB and 1 is ODBC. The asterisks are
        ''' placeholders the user replaces. Setting the text raises the box's TextChanged, so the
        ''' shared handler above also resets the test button and saves the node.
        ''' </summary>
        Private Sub swfcbExemplesSQL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbExemplesSQL.SelectedIndexChanged
            Select Case swfcbTypeQuery.SelectedIndex
                Case 0
                    Select Case swfcbExemplesSQL.SelectedIndex
                        Case 0
                            swftbLinkOleDB.Text = "provider=MSOLEDBSQL;Server=*****;DataBase=*****;UID=*****;PWD=*****;"
                        Case 1
                            swftbLinkOleDB.Text = "provider=MICROSOFT.JET.OLEDB.4.0;Data Source=*****;User ID=*****;Password=*****;"
                        Case 2
                            swftbLinkOleDB.Text = "provider=msdaora;Data Source=*****;User ID=*****;Password=*****;"
                    End Select
                Case 1
                    Select Case swfcbExemplesSQL.SelectedIndex
                        Case 0
                            swftbLinkOleDB.Text = "DRIVER={SQL Server};server=*****;uid=*****;pwd=*****;database=*****;"
                        Case 1
                            swftbLinkOleDB.Text = "DRIVER={Microsoft Access Driver (*.mdb)};DBQ=*****;uid=*****;pwd=*****;"
                        Case 2
                            swftbLinkOleDB.Text = "DRIVER={Microsoft ODBC for Oracle};Server=*****;uid=*****;pwd=*****;database=*****;"
                    End Select
            End Select

        End Sub

        ''' <summary>
        ''' Tests the connection string with the OleDB or ODBC tester chosen by query type; any
        ''' other index counts as a failure. Success shows the translated success text and image 1.
        ''' Failure restores the default text and image, and shows an error box only when a sender
        ''' is passed, so a call with Nothing resets the button quietly.
        ''' </summary>
        Private Sub swfbTESTConnexion_Click(sender As Object, e As EventArgs) Handles swfbTESTConnexion.Click
            Dim oResult As Boolean
            Select Case swfcbTypeQuery.SelectedIndex
                Case 0
                    oResult = OledbConnect_Test(swftbLinkOleDB.Text)
                Case 1
                    oResult = ODBCConnect_Test(swftbLinkOleDB.Text)
            End Select
            If oResult Then
                swfbTESTConnexion.Text = myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg025", "", "", "", "", "", "")
                swfbTESTConnexion.ImageIndex = 1
            Else
                If sender IsNot Nothing Then Windows.Forms.MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg026", "", "", "", "", "", ""), "TaskProperties", MessageBoxButtons.OK, MessageBoxIcon.Error)
                swfbTESTConnexion.Text = myPDMStandard.mcmyCAD.Traduction2("UcTaskProperties1.swfbTESTConnexion.Text", "", "", "", "", "", "")
                swfbTESTConnexion.ImageIndex = -1
            End If
        End Sub

    End Class


End Namespace

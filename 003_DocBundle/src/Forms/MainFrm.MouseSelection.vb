' Provides box selection with the left mouse on TreeView1, along with tree search helpers and a
' few form-level routines. MouseDown stores the press point in the shared _TreeViewSelect.
' MouseMove then draws a dotted rectangle from that point while the left button is held and keeps
' it as BoxSelect, and MouseUp selects the nodes whose rows fall inside the box. blFirst links
' MouseUp to BeforeCheck: MouseUp clears it, and the first BeforeCheck after that sets it and may
' deselect every visible node. Each handler logs its exception to FormLogger instead of letting it
' escape.
Namespace Forms
Partial Public Class MainFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One instance lives in _TreeViewSelect across mouse events, and each handler creates it if it
    ''' is still Nothing. Location is the press point, MouseLocation the latest move, and BoxSelect
    ''' the last drawn box, which is Rectangle.Empty until a drag or after MouseUp selected nothing.
    ''' </summary>
    Private Class TreeViewSelect
        Public Property Location As Point
        Public Property MouseLocation As Point
        Public Property BoxSelect As Rectangle
    End Class

    ''' <summary>
    ''' Searches depth first, testing each child and then that child's subtree before the next
    ''' sibling, and returns the first match or Nothing. The given node itself is never tested, only
    ''' its descendants.
    ''' </summary>
    Private Function Match(aTreeNode As TreeNode, predicate As Func(Of TreeNode, Boolean)) As TreeNode
        Dim result As TreeNode = Nothing
        Dim i As Integer = 0

        ' i advances only on a miss, so the loop ends as soon as either the child or its subtree
        ' gives a result.
        While result Is Nothing AndAlso i < aTreeNode.Nodes.Count
            Dim t As TreeNode = aTreeNode.Nodes(i)
            If predicate.Invoke(t) Then
                result = t
            Else
                result = Match(t, predicate)
                i += 1
            End If
        End While

        Return result
    End Function

    ''' <summary>
    ''' Runs the action on every descendant in pre-order, a parent before its children. The TreeView
    ''' overload starts from the root nodes.
    ''' </summary>
    Private Sub CallRecursive(aTreeNode As TreeNode, action As Action(Of TreeNode))
        For Each itNode As TreeNode In aTreeNode.Nodes
            action.Invoke(itNode)
            CallRecursive(itNode, action)
        Next
    End Sub
    Private Sub CallRecursive(aTreeView As TreeView, action As Action(Of TreeNode))
        For Each itNode As TreeNode In aTreeView.Nodes
            action.Invoke(itNode)
            CallRecursive(itNode, action)
        Next
    End Sub
    ''' <summary>
    ''' Collects matching descendants into result. result is ByRef because the list is created here
    ''' on the first match, so it stays Nothing when nothing matches.
    ''' </summary>
    Private Sub CallRecursive(aTreeNode As TreeNode, predicate As Func(Of TreeNode, Boolean), ByRef result As List(Of TreeNode))
        For Each itNode As TreeNode In aTreeNode.Nodes
            If predicate.Invoke(itNode) Then
                If result Is Nothing Then result = New List(Of TreeNode)
                ' Contains keeps a node from being added twice when the same list is passed
                ' through several calls.
                If Not result.Contains(itNode) Then result.Add(itNode)
            End If
            CallRecursive(itNode, predicate, result)
        Next
    End Sub
    Private Sub CallRecursive(aTreeView As TreeView, predicate As Func(Of TreeNode, Boolean), ByRef result As List(Of TreeNode))
        For Each itNode As TreeNode In aTreeView.Nodes
            If predicate.Invoke(itNode) Then
                If result Is Nothing Then result = New List(Of TreeNode)
                If Not result.Contains(itNode) Then result.Add(itNode)
            End If
            CallRecursive(itNode, predicate, result)
        Next
    End Sub

    Private Sub TreeView1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseMove
        Try
            Using oGraphic As System.Drawing.Graphics = TreeView1.CreateGraphics
                ' The object is stored back into the field even without a drag, so MouseLocation
                ' always holds the latest pointer position.
                Dim oTreeViewSelect As TreeViewSelect = _TreeViewSelect
                If oTreeViewSelect Is Nothing Then oTreeViewSelect = New TreeViewSelect
                Dim down As Point = oTreeViewSelect.Location
                oTreeViewSelect.MouseLocation = e.Location
                _TreeViewSelect = oTreeViewSelect
                If e.Button = System.Windows.Forms.MouseButtons.Left Then
                    ' The box is normalised so a drag in any direction gives a positive size; for
                    ' example, press (50,80) and pointer (20,100) give X 20, Y 80, width 30 and
                    ' height 20.
                    Dim oSelectRectanglePosX As Integer = Math.Min(down.X, e.X)
                    Dim oSelectRectanglePosY As Integer = Math.Min(down.Y, e.Y)
                    Dim oSelectRectangleWidth As Integer = Math.Abs(e.X - down.X)
                    Dim oSelectRectangleHeight As Integer = Math.Abs(e.Y - down.Y)
                    ' The rectangle is painted straight onto the control and is not kept, so
                    ' Refresh wipes the previous one before the new one is drawn.
                    TreeView1.Refresh()
                    Using drawPen As Pen = New Pen(Color.Black, 1)
                        drawPen.DashStyle = Drawing2D.DashStyle.Dot
                        oGraphic.DrawRectangle(drawPen, oSelectRectanglePosX, oSelectRectanglePosY, oSelectRectangleWidth, oSelectRectangleHeight)
                    End Using
                    oTreeViewSelect.BoxSelect = New Rectangle(New Point(oSelectRectanglePosX, oSelectRectanglePosY), New Size(oSelectRectangleWidth, oSelectRectangleHeight))
                    _TreeViewSelect = oTreeViewSelect
                End If
            End Using
        Catch ex As Exception
            ' Logged and swallowed, so a failure during a drag does not stop later mouse events.
            FormLogger.Instance(IsTaskMode, _Shared.Standard, CType(EdmVault, EPDM.Interop.epdm.IEdmVault11)).Log(Me, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Only top and bottom are compared, so a node counts as inside when its row lies wholly within
    ''' the box's vertical span, whatever its X. For example, a box from Y 80 to 100 holds a node at
    ''' Y 84 with height 16, since 84+16 = 100.
    ''' </summary>
    Private Function IsInBound(oSelectedBound As Rectangle, oTreeNode As Rectangle, Inclue As Boolean) As Boolean
        If (oTreeNode.Top >= oSelectedBound.Top) And (oTreeNode.Top + oTreeNode.Height <= oSelectedBound.Top + oSelectedBound.Height) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub TreeView1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseUp
        Try

            ' A right click leaves the selection and blFirst as they are.
            If e.Button = System.Windows.Forms.MouseButtons.Right Then Exit Sub

            ' Re-arms BeforeCheck so the next check event is handled once.
            blFirst = False
            ' With Ctrl or Shift held, only the selected node is passed to SeemSelect and no box
            ' is applied.
            If My.Computer.Keyboard.CtrlKeyDown Or My.Computer.Keyboard.ShiftKeyDown Then
                If TreeView1.SelectedNode IsNot Nothing Then
                    SeemSelect(TreeView1.SelectedNode)
                End If
                Exit Sub
            End If

            Dim oTreeViewSelect As TreeViewSelect = _TreeViewSelect
            If oTreeViewSelect Is Nothing Then oTreeViewSelect = New TreeViewSelect
            Dim down As Point = oTreeViewSelect.Location

            TreeView1.Refresh()

            Dim oListNodes As List(Of TreeNode) = New List(Of TreeNode)

            ' Same normalisation as in MouseMove, but up to the release point. A click without a
            ' drag gives a box of height 0, which no node with height can fit, so every node goes
            ' through SeemDeselect.
            Dim SelectRectanglePosX As Integer = Math.Min(down.X, e.X)
            Dim SelectRectanglePosY As Integer = Math.Min(down.Y, e.Y)
            Dim SelectRectangleWidth As Integer = Math.Abs(e.X - down.X)
            Dim SelectRectangleHeight As Integer = Math.Abs(e.Y - down.Y)
            Dim SelectRectangleLocation As Rectangle = New Rectangle(New Point(SelectRectanglePosX, SelectRectanglePosY), New Size(SelectRectangleWidth, SelectRectangleHeight))

            Dim isHasChildChecked As Boolean = True
            ' TreeView1.SelectedNode is cleared before the loop, so only SeemSelect marks the
            ' chosen nodes.
            _Shared.Standard.mcControl.GetAllNodes(TreeView1, oListNodes, -1L)
            TreeView1.SelectedNode = Nothing

            For Each node As TreeNode In oListNodes
                If IsInBound(SelectRectangleLocation, node.Bounds, True) Then
                    ' Root nodes inside the box are deselected, and only nodes whose parent has
                    ' ImageIndex 0 are selected. Other nodes inside the box fall through to
                    ' SeemDeselect like the ones outside it.
                    If node.Parent Is Nothing Then
                        SeemDeselect(node)
                        Continue For
                    ElseIf node.Parent.ImageIndex = 0 Then
                        isHasChildChecked = False
                        SeemSelect(node)
                        Continue For
                    End If
                End If
                SeemDeselect(node)
            Next

            ' When nothing was selected, BoxSelect goes back to Empty so that BeforeCheck skips
            ' its check. Otherwise the box is kept for BeforeCheck.
            If isHasChildChecked Then
                oTreeViewSelect.BoxSelect = Nothing
                _TreeViewSelect = oTreeViewSelect
            End If


        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, CType(EdmVault, EPDM.Interop.epdm.IEdmVault11)).Log(Me, ex)
        End Try
    End Sub

    Private Sub TreeView1_BeforeCheck(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeCheck
        Try
            ' blFirst is set before the early exits below, so even an event that returns early
            ' uses up the single pass that MouseUp allowed.
            If blFirst Then Exit Sub

            blFirst = True
            Dim oTreeViewSelect As TreeViewSelect = _TreeViewSelect
            If oTreeViewSelect Is Nothing Then oTreeViewSelect = New TreeViewSelect


            If My.Computer.Keyboard.CtrlKeyDown Then Exit Sub

            If TreeView1.SelectedNode Is Nothing Then
                Exit Sub
            End If

            ' No kept box means no box selection is active, so the check goes ahead untouched.
            If oTreeViewSelect.BoxSelect = Nothing Then Exit Sub

            Dim oListNodes As List(Of TreeNode) = New List(Of TreeNode)

            Dim SelectRectangleLocation As Rectangle = oTreeViewSelect.BoxSelect
            ' The node is reduced to a 1x1 rectangle at its top-left corner; for example, a node
            ' at Y 84 is inside a box spanning 80 to 100.
            Dim SelectRectanglePosX As Integer = e.Node.Bounds.X
            Dim SelectRectanglePosY As Integer = e.Node.Bounds.Y
            Dim SelectRectangleWidth As Integer = 1
            Dim SelectRectangleHeight As Integer = 1
            Dim SelectRectangle As Rectangle = New Rectangle(New Point(SelectRectanglePosX, SelectRectanglePosY), New Size(SelectRectangleWidth, SelectRectangleHeight))

            ' A check inside the box keeps the box selection. A check outside it clears the
            ' selection on all visible nodes. e.Cancel is never set, so the check itself always
            ' proceeds.
            If IsInBound(SelectRectangleLocation, SelectRectangle, True) Then
            Else
                _Shared.Standard.mcControl.GetAllNodes(TreeView1, oListNodes, -1L)
                TreeView1.SelectedNode = Nothing
                For Each node As TreeNode In oListNodes
                    If node.IsVisible Then
                        SeemDeselect(node)
                    End If
                Next
            End If

        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, CType(EdmVault, EPDM.Interop.epdm.IEdmVault11)).Log(Me, ex)
        End Try
    End Sub


    Private Sub TreeView1_MouseLeave(sender As Object, e As System.EventArgs) Handles TreeView1.MouseLeave
        Try
            ' Erases a dotted rectangle left on the control when the pointer exits mid-drag.
            TreeView1.Refresh()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, CType(EdmVault, EPDM.Interop.epdm.IEdmVault11)).Log(Me, ex)
        End Try
    End Sub

    Private Sub TreeView1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        Try

            Dim oTreeViewSelect As TreeViewSelect = _TreeViewSelect
            If oTreeViewSelect Is Nothing Then oTreeViewSelect = New TreeViewSelect
            ' This press point is the fixed corner that MouseMove and MouseUp measure the box
            ' from.
            oTreeViewSelect.Location = e.Location
            _TreeViewSelect = oTreeViewSelect


            EnableDisableControls(Nothing)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, CType(EdmVault, EPDM.Interop.epdm.IEdmVault11)).Log(Me, ex)
        End Try


    End Sub
    ''' <summary>The form's place and size are kept when it closes, as GetFormState3 restored them on load.</summary>
    Private Sub SaveFormStateOnClose(sender As Object, e As FormClosedEventArgs)
        _Shared.Standard.mcControl.SaveFormState2(Me, False, "", "", "", "")
    End Sub

    ''' <summary>Shows the bundle again from the context.</summary>
    Private Sub UpdateView()
        RaiseEvent Displayed(True)
    End Sub

    ''' <summary>Shows the bundle again after documents were added, with the node that was selected selected again.</summary>
    Private Sub DoSelectCurrentDoc()
        ' The Tag is taken before UpdateView redraws the tree. Nodes are matched by type and Id
        ' rather than by reference, so a node is found again even if it is a new object. Match
        ' looks only below each root, so a selected root is not selected again.
        Dim current As Core.Node = TryCast(TreeView1.SelectedNode?.Tag, Core.Node)
        UpdateView()
        If current Is Nothing Then Return
        For Each root As TreeNode In TreeView1.Nodes
            Dim found = Match(root, Function(n) TypeOf n.Tag Is Core.Node AndAlso n.Tag.GetType() Is current.GetType() AndAlso CType(n.Tag, Core.Node).Id = current.Id)
            If found IsNot Nothing Then
                TreeView1.SelectedNode = found
                Exit For
            End If
        Next
    End Sub

    ''' <summary>The refresh button's thread: the bundle is shown again on the form's thread.</summary>
    Private Sub apRefreshing()
        ' Invoke waits until the form's thread has run UpdateView, so the calling thread returns
        ' only after the tree was rebuilt.
        Invoke(Sub() UpdateView())
    End Sub

    ''' <summary>An error for the user; in task mode, where no one sees a window, it goes to the log.</summary>
    Private Sub MySendErrorMessage(message As String)
        If IsTaskMode Then
            _Shared.Standard.myCAD_WriteInLog(message, False)
        Else
            MessageBox.Show(Me, message, "DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class

End Namespace

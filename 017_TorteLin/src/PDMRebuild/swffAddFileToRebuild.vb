Imports System.Windows

Namespace PDMRebuild
Friend Class swffAddFileToRebuild

    Private blChangeCheck As Boolean
    Private blBeforeChangeCheck As Boolean

    Private Sub swfbApply_Click(sender As Object, e As EventArgs) Handles swfbApply.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swffAddFileToRebuild_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub swftvListDoc_BeforeCheck(sender As Object, e As TreeViewCancelEventArgs) Handles swftvListDoc.BeforeCheck

        Try
            ' While an AfterCheck cascade is running, nothing is cancelled here. Cascaded ticks on
            ' documents marked NoCheckedState go through and are cleared afterwards by
            ' UncheckedState.
            If blChangeCheck = False AndAlso blBeforeChangeCheck = False Then
                ' Setting Checked inside this handler raises BeforeCheck again, so this flag turns
                ' the nested call into a no-op.
                blBeforeChangeCheck = True

                If e.Node IsNot Nothing AndAlso e.Node.Tag IsNot Nothing Then
                    ' Tag is read late-bound, so any object exposing NoCheckedState works here.
                    If CBool(e.Node.Tag.NoCheckedState) Then
                        'No checked possible
                        e.Node.Checked = False
                        e.Cancel = True
                    End If
                End If
                blBeforeChangeCheck = False
            End If

        Catch ex As Exception
            'juste pour "locker" le système et évité des bugs
            blBeforeChangeCheck = False
        End Try
    End Sub

    Private Sub swftvListDoc_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles swftvListDoc.AfterCheck

        Try
            If blChangeCheck = False Then
                ' The tree is disabled while the cascade runs, so the user cannot tick nodes until
                ' the flags are reset.
                Me.swftvListDoc.Enabled = False
                ' Every Checked change made below raises AfterCheck again. This flag makes those
                ' nested calls skip the cascade, so only the user's own click propagates.
                blChangeCheck = True
                Dim onode As TreeNode = e.Node
                Dim onodeParent As TreeNode = onode.Parent
                If onode.Checked Then
                    'check les parents
                    If onode.Parent IsNot Nothing AndAlso onode.Parent.Checked = False Then
                        CheckedAllParent(onode, True)
                    End If
                Else
                    'Si le noeud est déchecké
                    'vérifier si l'un des enfants et parents et cochés (alors continué et décocher le parent)
                    '      si aucun enfant et parent sont cochés, uncheck tous les parents (et enfants)
                    'decocher tous les enfants
                    CheckedAllChild(onode, False)
                    CheckedAllParentWithAllUnchecked(onode)
                End If
                Me.swftvListDoc.Refresh()
                ' This undoes cascaded ticks on NoCheckedState documents. It tests every root
                ' node and then all of its descendants.
                UncheckedState(Me.swftvListDoc.Nodes)
                blChangeCheck = False
                Me.swftvListDoc.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function UncheckedState(ByVal onodes As TreeNodeCollection)
        For Each onode As TreeNode In onodes
            Try
                If CBool(onode.Tag.NoCheckedState) Then
                    'No checked possible
                    onode.Checked = False
                End If
            Catch ex As Exception
                'Error control not display if missing
                'no checked state
            End Try
            UncheckedState(onode.Nodes)
        Next
    End Function

    Private Function IsChildNodeChecked(ByVal onodeParent As TreeNode) As Boolean
        Try
            ' Searches the whole subtree, not only direct children, so a ticked grandchild keeps
            ' its ancestors ticked.
            For Each onode As TreeNode In onodeParent.Nodes
                If onode.Checked Then Return True
                If IsChildNodeChecked(onode) Then Return True
            Next
            Return False
        Catch ex As Exception
            'leave par sécurité (sans doute aucun utilité)
        End Try
    End Function

    Private Sub CheckedAllParentWithAllUnchecked(ByVal onode As TreeNode)
        'Vérifier que les enfants ne soient pas cochés avant de décocher un parent..
        '- Boucle récursive pour savoir si un autre enfant que celui qui se décoche est cocher
        '-- Si pas le cas --> permet de connaitre si le parent doit se décocher ou se cocher..
        'Récupérer le parent et dés qu'il n'y a plus de parent arrété et vérifier si tous les enfants sont décochés
        Try
            Dim oParent As TreeNode = onode.Parent
            If oParent IsNot Nothing Then
                If IsChildNodeChecked(oParent) Then
                    oParent.Checked = True
                Else
                    oParent.Checked = False
                End If
                CheckedAllParentWithAllUnchecked(oParent)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckedAllParent(ByVal onode As TreeNode, ByVal blChecked As Boolean)
        Try
            Dim oParent As TreeNode = onode.Parent
            If oParent IsNot Nothing Then
                oParent.Checked = blChecked
                CheckedAllParent(oParent, blChecked)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckedAllChild(ByVal onode As TreeNode, ByVal blChecked As Boolean)
        Try
            For Each oNodeChild As TreeNode In onode.Nodes
                oNodeChild.Checked = blChecked
                CheckedAllChild(oNodeChild, blChecked)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This is wired to the toolbar button, which acts on every root. The context-menu handlers act
    ''' only on the selected node.
    ''' </summary>
    Private Sub swftsmAllCheched_Click(sender As Object, e As EventArgs) Handles swftsbAllCheched.Click
        Try
            For Each onode As TreeNode In Me.swftvListDoc.Nodes
                onode.Checked = True
                CheckedAllChild(onode, True)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swftsbAllUnCheched_Click(sender As Object, e As EventArgs) Handles swftsbAllUnCheched.Click
        Try
            For Each onode As TreeNode In Me.swftvListDoc.Nodes
                onode.Checked = False
                CheckedAllChild(onode, False)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swftsmAllCheched_Click_1(sender As Object, e As EventArgs) Handles swftsmAllCheched.Click
        Try
            If Me.swftvListDoc.SelectedNode IsNot Nothing Then
                Me.swftvListDoc.SelectedNode.Checked = True
                CheckedAllChild(Me.swftvListDoc.SelectedNode, True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swftsmAllUnCheched_Click(sender As Object, e As EventArgs) Handles swftsmAllUnCheched.Click
        Try
            If Me.swftvListDoc.SelectedNode IsNot Nothing Then
                Me.swftvListDoc.SelectedNode.Checked = False
                CheckedAllChild(Me.swftvListDoc.SelectedNode, False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swftvListDoc_MouseClick(sender As Object, e As MouseEventArgs) Handles swftvListDoc.MouseClick
        'permet de choisir le nodeparent lors d'un clique droit de la sourie
        Try
            ' A TreeView does not select a node on right click, so this makes the context-menu
            ' commands apply to the node under the cursor.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim vNode As TreeNode = Me.swftvListDoc.GetNodeAt(e.Location)
                If vNode IsNot Nothing Then
                    Me.swftvListDoc.SelectedNode = vNode
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swftvListDoc_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles swftvListDoc.AfterSelect

    End Sub
End Class
End Namespace

' Builds the multi-level search tree and checks files in and out of the vault from the result
' list. swfbAddNmore grows the level tree in swftvLevels upward by wrapping the current root under
' a new root. swfbAddNless grows it downward by appending below the deepest node. Each node's Tag
' carries a clPDMSearchLevels whose stPath is copied from node to node, so a node without a tag or
' path blocks further growth. The result list's context menu is reset to enabled on close and
' switched item by item on open, and its check-out and check-in handlers lock or unlock the file
' named by each selected row's Tag, then rewrite that row's lock columns; CheckRights maps a right
' name to the flags of the user's groups.
Imports System.Windows.Forms.ListView
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDF
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myPDMtools.TaskConfigData
Imports RdWpfTitle
Imports System.IO.File
Imports System.Windows.Forms.ToolStripDropDownClosedEventArgs
Imports System.Xml.Serialization
Imports myPDMStandard2013.cMAILTOOLS
Imports myPDMStandard2013
Imports myPDMStandard2013.PDMehtablProperties
Imports Removeparts


Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True at once for the user named admin, compared in lower case. Otherwise it returns
    ''' True as soon as any of the user's groups has an entry in lstRightsGroups with the flag for
    ''' the requested right set. Only "Add", "SeePublic" and "SeePDMSearch" are recognized; any
    ''' other name, a user with no configured group, or an error yields False.
    ''' </summary>
    Private Function CheckRights(ByVal Right As String) As Boolean
        Try
            Dim CurrentUSers As List(Of EPDM.Interop.epdm.IEdmUserGroup7) = New List(Of EPDM.Interop.epdm.IEdmUserGroup7)
            Dim m_usr As EPDM.Interop.epdm.IEdmUser8 = cVault.GetLoggedInUser
            If m_usr.Name.ToLower = "admin" Then Return True
            Dim ArROles As Object = Nothing
            ' The memberships come back as a COM array held in an Object, so LBound and UBound
            ' bound the loop instead of a Count.
            m_usr.GetGroupMemberships(ArROles)
            For ArIndex As Integer = LBound(ArROles) To UBound(ArROles)
                Dim CurrentUserGroup As EPDM.Interop.epdm.IEdmUserGroup7 = ArROles(ArIndex)
                CurrentUSers.Add(CurrentUserGroup)
            Next

            For Each ug In CurrentUSers
                ' Groups with no configured rights entry are skipped rather than treated as
                ' errors.
                Dim grg As TaskConfigData.PDMSearchGroupRights = lstRightsGroups.Find(Function(z) z.GroupID = ug.ID)
                If grg Is Nothing Then Continue For

                ' A False flag does not end the search; the loop goes on to the next group, so one
                ' permissive group is enough.
                Select Case Right
                    Case "Add"
                        If grg.AddPublicSearch = True Then Return True
                    Case "SeePublic"
                        If grg.SeePublicFavorites = True Then Return True
                    Case "SeePDMSearch"
                        If grg.SeePDMSearch = True Then Return True
                    Case Else

                End Select


            Next



            Return False
        Catch ex As Exception
            ' Errors are shown and logged, and the right is then treated as denied.
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans CheckRights")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Wraps the current root of the level tree under a new parent level. Only a root whose text
    ''' ends in 1 or N is handled; any other last character leaves the tree untouched.
    ''' </summary>
    Private Sub swfbAddNmore_Click_1(sender As Object, e As EventArgs) Handles swfbAddNmore.Click
        Try
            'contrôle de la validité du search

            If StrComp(Strings.Right(swftvLevels.Nodes.Item(0).Text, 1), "1") = 0 Then
                Dim strNodetoClone As TreeNode
                ' The root is cloned before Nodes.Clear so that its subtree and Tag survive the
                ' clear and can be re-added under the new root.
                strNodetoClone = swftvLevels.Nodes.Item(0).Clone
                Dim clvlc As New TaskConfigData.clPDMSearchLevels
                clvlc = strNodetoClone.Tag
                ' A root without a level tag or with an empty stPath has no path to pass on, so
                ' the tree is left as it was.
                If clvlc Is Nothing Then
                    MessageBox.Show(String.Format(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg029"), strNodetoClone.Text), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If clvlc.stPath = "" Then
                    MessageBox.Show(String.Format(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg029"), strNodetoClone.Text), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                swftvLevels.Nodes.Clear()
                Dim sousNode As TreeNode = swftvLevels.Nodes.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg004") & CInt(Strings.Right(strNodetoClone.Text, 1)) + 1, myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg004") & CInt(Strings.Right(strNodetoClone.Text, 1)) + 1, 1, 1)
                sousNode.Nodes.Add(strNodetoClone)
                swftvLevels.ExpandAll()
                Dim clvlp As New TaskConfigData.clPDMSearchLevels
                clvlp.stNiveau = sousNode.Text
                ' The new parent inherits the child's search path, and stNiveau mirrors the
                ' displayed text.
                clvlp.stPath = clvlc.stPath
                sousNode.Tag = clvlp
                swftvLevels.SelectedNode = sousNode
                swftvLevels.Refresh()
            ElseIf StrComp(Strings.Right(swftvLevels.Nodes.Item(0).Text, 1), "N") = 0 Then
                Dim strNodetoClone As TreeNode
                strNodetoClone = swftvLevels.Nodes.Item(0).Clone
                Dim clvlc As New TaskConfigData.clPDMSearchLevels
                clvlc = strNodetoClone.Tag
                If swftbEmplacement.Text = "" Then
                    MessageBox.Show(String.Format(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg029"), strNodetoClone.Text), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                swftvLevels.Nodes.Clear()
                ' Image index 1 marks the parent levels added here, while levels added below use
                ' index 0.
                Dim sousNode As TreeNode = swftvLevels.Nodes.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg005"), myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg005"), 1, 1)
                sousNode.Nodes.Add(strNodetoClone)
                swftvLevels.ExpandAll()
                Dim clvlp As New TaskConfigData.clPDMSearchLevels
                clvlp.stNiveau = sousNode.Text
                clvlp.stPath = clvlc.stPath
                sousNode.Tag = clvlp
                swftvLevels.SelectedNode = sousNode
                swftvLevels.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swfbAddNmore_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swfbMultiDelete_Click(sender As Object, e As EventArgs) Handles swfbMultiDelete.Click
        ' Removes the selected level. A node whose text ends in N is never removed, and nothing
        ' happens when no node is selected.
        Dim SelectedNODE As TreeNode = swftvLevels.SelectedNode
        Try
            If SelectedNODE Is Nothing = False Then
                If Strings.Right(SelectedNODE.Text, 1) = "N" Then
                    Exit Sub
                End If


                ' A node whose text contains + is treated as a wrapping root. Its first child is
                ' cloned, the tree is cleared, and the clone becomes the sole root, giving the
                ' same shape as before a new root was put on top.
                If SelectedNODE.Text.Contains("+") Then
                    Dim clonedNode As TreeNode
                    ' Cloning before Remove keeps the child's subtree and Tag once its parent is
                    ' gone.
                    clonedNode = SelectedNODE.FirstNode.Clone
                    SelectedNODE.Remove()
                    swftvLevels.Nodes.Clear()
                    swftvLevels.Nodes.Add(clonedNode)
                    swftvLevels.SelectedNode = clonedNode
                Else
                    ' Selection moves to the parent first so that the tree does not keep the
                    ' removed node selected.
                    swftvLevels.SelectedNode = SelectedNODE.Parent
                    SelectedNODE.Remove()
                End If
                swftvLevels.ExpandAll()
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swfbMultiDelete_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a new level below the deepest node that SearchLastNode returns for the root, and
    ''' copies that node's stPath into the new level's tag.
    ''' </summary>
    Private Sub swfbAddNless_Click_1(sender As Object, e As EventArgs) Handles swfbAddNless.Click
        Try

            Dim oFSNode As TreeNode = swftvLevels.Nodes.Item(0)
            Dim oLastNode As TreeNode = Nothing
            SearchLastNode(oFSNode, oLastNode)

            Dim clvlp As New TaskConfigData.clPDMSearchLevels
            clvlp = oLastNode.Tag
            ' Growth is refused when the deepest node has no level tag or has an empty path,
            ' because the new level would have no path to inherit.
            If clvlp Is Nothing Then
                MessageBox.Show(String.Format(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg029"), oLastNode.Text), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If clvlp.stPath = "" Then
                MessageBox.Show(String.Format(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg029"), oLastNode.Text), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            'Gestion tu text a utiliser comme nouveau nodes si N
            If StrComp(Strings.Right(oLastNode.Text, 1), "N") = 0 Then
                Dim clvls As New TaskConfigData.clPDMSearchLevels
                clvls = oFSNode.Tag
                If clvls Is Nothing Then
                    MessageBox.Show(String.Format(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg029"), oFSNode.Text), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If clvlp.stPath = "" Then
                    MessageBox.Show(String.Format(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg029"), oLastNode.Text), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Dim sousNode As TreeNode = oLastNode.Nodes.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg007"), myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg007"), 0, 0)
                swftvLevels.ExpandAll()
                Dim clvlc As New TaskConfigData.clPDMSearchLevels
                clvlc.stNiveau = sousNode.Text
                clvlc.stPath = clvlp.stPath
                sousNode.Tag = clvlc
                swftvLevels.SelectedNode = sousNode
                swftvLevels.Refresh()

            ElseIf StrComp(Strings.Right(oLastNode.Text, 1), "1") = 0 Then

                ' A deepest node ending in 1 gets a child named msg006 followed by 2, the digit
                ' being 1 + 1 computed before the concatenation. Endings other than N or 1 add
                ' nothing.
                Dim sousNode As TreeNode = oLastNode.Nodes.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg006") & CInt(Strings.Right(oLastNode.Text, 1)) + 1, myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg006") & CInt(Strings.Right(oLastNode.Text, 1)) + 1, 0, 0)
                swftvLevels.ExpandAll()
                Dim clvlc As New TaskConfigData.clPDMSearchLevels
                clvlc.stNiveau = sousNode.Text
                clvlc.stPath = clvlp.stPath
                sousNode.Tag = clvlc
                swftvLevels.SelectedNode = sousNode
                swftvLevels.Refresh()
            End If


        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swfbAddNless_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Checks in each selected result row. The row's Tag holds the file path, the vault file is
    ''' unlocked with the form's window handle as parent, and then that row's lock columns are
    ''' cleared.
    ''' </summary>
    Private Sub ArchiverToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchiverToolStripMenuItem.Click
        Try
            Dim lstToExtract As List(Of ListViewItem) = New List(Of ListViewItem)
            lstToExtract = GetSelectedeLVitemFiles(TreeListView1.mcListTreeView)
            If lstToExtract.Count = 0 Then
                Exit Sub
            End If
            ' BeginUpdate suspends repainting while rows are edited, and EndUpdate below resumes
            ' it.
            TreeListView1.mcListTreeView.BeginUpdate()
            For i = 0 To lstToExtract.Count - 1
                Dim loged As Boolean = False
                Dim swfl As EPDM.Interop.epdm.IEdmFile5
                ' Rows whose Tag has no extension, such as folder rows, are skipped without a
                ' message.
                Dim sExtension As String = IO.Path.GetExtension(lstToExtract.Item(i).Tag)
                If sExtension = "" Then Continue For
                swfl = cVault.GetFileFromPath(lstToExtract.Item(i).Tag)
                If swfl Is Nothing Then
                    ' A path not found in the vault is reported, and the loop moves on to the next
                    ' row.
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Continue For
                End If

                If swfl.IsLocked Then
                    Try
                        swfl.UnlockFile(Me.Handle.ToInt32)
                    Catch ex As Exception
                        MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Setting loged to True leaves the row's columns unchanged, both when the
                        ' unlock fails and when the file was not locked in the first place.
                        loged = True
                        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                        Continue For
                    End Try
                Else
                    loged = True
                End If
                If loged = False Then
                    ' The columns are found by their translated header text, msg034, msg035 and
                    ' msg036. These are the same headers that ExtraireToolStripMenuItem_Click
                    ' fills with the lock user, lock folder and computer.
                    For Each elem As ColumnHeader In TreeListView1.mcListTreeView.Columns
                        If elem.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034") Then
                            lstToExtract.Item(i).SubItems(elem.Index).Text = ""
                        End If
                        If elem.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035") Then
                            lstToExtract.Item(i).SubItems(elem.Index).Text = ""
                        End If
                        If elem.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036") Then
                            lstToExtract.Item(i).SubItems(elem.Index).Text = ""
                        End If
                    Next
                End If

            Next
            TreeListView1.mcListTreeView.Refresh()
            TreeListView1.mcListTreeView.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans ArchiverToolStripMenuItem_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the list view's current selection into a new list in selection order, so callers get
    ''' a list they can index. An empty selection gives an empty list.
    ''' </summary>
    Private Function GetSelectedeLVitemFiles(ByVal swflv As ListView) As List(Of ListViewItem)
        Try
            Dim bRel As New List(Of ListViewItem)
            If swflv.SelectedItems.Count = 0 Then
                Return bRel
            End If
            For k = 0 To swflv.SelectedItems.Count - 1
                bRel.Add(swflv.SelectedItems.Item(k))
            Next
            Return bRel
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("PDMSearch: erreur dans GetSelectedLVitemFiles")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Checks out each selected result row. GetFileFromPath also returns the folder, whose ID
    ''' LockFile needs, and after a successful lock the row's columns show who locked the file, in
    ''' which local folder and on which computer.
    ''' </summary>
    Private Sub ExtraireToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExtraireToolStripMenuItem.Click
        Try
            Dim lstToExtract As List(Of ListViewItem) = New List(Of ListViewItem)
            lstToExtract = GetSelectedeLVitemFiles(TreeListView1.mcListTreeView)
            If lstToExtract.Count = 0 Then
                Exit Sub
            End If
            TreeListView1.mcListTreeView.BeginUpdate()
            For i = 0 To lstToExtract.Count - 1
                Dim loged As Boolean = False
                Dim swfl As EPDM.Interop.epdm.IEdmFile5
                Dim swflf As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                Dim sExtension As String = IO.Path.GetExtension(lstToExtract.Item(i).Tag)
                If sExtension = "" Then Continue For
                swfl = cVault.GetFileFromPath(lstToExtract.Item(i).Tag, swflf)
                If swfl Is Nothing Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Continue For
                End If

                ' Files that are already locked are left alone, and their rows are not rewritten.
                If swfl.IsLocked = False Then
                    Try
                        swfl.LockFile(swflf.ID, Me.Handle.ToInt32)
                    Catch ex As Exception
                        MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        loged = True
                        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                        Continue For
                    End Try
                Else
                    loged = True
                End If
                If loged = False Then
                    For Each elem As ColumnHeader In TreeListView1.mcListTreeView.Columns
                        ' The lock details are read after LockFile, so they describe the lock just
                        ' taken; they are fetched again for each column in this loop.
                        Dim swfLU As EPDM.Interop.epdm.IEdmUser5 = swfl.LockedByUser
                        Dim swfLockFolder As EPDM.Interop.epdm.IEdmFolder5 = swfl.LockedInFolder
                        If elem.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034") Then
                            lstToExtract.Item(i).SubItems(elem.Index).Text = swfLU.Name
                        End If
                        If elem.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035") Then
                            lstToExtract.Item(i).SubItems(elem.Index).Text = swfLockFolder.LocalPath
                        End If
                        If elem.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036") Then
                            lstToExtract.Item(i).SubItems(elem.Index).Text = swfl.LockedOnComputer
                        End If
                    Next
                End If
            Next
            TreeListView1.mcListTreeView.Refresh()
            ' Columns are resized to fit the new user, path and computer texts.
            TreeListView1.mcListTreeView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            TreeListView1.mcListTreeView.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("PDMSearch: erreur dans ExtraireToolStripMenuItem")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Re-enables the items that Opened may have disabled, so every opening starts with them
    ''' enabled and Opened only has to switch them off or on.
    ''' </summary>
    Private Sub ContextMenuStrip1_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuStrip1.Closed
        ExtraireToolStripMenuItem.Enabled = True
        ArchiverToolStripMenuItem.Enabled = True
        AllerÀToolStripMenuItem.Enabled = True
    End Sub
    Private Sub ContextMenuStrip1_Opened(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStrip1.Opened
        Try
            ' With nothing selected, the whole menu is disabled.
            If TreeListView1.mcListTreeView.SelectedItems.Count = 0 Then
                ContextMenuStrip1.Enabled = False
                Exit Sub
            End If

            ContextMenuStrip1.Enabled = True
            ' With several rows selected, go-to and the viewer are disabled. Check-out and
            ' check-in stay enabled as the Closed handler left them, with no per-file test.
            If TreeListView1.mcListTreeView.SelectedItems.Count > 1 Then
                AllerÀToolStripMenuItem.Enabled = False
                tsmiOpenPDMViewer.Enabled = False
                Exit Sub
            Else
                tsmiOpenPDMViewer.Enabled = True
            End If
            Dim swffolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            ' The containing folder is returned together with the file. A row that is not a
            ' vault file, such as a folder row, leaves check-out and check-in disabled.
            Dim swffile As EPDM.Interop.epdm.IEdmFile5 = cVault.GetFileFromPath(TreeListView1.mcListTreeView.SelectedItems.Item(0).Tag, swffolder)
            If swffile Is Nothing OrElse swffolder Is Nothing Then
                ExtraireToolStripMenuItem.Enabled = False
                ArchiverToolStripMenuItem.Enabled = False
                Exit Sub
            End If
            ' A locked file offers only check-in. An unlocked file offers only check-out, and only
            ' when the containing folder passes the HasRightsEx test.
            If swffile.IsLocked Then
                ExtraireToolStripMenuItem.Enabled = False
                ArchiverToolStripMenuItem.Enabled = True
            Else
                ArchiverToolStripMenuItem.Enabled = False
                If swffolder.HasRightsEx(2, 0) = False Then
                    ExtraireToolStripMenuItem.Enabled = False
                Else
                    ExtraireToolStripMenuItem.Enabled = True
                End If

            End If
            ContextMenuStrip1.Refresh()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swflvResult_MouseClick")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

End Class

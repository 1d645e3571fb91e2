' Handles the main form's tree commands for bundle sections and documents: adding files or parent
' references, opening the settings, advanced-add and drawing forms, moving nodes, expanding and
' collapsing, and managing favorites. Most handlers read the selected TreeNode and cast its Tag to
' a Node (a Section or a Document). They then raise an IMainView event carrying ids, so
' subscribers change the data and this form does not. Child forms open modeless while the main
' form is disabled, and each form's FormClosed handler turns it back on. Missing or wrong
' selections raise alerts, and caught exceptions are logged through FormLogger.
Imports System.IO
Imports EPDM.Interop.epdm
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.Tools
Imports DocBundle.View
Imports DocBundle.Tools.WindowsFormToolsEx
Imports System.Threading

Namespace Forms

    Partial Public Class MainFrm
        Inherits System.Windows.Forms.Form
        Implements IMainView


        ''' <summary>
        ''' Lets the user pick files for the selected section and raises AddDocumentCmd with their
        ''' paths and the section id. The selected node's Tag must be a Section; otherwise an alert
        ''' is shown and nothing is raised.
        ''' </summary>
        Private Sub AddFiles()
            Dim selectedNode = TreeView1.SelectedNode
            If selectedNode Is Nothing Then
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Alert(Me, DocBundleErrorCode.NO_SELECTED_NODE, Nothing)
                Exit Sub
            End If

            ' A node whose Tag is Nothing gives Nothing here, which fails the Section test below
            ' and gets the same alert as a non-section node.
            Dim node = DirectCast(selectedNode.Tag, Node)
            If TypeOf node Is Section = False Then
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Alert(Me, DocBundleErrorCode.SELECTED_NODE_IS_NOT_SECTION, Nothing)
                Exit Sub
            End If

            Dim ctxt = CType(TreeView1.Tag, Data.Context)
            Dim section = DirectCast(node, Section)
            ' The settings may be Nothing, and the filter call below reads ObtainFilesMode only
            ' when they exist.
            Dim sectionsettings = section.GetSettings(ctxt)

            ' The last argument is True only when the section retrieves existing or source files;
            ' a section without settings gives False.
            Dim fileExtension = Core.Extension.FileExtensionBuilder.Filter1(
                    _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg018", "", "", "", "", "", ""),
                    _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg019", "", "", "", "", "", ""),
                    _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg020", "", "", "", "", "", ""),
                    _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg021", "", "", "", "", "", ""),
                    True,
                    (Not sectionsettings Is Nothing) AndAlso (sectionsettings.ObtainFilesMode = ObtainFilesMode.RETRIEVE_EXISTING_FILES Or sectionsettings.ObtainFilesMode = ObtainFilesMode.RETRIEVE_SOURCE_FILES)
                    )

            ' The dialog opens in the remembered last folder if there is one, otherwise in the
            ' folder of the document given by EdmVault, EdmFileId and EdmFolderId.
            Dim filepath = Tools.PDM.PdmMgr.Instance.GetFilePath(EdmVault, EdmFileId, EdmFolderId)
            Dim currentPathSelectedDocument As String = Path.GetDirectoryName(filepath)

            Dim openFileDialog1 As New OpenFileDialog With {
                .Filter = fileExtension,
                .Multiselect = True,
                .InitialDirectory = If(String.IsNullOrEmpty(_Shared.LastFolderSelect), currentPathSelectedDocument, _Shared.LastFolderSelect)
            }
            ' A cancelled dialog raises nothing; with Multiselect on, FileNames can hold several
            ' paths.
            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim arrFiles = openFileDialog1.FileNames
                Try
                    ' RaiseEvent runs the handlers synchronously, so their exceptions land in this
                    ' Catch and are logged, and the control states are recalculated only after the
                    ' add succeeds.
                    RaiseEvent AddDocumentCmd(If(arrFiles IsNot Nothing, arrFiles.ToList(), Nothing), node.Id)
                    EnableDisableControls(TreeView1.SelectedNode)
                    Me.Refresh()
                Catch ex As Exception
                    FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
                End Try

            End If
        End Sub

        ''' <summary>
        ''' Opens SectionSettingsFrm for the selected node, which the caller must ensure exists and
        ''' holds a Section, because both casts here are unchecked.
        ''' </summary>
        Private Sub ShowSectionSettingsFrm(isNewSection As Boolean)
            Dim currentNode = TreeView1.SelectedNode
            Dim sec = DirectCast(currentNode.Tag, Section)
            Dim frm As New SectionSettingsFrm() With {
                .EdmVault = EdmVault,
                .EdmFileId = EdmFileId,
                .EdmFolderId = EdmFolderId,
                .SectionId = sec.Id,
                .IsTaskMode = IsTaskMode,
                .SectionName = sec.Name,
                .IsNewSection = isNewSection
            }
            ' A validated edit reloads the tree through UpdateView, and closing the form
            ' re-enables the main form that is disabled below.
            AddHandler frm.ValidateCmdEnded, Sub() UpdateView()
            AddHandler frm.FormClosed, Sub() Enabled = True
            frm.Show(Me)
            ' Disabling happens after Show, so the main form ignores input while the child form is
            ' open; only the FormClosed handler above turns it back on.
            Me.Enabled = False
        End Sub

        ''' <summary>
        ''' Carries the chosen file paths and the id of the section that receives them.
        ''' </summary>
        Public Event AddDocumentCmd As Action(Of List(Of String), Integer) Implements IMainView.AddDocumentCmd
        ''' <summary>
        ''' Lets outside code raise Displayed, passing updateBundle through unchanged.
        ''' </summary>
        Public Sub RaiseEventShowed(updateBundle As Boolean)
            RaiseEvent Displayed(updateBundle)
        End Sub

        ''' <summary>
        ''' A right click makes the clicked node the selected one, so context-menu commands act on
        ''' the node under the cursor, and records this in _RightSelect.
        ''' </summary>
        Private Sub TreeView1_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
            Try
                If e.Button = System.Windows.Forms.MouseButtons.Right Then
                    _RightSelect = True
                    Me.TreeView1.SelectedNode = e.Node
                End If

            Catch exception As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, exception)
            End Try
        End Sub

        ''' <summary>
        ''' Handles a Section by browsing the vault for files and raising AddParentReferencesCmd,
        ''' and handles a Document by opening AddDrawingsFrm for it. A node without a Tag falls back
        ''' to its parent's Tag, cast as a Document.
        ''' </summary>
        Private Sub AddParentReferences()
            Dim selectedNode = TreeView1.SelectedNode
            If selectedNode Is Nothing Then
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Alert(Me, DocBundleErrorCode.NO_SELECTED_NODE, Nothing)
                Exit Sub
            End If

            Dim node As Node
            If selectedNode.Tag Is Nothing Then
                node = DirectCast(selectedNode.Parent.Tag, Document)
            Else
                node = DirectCast(selectedNode.Tag, Node)
            End If

            If TypeOf node Is Section Then
                Dim fileConfig As Object = FileExtensionBuilder.Filter3(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg004", "", "", "", "", "", ""), True)
                Dim filepath = Tools.PDM.PdmMgr.Instance.GetFilePath(EdmVault, EdmFileId, EdmFolderId)
                Dim currentPathSelectedDocument As String = Path.GetDirectoryName(filepath)
                ' The starting folder is chosen as in AddFiles; a Nothing result raises no event.
                Dim browse As EdmStrLst5 = EdmVault.BrowseForFile(Handle.ToInt32(), 8 _
                                                                 , fileConfig _
                                                                 , "" _
                                                                 , "" _
                                                                 , If(String.IsNullOrEmpty(_Shared.LastFolderSelect), currentPathSelectedDocument, _Shared.LastFolderSelect) _
                                                                 , "")

                If Not browse Is Nothing Then
                    RaiseEvent AddParentReferencesCmd(browse, node.Id)
                End If

            ElseIf TypeOf node Is Document Then
                Dim document = DirectCast(node, Document)
                ' The form is disabled before AddDrawingsFrm is built. If building or showing it
                ' throws, the Catch re-enables it so the main form is not left locked; otherwise
                ' FormClosed re-enables it.
                Enabled = False
                Try
                    Dim addDrawingsForm As New AddDrawingsFrm() With {
                        .EdmVault = EdmVault,
                        .EdmFileId = EdmFileId,
                        .EdmFolderId = EdmFolderId,
                        .IsTaskMode = IsTaskMode,
                        .EdmRefId = document.EdmId,
                        .EdmRefParentId = document.EdmParentFolderId
                    }
                    ' An added section reloads the whole tree, while added documents only reselect
                    ' the current document.
                    AddHandler addDrawingsForm.SectionAdded, Sub() UpdateView()
                    AddHandler addDrawingsForm.DocumentsAdded, Sub() DoSelectCurrentDoc()
                    AddHandler addDrawingsForm.FormClosed, Sub() Enabled = True
                    addDrawingsForm.Show(Me)
                Catch ex As Exception
                    Enabled = True
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Fills the ByRef outputs from the Document behind the selected node, or behind its parent
        ''' when the node has no Tag. With no selection or a non-Document node, the outputs keep the
        ''' values the caller passed in, so callers preset defaults.
        ''' </summary>
        Private Sub GetSelectedRefFileAndFolder(ByRef refFileId As Integer, ByRef refFolderId As Integer, ByRef advancedAddId As Integer, ByRef advName As String, ByRef lastSavedPath As String)
            Dim selectedNode As Node

            If TreeView1.SelectedNode IsNot Nothing Then
                If TreeView1.SelectedNode.Tag IsNot Nothing Then
                    selectedNode = DirectCast(TreeView1.SelectedNode.Tag, Node)
                ElseIf TreeView1.SelectedNode.Parent IsNot Nothing AndAlso TreeView1.SelectedNode.Parent.Tag IsNot Nothing Then
                    selectedNode = DirectCast(TreeView1.SelectedNode.Parent.Tag, Node)
                End If

                If selectedNode IsNot Nothing AndAlso TypeOf selectedNode Is Document Then
                    Dim document As Document
                    document = DirectCast(selectedNode, Document)
                    refFileId = document.EdmId
                    refFolderId = document.EdmParentFolderId
                    advancedAddId = document.AdvancedAddSettings
                    advName = document.Name
                    lastSavedPath = document.LastSavedPath
                End If
            End If
        End Sub

        ''' <summary>
        ''' Opens AdvancedAddFrm for the selected document's ids and advanced-add setting id. When
        ''' no document is selected, the ids and name keep their preset values of 0 and "".
        ''' </summary>
        Private Sub ShowAdvancedAddForm()
            Dim frm As AdvancedAddFrm
            Dim refFileId As Integer = 0
            Dim refFolderId As Integer = 0
            Dim idAdvancedAdd As Integer = 0
            Dim nameAdvancedAdd As String = ""

            Dim lastSavedPath As String
            GetSelectedRefFileAndFolder(refFileId, refFolderId, idAdvancedAdd, nameAdvancedAdd, lastSavedPath)

            frm = New AdvancedAddFrm() With {
                .EdmVault = EdmVault,
                .EdmFileId = EdmFileId,
                .EdmFolderId = EdmFolderId,
                .IsTaskMode = IsTaskMode,
                .RefFileId = refFileId,
                .RefFolderId = refFolderId,
                .Id = idAdvancedAdd,
                .LastSavedPath = lastSavedPath
            }
            ' The lambdas capture idAdvancedAdd and nameAdvancedAdd, which are not changed after
            ' this point, so apply and save events carry the values read when the form opened,
            ' even if the selection changes meanwhile.
            AddHandler frm.ApplyAdvancedAddSettingsCmd, Sub() RaiseEvent ApplyAdvancedAddSettingsCmd(idAdvancedAdd)
            AddHandler frm.FormClosed, Sub() Enabled = True
            ' Adding a section from this form forces a full reload through Displayed(True).
            AddHandler frm.SectionAdded, Sub() RaiseEvent Displayed(True)
            AddHandler frm.SaveAdvancedAddSettingsCmd, Sub() RaiseEvent SaveAdvancedAddSettingsCmd(idAdvancedAdd, nameAdvancedAdd)

            frm.Show(Me)
            Me.Enabled = False
        End Sub


        Public Sub SetExecuteLoadFavorite(value As Boolean)
            _ForceExecuteLoadFavorite = value
        End Sub

        ''' <summary>
        ''' The delete button is enabled only while an item is selected. The first change seen while
        ''' _ExecuteLoadFavorite is False only sets the flag and loads nothing; every later change
        ''' raises LoadFavoriteCmd.
        ''' </summary>
        Private Sub swftscbFavoritesStep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swftscbFavoritesStep.SelectedIndexChanged
            Try
                ToolStripButton10.Enabled = swftscbFavoritesStep.SelectedIndex >= 0
                If _ExecuteLoadFavorite = False Then
                    _ExecuteLoadFavorite = True
                Else
                    RaiseEvent LoadFavoriteCmd()
                End If
            Catch ex As DocBundleException When ex.Code = DocBundleErrorCode.PARAMS_EXIST
                Try
                    Dim res = WindowsFormTools.GetWindowsFormTools().ShowPrompt(
                        _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg010", "", "", "", "", "", ""),
                        _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg128", "", "", "", "", "", ""),
                        _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg012", "", "", "", "", "", ""),
                        _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg129", "", "", "", "", "", ""),
                        _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg130", "", "", "", "", "", "")
                    )
                    Select Case res
                        Case DialogResult.Yes
                            Try
                                ' If the overwrite fails with DELETE_SECTION_LINKED_TO_ADV_ADD, a
                                ' Yes/No box is shown through Invoke on the form's thread, and a
                                ' Yes retries the overwrite with True.
                                RaiseEvent OverWriteFavoriteCmd(False)
                            Catch ex2 As DocBundleException When ex2.Code = DocBundleErrorCode.DELETE_SECTION_LINKED_TO_ADV_ADD
                                Dim res2 As DialogResult = CType(Invoke(New Func(Of DialogResult)(Function() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg127", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation))), DialogResult)
                                If res2 = DialogResult.Yes Then
                                    RaiseEvent OverWriteFavoriteCmd(True)
                                End If
                            End Try
                        Case DialogResult.No
                            RaiseEvent AddFavoriteCmd()
                        Case DialogResult.Cancel
                    End Select
                Catch ex2 As Exception
                    FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex2)
                End Try
            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Moves the selected section or document up by one. The move is raised as MoveCmd with the
        ''' previous sibling as the single moved node and the selected node as the reference, the
        ''' same order the down button uses with the selected node and its next sibling.
        ''' </summary>
        Private Sub swflPropertyUp001_Click(sender As System.Object, e As System.EventArgs) Handles swflPropertyUp001.Click
            Try
                If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.Tag Is Nothing Then
                    Exit Sub
                End If

                Dim selectedNode = TreeView1.SelectedNode
                Dim parent = selectedNode.Parent

                Dim nodeIdx As Integer = selectedNode.Index
                Dim node = DirectCast(selectedNode.Tag, Node)
                Dim INodePrev As Node = Nothing
                If TypeOf node Is Document Then
                    ' Documents come after their parent's child sections and cannot rise above
                    ' them. For example, with the last section at index 2, a document at 3 stops
                    ' here (3 <= 3), while one at 4 moves with the node at 3.
                    If nodeIdx <= GetIndexOfLastChildSectionTreeNode(parent) + 1 Then
                        Exit Sub
                    Else
                        INodePrev = DirectCast(parent.Nodes(nodeIdx - 1).Tag, Document)
                    End If
                ElseIf TypeOf node Is Section Then
                    ' The first sibling and generated sections stay in place. Top-level sections
                    ' have no parent, so their sibling is read from TreeView1.Nodes.
                    If nodeIdx <= 0 OrElse DirectCast(node, Section).IsGenerated Then Exit Sub
                    INodePrev = DirectCast(If(parent Is Nothing, TreeView1, parent).Nodes(nodeIdx - 1).Tag, Section)
                End If
                parent = Nothing
                RaiseEvent MoveCmd(New List(Of Node) From {
                    INodePrev
                    }, node, True)
                ' The same TreeNode object is reselected after the move.
                SelectNode(selectedNode)
            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Moves the selected section or document down by one. The node's Tag must be a Section or
        ''' a Document; any other Tag exits.
        ''' </summary>
        Private Sub swflPropertyDown001_Click(sender As System.Object, e As System.EventArgs) Handles swflPropertyDown001.Click
            Try
                If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.Tag Is Nothing Then
                    Exit Sub
                End If

                Dim selectedNode = TreeView1.SelectedNode

                Dim nodeIdx As Integer = selectedNode.Index
                Dim parent = selectedNode.Parent
                Dim maxIdx = -1

                ' Sections may not pass the parent's last child section, while documents may go
                ' down to the last node in the collection. For example, with 5 nodes, a document
                ' at 3 gets maxIdx 4 and moves, but one at 4 stops.
                If TypeOf selectedNode.Tag Is Section Then
                    maxIdx = GetIndexOfLastChildSectionTreeNode(parent)
                ElseIf TypeOf selectedNode.Tag Is Document Then
                    maxIdx = (If(parent Is Nothing, TreeView1, parent).Nodes.Count() - 1)
                Else
                    Exit Sub
                End If
                If nodeIdx >= maxIdx Then Exit Sub
                Dim node = DirectCast(TreeView1.SelectedNode.Tag, Node)
                Dim INodeNext As Node = Nothing
                If TypeOf node Is Document Then
                    INodeNext = DirectCast(parent.Nodes(nodeIdx + 1).Tag, Document)
                ElseIf TypeOf node Is Section Then
                    INodeNext = DirectCast(If(parent Is Nothing, TreeView1, parent).Nodes(nodeIdx + 1).Tag, Section)
                    ' A section never moves down past a generated section.
                    If DirectCast(INodeNext, Section).IsGenerated Then
                        Exit Sub
                    End If
                End If
                parent = Nothing
                RaiseEvent MoveCmd(New List(Of Node) From {
                   node
                   }, INodeNext, True)
                SelectNode(selectedNode)
            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try
        End Sub
        Private Sub SelectNode(node As TreeNode)
            TreeView1.SelectedNode = node
        End Sub
        ''' <summary>
        ''' Deletes the favorite named by the combo text after a Yes/No confirmation that shows its
        ''' name; empty text does nothing.
        ''' </summary>
        Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
            Try
                Dim favorite = swftscbFavoritesStep.Text
                If favorite = "" Then
                    Exit Sub
                End If

                If CInt(Invoke(New Func(Of DialogResult)(Function() MessageBox.Show(
                        Me,
                        _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg074", favorite, "", "", "", "", ""),
                        "DocBundle",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)))) = DialogResult.Yes Then

                    RaiseEvent DeleteFavorite()
                End If
            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try
        End Sub
        Private Sub swftsbCollapse_Click(sender As System.Object, e As System.EventArgs) Handles swftsbCollapse.Click
            Try
                TreeView1.CollapseAll()
            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Walks the whole tree from its root nodes.
        ''' </summary>
        Private Sub swftsbExpand_Click(sender As System.Object, e As System.EventArgs) Handles swftsbExpand.Click
            expandNodeIfFolder(TreeView1.Nodes)
        End Sub

        ''' <summary>
        ''' Recursively expands every node with ImageIndex 0 or 21 at any depth. Other nodes stay as
        ''' they are, but their descendants are still visited. An exception is logged and ends the
        ''' walk of that collection.
        ''' </summary>
        Private Sub expandNodeIfFolder(ByVal tn As TreeNodeCollection)
            Try
                If tn Is Nothing Then
                    Exit Sub
                End If

                Dim item As TreeNode
                For Each item In tn
                    If item.ImageIndex = 0 Or item.ImageIndex = 21 Then
                        item.Expand()
                    End If
                    expandNodeIfFolder(item.Nodes)
                Next item
            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Opens Windows Explorer at the vault's root folder path.
        ''' </summary>
        Private Sub swftsbExplore_Click(sender As System.Object, e As System.EventArgs) Handles swftsbExplore.Click
            Try
                Process.Start("Explorer.exe", EdmVault.RootFolderPath)
            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Resolves a Document from the selected node or, when its Tag is Nothing, from its parent,
        ''' and raises GoToCmd with its EdmId. Sections do nothing.
        ''' </summary>
        Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
            Try
                Dim node As Node = DirectCast(TreeView1.SelectedNode.Tag, Node)
                If node Is Nothing Then

                    node = DirectCast(TreeView1.SelectedNode.Parent.Tag, Node)
                End If
                If node Is Nothing OrElse Not TypeOf node Is Document Then
                    Exit Sub
                End If
                Dim docId = (CType(node, Document)).EdmId
                RaiseEvent GoToCmd(docId)
            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Runs apRefreshing on a new thread kept in aThread, so the click handler returns at once.
        ''' </summary>
        Private Sub ToolStripButton11_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton11.Click
            Try
                aThread = New Thread(AddressOf apRefreshing)
                aThread.Start()
            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try
        End Sub

        ''' <summary>
        ''' A double click opens the advanced-add form only for Document nodes whose
        ''' AdvancedAddSettings is above 0; untagged nodes and sections are ignored.
        ''' </summary>
        Private Sub TreeView1_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
            Try
                If e.Node.Tag Is Nothing Then
                    Exit Sub
                End If
                Dim node As Node = DirectCast(e.Node.Tag, Node)
                If TypeOf node Is Document = False Then
                    Exit Sub
                End If
                If CType(node, Document).AdvancedAddSettings <= 0 Then
                    Exit Sub
                End If
                ShowAdvancedAddForm()

            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try

        End Sub

        ''' <summary>
        ''' Passes the toggle's new Checked state along with this form as sender.
        ''' </summary>
        Private Sub swftsbSortSections_Click(sender As Object, e As EventArgs) Handles swftsbSortSections.Click
            RaiseEvent SortSections(Me, swftsbSortSections.Checked)
        End Sub

        Private Sub swftsbSortDocuments_Click(sender As Object, e As EventArgs) Handles swftsbSortDocuments.Click
            RaiseEvent SortDocuments(Me, swftsbSortDocuments.Checked)
        End Sub

        ''' <summary>
        ''' With exactly one selected node whose ImageIndex is 0 or 21, expands it and every
        ''' matching descendant. Exceptions here are swallowed without logging.
        ''' </summary>
        Private Sub swfmiCollapse_Click(sender As Object, e As EventArgs) Handles swfmiCollapse.Click
            Try
                Dim selectedNodes = GetAllSelectedNodes()
                If selectedNodes IsNot Nothing AndAlso selectedNodes.Count = 1 Then
                    If selectedNodes(0).ImageIndex = 0 Or selectedNodes(0).ImageIndex = 21 Then
                        selectedNodes(0).Expand()
                        expandNodeIfFolder(selectedNodes(0).Nodes)
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub

        Private Sub swftsmUpdate_Click(sender As Object, e As EventArgs) Handles swftsmUpdate.Click
            Try
                Dim selectedNodes = GetAllSelectedNodes()
                ' With one section node selected, only that section is refreshed. Any other count
                ' reloads the whole view. Exceptions here are logged.
                If selectedNodes.Count = 1 Then
                    ' A single selected node with a different image index, or one whose Tag is not
                    ' a Section, raises nothing; Exit Try leaves without reloading.
                    If selectedNodes(0).ImageIndex = 0 Or selectedNodes(0).ImageIndex = 21 Then
                        Dim section = TryCast(selectedNodes(0).Tag, Section)
                        If section Is Nothing Then Exit Try
                        RaiseEvent UpdateViewForSection(section.Id, True)
                    End If
                Else
                    RaiseEvent Displayed(True)
                End If

            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Opens the settings form, in edit mode, for a selected Section that passes the
        ''' generated-flag test below, and skips sections marked IsAdvancedAddSettings.
        ''' </summary>
        Private Sub TreeView1_DoubleClick(sender As Object, e As EventArgs) Handles TreeView1.DoubleClick
            Try
                If TreeView1.SelectedNode IsNot Nothing Then
                    If TypeOf (TreeView1.SelectedNode.Tag) Is Section AndAlso
                    (Not CType(TreeView1.SelectedNode.Tag, Section).IsGenerated OrElse
                    Not CType(TreeView1.SelectedNode.Tag, Section).IsGeneratedChildOfAutoGroupingSection) Then
                        If CType(TreeView1.SelectedNode.Tag, Section).IsAdvancedAddSettings Then Exit Sub
                        ShowSectionSettingsFrm(False)
                    End If
                End If
            Catch ex As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            End Try

        End Sub

        ''' <summary>
        ''' When reloadTranslate is set, the next visibility change reapplies translations to the
        ''' form and its context menu. The flag is cleared first, so this runs once per request.
        ''' </summary>
        Private Sub MainFrm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
            If reloadTranslate Then
                reloadTranslate = False
                _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
                _Shared.Standard.mcmyCAD.TraductionsForm(Me.ContextMenuStrip1, Me, Nothing)
            End If
        End Sub

    End Class
End Namespace

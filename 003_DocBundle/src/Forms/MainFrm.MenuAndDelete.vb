' Turns the main form's menu, context-menu, toolbar and tree-view actions into raised command
' events (add, rename, remove, expand, save, close) and updates which controls are usable for the
' current selection. Each user-facing handler wraps its work in Try/Catch and sends any exception
' to FormLogger instead of letting it escape. Deletion raises RemoveCmd and reacts to specific
' DocBundleException codes thrown back by the listener: it asks the user a question, then raises
' RemoveCmd again with different flags. Message boxes are shown through Me.Invoke, so they run on
' the form's UI thread. Expand and collapse commands are raised on a new thread.
Imports DocBundle.Core.Extension
Imports DocBundle.Core
Imports DocBundle.Data
Imports DocBundle.Services
Imports DocBundle.View
Imports EPDM.Interop.epdm
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Threading

Namespace Forms
Partial Public Class MainFrm
    Inherits Form
    Implements IMainView

#Region "IMainView - Commande"
    ''' <summary>
    ''' Only OK raises GenerateBundleCmd, always with True as its second argument; the other three
    ''' flags are passed through unchanged. Cancel does nothing.
    ''' </summary>
    Private Sub ConfirmDelete(message As String, ignoreNotFoundFiles As Boolean, ignoreNotPossibleConversion As Boolean, ByRef ignoreDeletedDocuments As Boolean)
        If CType(Me.Invoke(Function() As DialogResult
                               Return MessageBox.Show(Me, message, "DocBundle", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                           End Function), DialogResult) = DialogResult.OK Then
            RaiseEvent GenerateBundleCmd(ignoreNotFoundFiles, True, ignoreNotPossibleConversion, ignoreDeletedDocuments)
        End If
    End Sub


    Private Sub swftsbHelp_Click(sender As Object, e As EventArgs) Handles swftsbHelp.Click
        Try
            RaiseEvent ShowHelpCmd()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The save question is asked only when NoSave and Saved are both False; otherwise the form
    ''' only offers to unlock the file. A Cancel answer, or a failure while saving, sets e.Cancel so
    ''' the form stays open.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        Dim result = DialogResult.None
        If Not NoSave AndAlso Not Saved Then
            result = Me.Invoke(Function()
                                   Return MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg016", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                               End Function)
            Select Case result
                Case DialogResult.Yes
                    Try
                        ' An exception from any of these three steps skips the ones after it, is
                        ' logged, and cancels the close so the unsaved bundle is not lost.
                        RaiseEvent SaveBundleCmd()
                        RaiseEvent RenameCvdFile()
                        AskToUnlockFile()
                    Catch ex As Exception
                        FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
                        e.Cancel = True
                    End Try
                Case DialogResult.No
                    AskToUnlockFile()
                Case DialogResult.Cancel
                    e.Cancel = True
            End Select
        Else
            AskToUnlockFile()
        End If
        ' CloseCmd is raised only when nothing above cancelled the close. The base call comes
        ' after it so that FormClosing subscribers see the final e.Cancel value.
        If e.Cancel = False Then
            RaiseEvent CloseCmd()
        End If
        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary>
    ''' A new SettingsService is created on each call. The question is asked only when EdmFileId is
    ''' locked in EdmVault; a No answer leaves the lock in place.
    ''' </summary>
    Private Sub AskToUnlockFile()
        Dim bundleSettingsService As New SettingsService

        If bundleSettingsService.IsFileLocked(EdmFileId, EdmVault) Then
            Dim result = Me.Invoke(Function()
                                       Return MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg110", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                                   End Function)
            If result = DialogResult.Yes Then
                RaiseEvent UnlockCvdFileCmd()
            End If

        End If
    End Sub

    Private Sub AjouterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AjouterToolStripMenuItem.Click
        Try
            AddSection()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the focused node (SelectedNode) is renamed, even when other nodes are selected too.
    ''' </summary>
    Private Sub RenommerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenommerToolStripMenuItem.Click
        Try
            Dim selectedTreeNode = Me.TreeView1.SelectedNode
            ' With no focused node, the user gets the NO_SELECTED_NODE alert instead of a prompt.
            If selectedTreeNode Is Nothing Then
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Alert(Me, DocBundleErrorCode.NO_SELECTED_NODE, Nothing)
                Return
            End If
            Dim currentNode As DocBundle.Core.Node = selectedTreeNode.Tag

            Dim nodeName = selectedTreeNode.Text
            Dim question As String
            ' For a document, the prompt is prefilled with its name without numbering. For a node
            ' that is neither a Document nor a Section, question stays Nothing and the prompt
            ' shows the raw tree text.
            If TypeOf currentNode Is Document Then
                nodeName = DirectCast(currentNode, Document).CalculatedNameWithoutNumbering
                question = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg015-1", "", "", "", "", "", "")
            ElseIf TypeOf currentNode Is Section Then
                nodeName = DirectCast(currentNode, Section).Name
                question = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg015", "", "", "", "", "", "")
            End If

            Dim nodeLabel As String = WindowsFormTools.GetWindowsFormTools().ShowPrompt(Me, question, nodeName)
            ' An empty or null answer means nothing is renamed. The answer is compared with the
            ' displayed tree text, not with the prefilled name, so a document whose tree text
            ' differs from its unnumbered name is renamed even when the prompt is confirmed
            ' unchanged.
            If Not String.IsNullOrEmpty(nodeLabel) AndAlso Not selectedTreeNode.Text.Equals(nodeLabel) Then
                RaiseEvent RenameCmd(currentNode, nodeLabel)
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub SupprimerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerToolStripMenuItem.Click
        Try
            DeleteSelectedNodes()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The parent and index of the last selected node are captured before anything is removed.
    ''' After removal they are used to pick the node that now sits at that position.
    ''' </summary>
    Private Sub DeleteSelectedNodes()
        Dim nodesToDelete As List(Of TreeNode) = Me.GetAllSelectedNodes()
        If nodesToDelete Is Nothing OrElse nodesToDelete.Count <= 0 Then
            Return
        End If
        If nodesToDelete IsNot Nothing AndAlso nodesToDelete.Count > 0 Then
            Dim lastNode = nodesToDelete.Item(nodesToDelete.Count - 1)
            Dim treeNodeParent As TreeNode = lastNode.Parent
            Dim indexInCollection As Integer = lastNode.Index

            ' The first RemoveCmd is raised with all three flags False. The listener asks for a
            ' decision by throwing a DocBundleException with a known code; any other exception
            ' goes up to the menu handler, which logs it.
            Dim deleteLinkedDocumentsToAdvAdd = False
            Dim detachLinkedDocumentsToAdvAdd = False
            Dim deleteOnAllCvis = False

            Try
                RaiseEvent RemoveCmd(nodesToDelete.Select(Function(aNode) DirectCast(aNode.Tag, Node)).ToList(), deleteLinkedDocumentsToAdvAdd, detachLinkedDocumentsToAdvAdd, deleteOnAllCvis)
            Catch ex As DocBundleException When ex.Code = DocBundleErrorCode.LINKED_DOCUMENTS_TO_ADV_ADD
                Dim response As DialogResult = Me.Invoke(Function()
                                                             Return MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg114", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                                                         End Function)
                If response = DialogResult.Yes Then
                    deleteLinkedDocumentsToAdvAdd = True
                ElseIf response = DialogResult.No Then
                    detachLinkedDocumentsToAdvAdd = True
                Else
                    Return 'user doesn't want to delete or detach document from advanced page
                End If
                'now that the user has made its choice, retry to delete again
                Try
                    RaiseEvent RemoveCmd(nodesToDelete.Select(Function(aNode) DirectCast(aNode.Tag, Node)).ToList(), deleteLinkedDocumentsToAdvAdd, detachLinkedDocumentsToAdvAdd, deleteOnAllCvis)
                Catch ex2 As DocBundleException When ex2.Code = DocBundleErrorCode.DELETE_SECTION_LINKED_TO_ADV_ADD
                    CatchDeleteSectionsLinedToAdvAdd(nodesToDelete, deleteLinkedDocumentsToAdvAdd, detachLinkedDocumentsToAdvAdd)
                End Try
            Catch ex As DocBundleException When ex.Code = DocBundleErrorCode.DELETE_SECTION_LINKED_TO_ADV_ADD
                CatchDeleteSectionsLinedToAdvAdd(nodesToDelete, deleteLinkedDocumentsToAdvAdd, detachLinkedDocumentsToAdvAdd)
            End Try

            ' Example: the last deleted node had index 2 under a parent with 5 children, leaving
            ' 4. Since 4 > 2, the node now at index 2 (the old next sibling) is selected. If the
            ' deleted node had index 4, then 4 > 4 is false, so the last child (index 3) is
            ' selected. If no children remain, the selection is not changed. Root-level nodes
            ' follow the same rule using TreeView1.Nodes.
            If treeNodeParent Is Nothing Then
                If TreeView1.Nodes.Count > indexInCollection Then
                    Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(indexInCollection)
                Else
                    If TreeView1.Nodes.Count > 0 Then
                        Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(TreeView1.Nodes.Count - 1)
                    End If
                End If
            Else
                If treeNodeParent.Nodes.Count > indexInCollection Then
                    Me.TreeView1.SelectedNode = treeNodeParent.Nodes(indexInCollection)
                Else
                    If treeNodeParent.Nodes.Count > 0 Then
                        Me.TreeView1.SelectedNode = treeNodeParent.Nodes(treeNodeParent.Nodes.Count - 1)
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Yes raises RemoveCmd once more with deleteOnAllCvis set to True and the link flags chosen
    ''' earlier. No abandons the removal. Exceptions from this last attempt are not caught here.
    ''' </summary>
    Private Sub CatchDeleteSectionsLinedToAdvAdd(nodesToDelete As List(Of TreeNode), deleteLinkedDocumentsToAdvAdd As Boolean, detachLinkedDocumentsToAdvAdd As Boolean)
        Dim response As DialogResult = Me.Invoke(Function()
                                                     Return MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg127", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                                                 End Function)
        If response = DialogResult.Yes Then
            RaiseEvent RemoveCmd(nodesToDelete.Select(Function(aNode) DirectCast(aNode.Tag, Node)).ToList(), deleteLinkedDocumentsToAdvAdd, detachLinkedDocumentsToAdvAdd, True)
        End If
    End Sub

    ''' <summary>
    ''' The focused node always comes first in the list, followed by every node that CallRecursive
    ''' adds for IsSelected. The list is empty, never Nothing, when nothing matches. Because
    ''' DeleteSelectedNodes restores the selection from the last entry, the order of this list
    ''' matters.
    ''' </summary>
    Private Function GetAllSelectedNodes() As List(Of TreeNode)
        Dim selectedNode = TreeView1.SelectedNode

        Dim result As List(Of TreeNode) = If(selectedNode Is Nothing, New List(Of TreeNode), New List(Of TreeNode) From {selectedNode})

        CallRecursive(TreeView1, Function(aTreeNode) IsSelected(aTreeNode), result)

        Return result
    End Function



    Private Sub OptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OptionsToolStripMenuItem.Click
        Try
            ShowSectionSettingsFrm(False)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub AjouterDesFichiersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AjouterDesFichiersToolStripMenuItem.Click
        Try
            AddFiles()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem.Click
        Try
            AddParentReferences()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub AjoutDeDocumentsAvancéToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AjoutDeDocumentsAvancéToolStripMenuItem.Click
        Try
            ShowAdvancedAddForm()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' The toolbar states are refreshed before InitSelection runs for the newly selected node.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            If Me.TreeView1.SelectedNode Is Nothing Then
                Return
            End If
            EnableDisableControls(e.Node)
            InitSelection(e.Node)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Try
            Dim isNodeSelected As Boolean = Me.TreeView1.SelectedNode IsNot Nothing
            ' Every flag below describes only the focused node, not the whole multi-selection.
            Dim firstSelectedIsSection As Boolean = isNodeSelected AndAlso TypeOf Me.TreeView1.SelectedNode.Tag Is Section
            Dim firstSelectedIsSectionOfAdvAddSettings As Boolean = firstSelectedIsSection AndAlso DirectCast(Me.TreeView1.SelectedNode.Tag, Section).IsAdvancedAddSettings
            ' The advanced-add settings section hides all editing items and their separators.
            ' Collapse stays enabled for it, and the method returns early, so the Enabled states
            ' below are not recomputed for this section.
            RenommerToolStripMenuItem.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            SupprimerToolStripMenuItem.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            OptionsToolStripMenuItem.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            AjouterDesFichiersToolStripMenuItem.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            AjouterToolStripMenuItem.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            ToolStripMenuItem1.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            ToolStripSeparator11.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            ToolStripSeparator12.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            ToolStripSeparator1.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            ToolStripSeparator5.Visible = Not firstSelectedIsSectionOfAdvAddSettings
            swfmiCollapse.Enabled = firstSelectedIsSection
            If firstSelectedIsSectionOfAdvAddSettings Then Return

            ' A local section is one that is neither generated nor a generated child of an
            ' auto-grouping section; only local sections accept section editing.
            Dim firstSelectedIsGeneratedSectionOrChildOfAutoGroupItem As Boolean = firstSelectedIsSection AndAlso (DirectCast(Me.TreeView1.SelectedNode.Tag, Section).IsGenerated OrElse DirectCast(Me.TreeView1.SelectedNode.Tag, Section).IsGeneratedChildOfAutoGroupingSection)
            Dim firstSelectedIsLocalSection As Boolean = firstSelectedIsSection AndAlso Not firstSelectedIsGeneratedSectionOrChildOfAutoGroupItem
            Dim firstSelectedIsAutoGrouping = firstSelectedIsSection AndAlso DirectCast(Me.TreeView1.SelectedNode.Tag, Section).IsAutoGrouping(Me.TreeView1.Tag)
            Dim firstSelectedIsDoc = isNodeSelected AndAlso TypeOf TreeView1.SelectedNode.Tag Is Document
            ' A document counts as a child document when its parent's Tag, read as a Section, is
            ' generated. A document under an advanced-add page is always such a child document.
            Dim firstSelectedIsChildDoc = firstSelectedIsDoc AndAlso DirectCast(Me.TreeView1.SelectedNode.Parent.Tag, Section).IsGenerated
            Dim firstSelectedIsLocalChildDoc = firstSelectedIsDoc AndAlso Not firstSelectedIsChildDoc
            Dim firstSelectedIsChildDocOfAdvancedAddPage = firstSelectedIsChildDoc AndAlso DirectCast(Me.TreeView1.SelectedNode.Parent.Tag, Section).IsAdvancedAddSettings
            Dim firstSelectedIsLocalChildDocOrChildDocOfAdvancedAddPage = firstSelectedIsDoc AndAlso Not firstSelectedIsChildDocOfAdvancedAddPage
            Dim firstSelectedIsDocOfAdvancedAddSection = firstSelectedIsDoc AndAlso DirectCast(Me.TreeView1.SelectedNode.Tag, Document).LinkedToAdvancedAddId > 0
            ' A node with no Tag whose parent holds a Document is treated as an advanced-add entry
            ' under that document.
            Dim firstSelectedIsAdvancedAddTreeNode = isNodeSelected AndAlso Me.TreeView1.SelectedNode.Tag Is Nothing AndAlso TypeOf Me.TreeView1.SelectedNode.Parent.Tag Is Document
            ' Despite its name, this flag checks that the bundle context has at least one section.
            Dim documentExists = Me.TreeView1.Tag IsNot Nothing AndAlso DirectCast(Me.TreeView1.Tag, Context).Data.Sections.Count > 0

            ' Rename and delete share one rule: allowed for local sections, for local documents
            ' not linked to an advanced-add rule (LinkedToAdvancedAddId > 0), and for documents
            ' under an advanced-add page.
            RenommerToolStripMenuItem.Enabled =
                firstSelectedIsLocalSection OrElse (firstSelectedIsLocalChildDoc AndAlso Not firstSelectedIsDocOfAdvancedAddSection) OrElse firstSelectedIsChildDocOfAdvancedAddPage
            SupprimerToolStripMenuItem.Enabled =
                firstSelectedIsLocalSection OrElse (firstSelectedIsLocalChildDoc AndAlso Not firstSelectedIsDocOfAdvancedAddSection) OrElse firstSelectedIsChildDocOfAdvancedAddPage
            OptionsToolStripMenuItem.Enabled = firstSelectedIsLocalSection
            AjouterDesFichiersToolStripMenuItem.Enabled = firstSelectedIsLocalSection
            AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem.Enabled = firstSelectedIsLocalSection OrElse firstSelectedIsLocalChildDocOrChildDocOfAdvancedAddPage OrElse firstSelectedIsAdvancedAddTreeNode
            AjoutDeDocumentsAvancéToolStripMenuItem.Enabled = documentExists
            ' An advanced-add entry has no Tag, so firstSelectedIsDoc is False for it, and the
            ' second branch evaluates to False as well. In effect, the item is enabled only for a
            ' document that is not under an advanced-add page.
            ToolStripMenuItem1.Enabled = If(Not firstSelectedIsDoc AndAlso Not firstSelectedIsAdvancedAddTreeNode, False, firstSelectedIsLocalChildDocOrChildDocOfAdvancedAddPage)
            ' The item's label switches translation keys when the focused document belongs to an
            ' advanced-add page.
            AjoutDeDocumentsAvancéToolStripMenuItem.Text = _Shared.Standard.mcmyCAD.Traduction2(If(firstSelectedIsChildDocOfAdvancedAddPage, "DocBundle.msg115", "MainFrm.swftsSteps.ToolStripButton6.ToolTipText"), "", "", "", "", "", "")
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub TreeView1_AfterExpand(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterExpand
        Try
            ' The node's Tag is passed as the Node. Entries without a Tag pass Nothing.
            Me.Expand(e.Node.Tag, True)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub TreeView1_AfterCollapse(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCollapse
        Try
            Me.Expand(e.Node.Tag, False)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Each call starts its own thread, so ExpandCmd handlers run off the UI thread, and several
    ''' quick expansions carry no ordering guarantee. Exceptions thrown by those handlers are not
    ''' caught by the Try blocks in the AfterExpand and AfterCollapse handlers.
    ''' </summary>
    Private Sub Expand(targetNode As Node, isExpanded As Boolean)
        Dim expandThread = New Thread(Sub()
                                          RaiseEvent ExpandCmd(targetNode, isExpanded)
                                      End Sub)
        expandThread.Start()
    End Sub

#End Region
    Private Sub EnableDisableControls(ByVal selectedNode As TreeNode)
        '' Contexte d'utilisation des Documents : le controle est effectué dans le contexte controllé de l'édition du Bundle
        Try

            ' When NoSave is set, the toolbar is left exactly as it is.
            If NoSave Then Return

            ' The section buttons are enabled only for a user-created section, using the same rule
            ' as a local section in the context menu.
            Dim selectedNodeIsSection As Boolean = selectedNode IsNot Nothing AndAlso
                                                   TypeOf selectedNode.Tag Is Section AndAlso
                                                   Not DirectCast(selectedNode.Tag, Section).IsGenerated AndAlso
                                                   Not DirectCast(selectedNode.Tag, Section).IsGeneratedChildOfAutoGroupingSection

            ToolStripButton1.Enabled = selectedNodeIsSection
            ToolStripButton4.Enabled = selectedNodeIsSection
            ToolStripButton5.Enabled = selectedNodeIsSection


            Dim bundleContext As Context = Me.TreeView1.Tag
            'sections
            Dim sectionExists = bundleContext IsNot Nothing AndAlso bundleContext.Data.Sections.Count > 0
            'documents
            Dim documentExists = bundleContext IsNot Nothing AndAlso bundleContext.Data.Documents.Count > 0

            ' At least one document that is not the placeholder of an advanced-add rule is required.
            ToolStripButton9.Enabled = If(bundleContext IsNot Nothing, bundleContext.Data.Documents.Where(Function(d) d.AdvancedAddSettings = 0).Count > 0, False)

            swftsbAddFavorite.Enabled = sectionExists
            ToolStripButton8.Enabled = sectionExists

            ' This button depends only on whether a favorite is chosen in the combo box, not on
            ' the tree selection.
            ToolStripButton10.Enabled = swftscbFavoritesStep.SelectedIndex >= 0

            swftsbCollapse.Enabled = documentExists
            swftsbExpand.Enabled = documentExists
            ' This is the opposite of the ToolStripButton9 test: at least one document must carry
            ' a nonzero AdvancedAddSettings.
            ToolStripButton11.Enabled = If(documentExists, bundleContext.Data.Documents.Any(Function(d) d.AdvancedAddSettings <> 0), False)

        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try

    End Sub

    ''' <summary>
    ''' indexSection is the Id of the parent for the new section. It stays 0 unless exactly one node
    ''' is selected and that node is a section.
    ''' </summary>
    Private Sub AddSection()
        Dim indexSection = 0
        Dim nodes As List(Of TreeNode) = GetAllSelectedNodes()
        If nodes IsNot Nothing AndAlso nodes.Count = 1 Then
            Try
                ' The image index identifies the node kind: 0 uses the node's Section Id as the
                ' parent, and 21 shows a warning and cancels the whole add. Any other kind, a Tag
                ' that is not a Section, or an exception leaves the parent at 0.
                If nodes(0).ImageIndex = 0 Then
                    Dim tmp As Core.Section = TryCast(nodes(0).Tag, Section)
                    If tmp Is Nothing Then Exit Try

                    indexSection = tmp.Id
                ElseIf nodes(0).ImageIndex = 21 Then
                    System.Windows.Forms.MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg148", "", "", "", "", "", ""), "DocBundle", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return
                End If
            Catch ex As Exception
                indexSection = 0
            End Try
        End If

        Dim mymsg As String
        ' Only the first settings entry decides the prompt text: FOLDER bundles get the folder
        ' hint, and every other creation type gets the PDF hint.
        If G_context.Data.Settings(0).BundleCreationType = Core.BundleCreationType.FOLDER Then
            mymsg = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg015", "", "", "", "", "", "") & Environment.NewLine & Environment.NewLine &
                    _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg015-Folder", "", "", "", "", "", "")
        Else
            mymsg = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg015", "", "", "", "", "", "") & Environment.NewLine & Environment.NewLine &
                    _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg015-PDF", "", "", "", "", "", "")
        End If

        Dim sectionName As String = WindowsFormTools.GetWindowsFormTools().ShowPrompt(Me, mymsg, "")

        ' An empty or null answer cancels without raising AddSectionCmd.
        If Not String.IsNullOrEmpty(sectionName) Then
            RaiseEvent AddSectionCmd(sectionName, indexSection)
            ' The settings form opens only when the newly added section, read from
            ' lastAddedSection after AddSectionCmd has been handled, could be selected in the
            ' tree.
            If SelectLastAddedSection() Then ShowSectionSettingsFrm(True)
        End If

    End Sub


    ''' <summary>
    ''' GetSectionAndItsTreeNode is expected to fill sectionNode. The result is True when the tree
    ''' accepted that node as its selection.
    ''' </summary>
    Private Function SelectLastAddedSection() As Boolean
        Dim id = lastAddedSection.Id
        Dim sectionNode As TreeNode
        Dim foundSection As Section = Nothing
        GetSectionAndItsTreeNode(id, foundSection, sectionNode)
        Me.TreeView1.SelectedNode = sectionNode
        Return Me.TreeView1.SelectedNode Is sectionNode
    End Function

    Private Function SelectLastSection(parentSectionId As Integer) As Boolean
        Dim foundSection As Section
        Dim parentSectionNode As TreeNode
        Dim lastSectionNode As TreeNode

        ' A positive Id means the last child section under that parent is selected. Otherwise the
        ' search runs backwards through the root nodes, skipping generated sections. Example: with
        ' roots [A, B, G1, G2] where the G nodes are generated, j moves 1→2→3 and B is selected.
        If parentSectionId > 0 Then
            GetSectionAndItsTreeNode(parentSectionId, foundSection, parentSectionNode)
            Dim index = GetIndexOfLastChildSectionTreeNode(parentSectionNode)
            lastSectionNode = parentSectionNode.Nodes(index)
        Else
            Dim rootSectionCount = Me.TreeView1.Nodes.Count
            Dim j = 1
            lastSectionNode = Me.TreeView1.Nodes(rootSectionCount - j)
            While DirectCast(lastSectionNode.Tag, Section).IsGenerated
                j += 1
                lastSectionNode = Me.TreeView1.Nodes(rootSectionCount - j)
            End While
        End If
        Me.TreeView1.SelectedNode = lastSectionNode
        Return Me.TreeView1.SelectedNode Is lastSectionNode
    End Function


End Class
End Namespace

' Keeps the main form's tree view in step with document and section changes, exposes status,
' progress and sort state to its caller, and gives the tree keyboard-driven multi-selection. Each
' change handler first re-invokes itself on the UI thread when needed, then edits the tree nodes
' for each id or object in turn. Each handler opens progress before its loop and closes it in a
' Finally block, and most of them call RefreshView once at the end. Selection is shown only
' through node colours: SeemSelect, SeemDeselect and IsSelected all rely on the
' Highlight/White/RoyalBlue convention. Because of this, the key handlers, InitSelection and Match
' all share that colour state.
Imports System.Data
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports Syncfusion.HtmlConverter
Imports DocBundle.Cmd
Imports DocBundle.Cmd.Command
Imports DocBundle.Core
Imports DocBundle.Core.Data.DtoExtension
Imports DocBundle.Core.Extension
Imports DocBundle.Data
Imports DocBundle.Service
Imports myPdmCommonStd
Imports myPDMSWManager
Imports myPDMStandard
Imports DocBundle.View
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports EPDM

Namespace Forms
Partial Public Class MainFrm
    Inherits System.Windows.Forms.Form
    Implements IMainView

    Public Event UpdateViewForSection As Action(Of Integer, Boolean) Implements IMainView.UpdateViewForSection

    Public Event GoToCmd As Action(Of Integer) Implements IMainView.GoToCmd

    ''' <summary>
    ''' Refreshes the tree node of each document id through UpdateTreeNode. When refresh is False
    ''' there is no progress bar and no RefreshView, so the caller can batch several updates and
    ''' refresh once.
    ''' </summary>
    Public Sub DocumentsUpdated(documentIds As List(Of Integer), context As Context, refresh As Boolean) Implements IMainView.DocumentsUpdated
        ' Calls from a worker thread are marshalled synchronously to the UI thread, and the
        ' re-entered call does all the work; the early Return stops the original thread from
        ' touching the controls.
        If InvokeRequired Then
            Invoke(Sub() DocumentsUpdated(documentIds, context, refresh))
            Return
        End If

        If refresh Then
            OnProgressStart(documentIds.Count)
        End If
        Try
            For Each documentId In documentIds
                Dim node As TreeNode = Nothing
                Dim document As Document = Nothing
                GetDocumentAndItsTreeNode(documentId, document, node)
                UpdateTreeNode(node, document, context)
                If refresh Then
                    OnProgressStep("")
                End If
            Next
            If refresh Then
                RefreshView(context)
            End If
        Finally
            If refresh Then OnProgressEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as DocumentsUpdated, applied to section nodes.
    ''' </summary>
    Public Sub SectionsUpdated(sectionIds As List(Of Integer), context As Context, refresh As Boolean) Implements IMainView.SectionsUpdated
        If InvokeRequired Then
            Invoke(Sub() SectionsUpdated(sectionIds, context, refresh))
            Return
        End If

        If refresh Then
            OnProgressStart(sectionIds.Count)
        End If

        Try
            For Each sectionId In sectionIds
                Dim node As TreeNode = Nothing
                Dim section As Section = Nothing
                GetSectionAndItsTreeNode(sectionId, section, node)
                UpdateTreeNode(node, section, context)
                OnProgressStep("")
            Next
            If refresh Then
                RefreshView(context)
            End If
        Finally
            If refresh Then OnProgressEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Removes the tree node of each deleted document. An id with no matching node is skipped
    ''' rather than raising an error.
    ''' </summary>
    Public Sub DocumentsDeleted(documentIds As List(Of Integer), context As Context, refresh As Boolean) Implements IMainView.DocumentsDeleted
        If InvokeRequired Then
            Invoke(Sub() DocumentsDeleted(documentIds, context, refresh))
            Return
        End If
        If refresh Then
            OnProgressStart(documentIds.Count)
        End If
        Try
            For Each documentId In documentIds
                Dim node As TreeNode = Nothing
                Dim document As Document = Nothing
                GetDocumentAndItsTreeNode(documentId, document, node)
                If node IsNot Nothing Then
                    node.Remove()
                End If
                OnProgressStep("")
            Next

            If refresh Then
                RefreshView(context)
            End If
        Finally
            If refresh Then OnProgressEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Adds each document under its section's node; documents that fail to be added are
    ''' collected, removed again through RemoveCmd and reported together.
    ''' </summary>
    Public Sub DocumentsAdded(documents As List(Of Document), context As Context, refresh As Boolean) Implements IMainView.DocumentsAdded
        If InvokeRequired Then
            Invoke(Sub() DocumentsAdded(documents, context, refresh))
            Return
        End If
        If refresh Then
            OnProgressStart(documents.Count)
            StatusMsg = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg136", "", "", "", "", "", "")
        End If
        Try
            ' Collects the documents that could not be placed in the tree. The list is typed as
            ' Node, and each entry is cast back to Document when the message is built.
            Dim ids = New List(Of Node)()

            For Each document In documents
                Try
                    Dim parentNode As TreeNode = Nothing
                    Dim parentSection As Section = Nothing
                    ' The parent node is resolved from the document's SectionId. If no node comes
                    ' back, the Add below throws, and the general Catch records the document as
                    ' failed.
                    GetSectionAndItsTreeNode(document.SectionId, parentSection, parentNode)

                    Dim treeNode = CreateTreeNode(document, context)
                    parentNode.Nodes.Add(treeNode)
                    ExpandOrCollapse(treeNode)
                Catch comEx As COMException When (comEx.HResult = -2147220927) OrElse (comEx.HResult = -2147220973)
                    ids.Add(document)
                Catch ex As Exception
                    FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
                    ids.Add(document)
                Finally
                    OnProgressStep("")
                End Try

            Next
            ' When any document failed, the failures are removed again and reported instead of
            ' refreshing the view. In that case RefreshView is not called here.
            If ids.Count > 0 Then
                Dim savedPaths As String = ""
                ' Builds one line per failed document that has a LastSavedPath, each prefixed by
                ' vbCr. For example, two failures with paths A and B give vbCr & "A" & vbCr & "B".
                For Each id As String In ids.Select(Function(d) CType(d, Document).LastSavedPath)
                    If Not id Is Nothing Then
                        savedPaths = savedPaths & vbCr & id
                    End If
                Next
                RaiseEvent RemoveCmd(ids, True, False, False)
                Invoke(Sub() MySendErrorMessage("" & ids.Count & IIf(False, _Shared.Standard.mcmyCAD.Traduction2("vault.nbbad"), _Shared.Standard.mcmyCAD.Traduction2("vault.nbbad2")) + savedPaths))
            Else
                If refresh Then
                    RefreshView(context)
                End If
            End If
        Finally
            If refresh Then
                StatusMsg = ""
                OnProgressEnd()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a node for each new section, either under its parent section or at the root. Passing
    ''' startThenEndProgressBar as False leaves starting and ending the bar to the caller, while
    ''' steps are still counted when refresh is True.
    ''' </summary>
    Public Sub SectionsAdded(sections As List(Of Section), context As Context, refresh As Boolean, Optional startThenEndProgressBar As Boolean = True) Implements IMainView.SectionsAdded
        If InvokeRequired Then
            Invoke(Sub() SectionsAdded(sections, context, refresh, startThenEndProgressBar))
            Return
        End If
        If refresh Then
            If startThenEndProgressBar Then
                OnProgressStart(sections.Count)
            End If
        End If
        Try


            For Each section In sections
                Dim parentNode As TreeNode = Nothing
                Dim parentSection As Section = Nothing
                ' A ParentSectionId of zero or less means a root section, so parentNode stays
                ' Nothing.
                If section.ParentSectionId > 0 Then
                    GetSectionAndItsTreeNode(section.ParentSectionId, parentSection, parentNode)
                End If

                Dim treeNode = CreateTreeNode(section, context)
                If parentNode Is Nothing Then
                    ' Root sections go before the trailing generated and advanced-add nodes. With
                    ' both of them present among 5 root nodes, the insert index is 3, which puts
                    ' the new node just above the last two; with only one present, the index is 4.
                    If GeneratedSectionExists() AndAlso AdvancedAddSectionExists() Then
                        TreeView1.Nodes.Insert(TreeView1.Nodes.Count - 2, treeNode)
                    ElseIf GeneratedSectionExists() OrElse AdvancedAddSectionExists() Then
                        TreeView1.Nodes.Insert(TreeView1.Nodes.Count - 1, treeNode)
                    Else
                        TreeView1.Nodes.Add(treeNode)

                    End If

                Else
                    ' A child section goes right after the parent's leading run of section
                    ' children, so it stays ahead of the parent's documents. With no section
                    ' children, the index is -1 and the insert happens at 0.
                    Dim i As Integer = GetIndexOfLastChildSectionTreeNode(parentNode)
                    parentNode.Nodes.Insert(i + 1, treeNode)
                End If
                ExpandOrCollapse(treeNode)
                If refresh Then
                    OnProgressStep("")
                End If
                ' Only the last section of the list remains in lastAddedSection once the loop
                ' ends.
                lastAddedSection = section
            Next
            If refresh Then
                RefreshView(context)
            End If
        Finally
            If refresh Then
                If startThenEndProgressBar Then
                    OnProgressEnd()
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the index of the last child TreeNode that represents a Section.
    ''' </summary>
    ''' <param name="treeNodeParent">The node whose children to be considered</param>
    ''' <returns>Returns the index of the last child TreeNode that represents a Section. If such a child cannot
    ''' be found (because all the children are Documents or because it has no children), the method returns -1</returns>
    Private Function GetIndexOfLastChildSectionTreeNode(treeNodeParent As TreeNode) As Integer
        ' Counts the children, from the first one onward, that are sections, and stops at the
        ' first child that is not. A section placed after a document is therefore not counted. For
        ' children [S, S, D, S] the loop stops at 2 and returns 1.
        Dim index As Integer = 0
        Dim breakWhile As Boolean = False
        ' A Nothing parent means the root collection of TreeView1 is scanned.
        Dim limit = If(treeNodeParent, TreeView1).Nodes.Count
        While Not breakWhile AndAlso index < limit ' While we didn't find an index and we didn't consider every node in that parent
            If ChildNodeAtIndexIsASection(treeNodeParent, index) Then ' Check if the child on position index is a Section.
                index += 1
            Else
                breakWhile = True
            End If
        End While
        Return index - 1
    End Function

    ''' <summary>
    ''' Checks whenever the node at index, that is a child of treeNodeParent, represents a Section.
    ''' </summary>
    ''' <param name="treeNodeParent">The parent node</param>
    ''' <param name="index">The index</param>
    ''' <returns>True if the child at index represents a Section, False otherwise</returns>
    Private Function ChildNodeAtIndexIsASection(treeNodeParent As TreeNode, index As Integer) As Boolean
        ' The index must be below the collection's count, which the caller's loop guarantees. A
        ' child whose Tag is Nothing counts as not a section.
        Dim child = If(treeNodeParent, TreeView1).Nodes(index)
        Return TypeOf child.Tag Is Section
    End Function

    ''' <summary>
    ''' Removes each deleted section's node. The null-conditional call skips ids that have no node
    ''' in the tree.
    ''' </summary>
    Public Sub SectionsDeleted(sectionIds As List(Of Integer), context As Context, refresh As Boolean) Implements IMainView.SectionsDeleted
        If InvokeRequired Then
            Invoke(Sub() SectionsDeleted(sectionIds, context, refresh))
            Return
        End If

        If refresh Then
            OnProgressStart(sectionIds.Count)
        End If

        Try
            For Each sectionId In sectionIds
                Dim node As TreeNode = Nothing
                Dim section As Section = Nothing
                GetSectionAndItsTreeNode(sectionId, section, node)
                node?.Remove()
                OnProgressStep("")
            Next

            If refresh Then
                RefreshView(context)
            End If
        Finally
            If refresh Then OnProgressEnd()
        End Try
    End Sub


    ''' <summary>
    ''' Walks every section and document in context.Data and updates only the display name of its
    ''' node. Progress is always shown here, sized to the combined section and document count.
    ''' </summary>
    Public Sub UpdateNames(context As Context) Implements IMainView.UpdateNames
        If InvokeRequired Then
            Invoke(Sub() UpdateNames(context))
            Return
        End If

        OnProgressStart(context.Data.Sections.Count + context.Data.Documents.Count)
        Try
            If context.Data.Sections IsNot Nothing AndAlso context.Data.Sections.Count > 0 Then
                For Each mysection In context.Data.Sections
                    Dim node As TreeNode = Nothing
                    Dim section As Section = Nothing
                    GetSectionAndItsTreeNode(mysection.Id, section, node)
                    UpdateOnlyNameForTreeNode(node, mysection, context)
                    OnProgressStep("")
                Next
            End If
            ' Sections are renamed before documents, and RefreshView runs once after both loops
            ' rather than once per node.
            If context.Data.Documents IsNot Nothing AndAlso context.Data.Documents.Count > 0 Then
                For Each document In context.Data.Documents
                    Dim node As TreeNode = Nothing
                    Dim doc As Document = Nothing
                    GetDocumentAndItsTreeNode(document.Id, doc, node)
                    UpdateOnlyNameForTreeNode(node, document, context)
                    OnProgressStep("")
                Next
            End If
            RefreshView(context)
        Finally
            OnProgressEnd()
        End Try

    End Sub

    Public Event UnlockCvdFileCmd As Action Implements IMainView.UnlockCvdFileCmd

    ''' <summary>
    ''' Mirrors the text of the status strip label.
    ''' </summary>
    Public Property StatusMsg As String Implements IMainView.StatusMsg
        Get
            Return ToolStripStatusLabel1.Text
        End Get
        Set(value As String)

            If InvokeRequired Then
                Invoke(Sub()
                           Me.StatusMsg = value
                       End Sub)
                Return
            End If
            ToolStripStatusLabel1.Text = value
            ' Forces an immediate repaint, so the text appears even while a long loop keeps the UI
            ' thread busy.
            StatusStrip1.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Maps directly onto the form's Enabled property, so disabling the view disables every control
    ''' on the form.
    ''' </summary>
    Public Property ViewEnabled As Boolean Implements IMainView.ViewEnabled
        Get
            Return Enabled
        End Get
        Set(value As Boolean)
            Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Public wrappers that let the caller drive the same progress bar the update handlers use.
    ''' </summary>
    Public Sub ProgressStart(count As Integer) Implements IMainView.ProgressStart
        OnProgressStart(count)
    End Sub

    Public Sub ProgressStep() Implements IMainView.ProgressStep
        OnProgressStep("")
    End Sub

    Public Sub ProgressEnd() Implements IMainView.ProgressEnd
        OnProgressEnd()
    End Sub

    Public Event SaveAdvancedAddSettingsCmd As IMainView.SaveAdvancedAddSettingsCmdEventHandler Implements IMainView.SaveAdvancedAddSettingsCmd
    Public Event ApplyAllAdvancedAddCmd As Action(Of Boolean) Implements IMainView.ApplyAllAdvancedAddCmd

    Public Event SortSections As EventHandler(Of Boolean) Implements IMainView.SortSections
    Public Event SortDocuments As EventHandler(Of Boolean) Implements IMainView.SortDocuments

    ''' <summary>
    ''' Backed by the _NoSave field; the property itself does nothing else on get or set.
    ''' </summary>
    Public Property NoSave As Boolean Implements IMainView.NoSave
        Get
            Return _NoSave
        End Get
        Set(value As Boolean)
            _NoSave = value
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the check state of the sort-sections toolbar button.
    ''' </summary>
    Public Property SortSectionsChecked As Boolean Implements IMainView.SortSectionsChecked
        Get
            Return swftsbSortSections.Checked
        End Get
        Set(value As Boolean)
            swftsbSortSections.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the check state of the sort-documents toolbar button.
    ''' </summary>
    Public Property SortDocumentsChecked As Boolean Implements IMainView.SortDocumentsChecked
        Get
            Return swftsbSortDocuments.Checked
        End Get
        Set(value As Boolean)
            swftsbSortDocuments.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Handles Ctrl+A, Delete, Shift range selection, Ctrl tracking and F5. Any exception is logged
    ''' rather than propagated to the tree view.
    ''' </summary>
    Private Sub TreeView1_KeyDown(sender As Object, e As KeyEventArgs) Handles TreeView1.KeyDown
        Try
            Dim treeNodeCollection As TreeNodeCollection = Nothing
            Dim selectedNode As TreeNode = TreeView1.SelectedNode
            If e.KeyCode = Keys.A AndAlso e.Control Then
                ' With nothing tagged selected, Ctrl+A highlights only the root nodes, not their
                ' descendants.
                If selectedNode Is Nothing OrElse selectedNode.Tag Is Nothing Then
                    For Each tn As TreeNode In TreeView1.Nodes
                        SeemSelect(tn)
                    Next
                    Return
                Else
                    Dim context = CType(TreeView1.Tag, Context)
                    ' For a document, every document that GetAllDocuments returns for its parent
                    ' is highlighted. Match finds each node by Id anywhere in the tree. Existing
                    ' highlights are kept, so selection only grows.
                    If TypeOf selectedNode.Tag Is Document Then
                        Dim docs As List(Of Document) = Nothing
                        CType(selectedNode.Tag, Document).GetParent(context).GetAllDocuments(context, docs)
                        docs.ForEach(Sub(d)
                                         Dim node = Match(TreeView1, Function(tn) TypeOf tn.Tag Is Document AndAlso CType(d, Document).Id = CType(tn.Tag, Document).Id)
                                         If node IsNot Nothing Then
                                             SeemSelect(node)
                                         End If
                                     End Sub)
                        Return
                    ElseIf TypeOf selectedNode.Tag Is Section Then
                        ' For a section, the children of its bundle are highlighted, again matched
                        ' by Id through a depth-first search.
                        CType(selectedNode.Tag, Section).GetBundle(context).GetChildren(context).ForEach(Sub(s)
                                                                                                             Dim node = Match(TreeView1, Function(tn) TypeOf tn.Tag Is Section AndAlso CType(s, Section).Id = CType(tn.Tag, Section).Id)
                                                                                                             If node IsNot Nothing Then
                                                                                                                 SeemSelect(node)
                                                                                                             End If
                                                                                                         End Sub)
                        Return
                    End If
                End If
            ElseIf e.KeyCode = Keys.Delete Then
                ' Delete does nothing unless at least one node is marked as selected.
                Dim selectedNodes = GetAllSelectedNodes()
                If selectedNodes Is Nothing OrElse selectedNodes.Count <= 0 Then
                    Return
                Else
                    DeleteSelectedNodes()
                End If
            ElseIf e.KeyCode = Keys.ShiftKey Then
                If selectedNode Is Nothing OrElse selectedNode.Tag Is Nothing Then
                    Return
                Else
                    ' The first Shift press records the anchor node; a later ShiftKey KeyDown with
                    ' a different selection selects the range between them. KeyUp clears the
                    ' anchor.
                    If _LastShiftSelectNode Is Nothing Then
                        _LastShiftSelectNode = selectedNode
                        Return
                    End If

                    ' Ranges only join nodes whose tags are the same runtime type.
                    If selectedNode Is _LastShiftSelectNode OrElse Not selectedNode.Tag.GetType().Equals(_LastShiftSelectNode.Tag.GetType()) Then
                        Return
                    End If

                    Dim lastShiftSelectNodeIndex = _LastShiftSelectNode.Index
                    Dim selectedNodeIndex = selectedNode.Index

                    ' The range is inclusive and ordered by index. For example, an anchor at index
                    ' 5 and a selection at index 2 select indexes 2 through 5.
                    Dim startingIndex = If(lastShiftSelectNodeIndex > selectedNodeIndex, selectedNodeIndex, lastShiftSelectNodeIndex)
                    Dim lastIndex = If(lastShiftSelectNodeIndex > selectedNodeIndex, lastShiftSelectNodeIndex, selectedNodeIndex)

                    Dim selectedNodeType = CType(selectedNode.Tag, Node)
                    Dim lastShiftSelectNodeType = CType(_LastShiftSelectNode.Tag, Node)

                    If TypeOf (selectedNodeType) Is Section AndAlso TypeOf (lastShiftSelectNodeType) Is Section Then
                        ' Section ranges are taken by index from the collection both nodes share,
                        ' the root collection of the tree for root sections.
                        If selectedNode.Parent Is _LastShiftSelectNode.Parent Then
                            treeNodeCollection = If(selectedNode.Parent Is Nothing, TreeView1.Nodes, selectedNode.Parent.Nodes)
                        End If

                    ElseIf TypeOf (selectedNodeType) Is Document AndAlso TypeOf (lastShiftSelectNodeType) Is Document Then
                        ' Documents must share the same parent node; otherwise the collection
                        ' stays Nothing and no range is selected.
                        Dim thisParent = CType(selectedNode.Parent, TreeNode)
                        Dim lastShiftSelectNodeParent = CType(_LastShiftSelectNode.Parent, TreeNode)

                        If thisParent Is lastShiftSelectNodeParent Then
                            treeNodeCollection = thisParent.Nodes
                        End If
                    End If

                    If treeNodeCollection Is Nothing Then Return

                    For i = startingIndex To lastIndex
                        ' Indexes past the end of the shared collection are skipped.
                        If (Not i >= treeNodeCollection.Count) Then
                            SeemSelect(treeNodeCollection(i))
                        End If
                    Next
                End If
            ElseIf e.KeyCode = Keys.ControlKey Then
                ' The Ctrl flag lets InitSelection add to the selection instead of replacing it.
                _IsControlKeyHolded = True
                Return
            ElseIf e.KeyCode = Keys.F5 Then
                RaiseEvent Displayed(True)
                Return
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Ends Shift range selection and Ctrl additive selection when their keys are released.
    ''' </summary>
    Private Sub TreeView1_KeyUp(sender As Object, e As KeyEventArgs) Handles TreeView1.KeyUp
        Try
            Select Case e.KeyCode
                Case Keys.ShiftKey
                    _LastShiftSelectNode = Nothing

                Case Keys.ControlKey
                    _IsControlKeyHolded = False
            End Select
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Applies a click-style selection. During a drag, or after a right-click selection, the call
    ''' is skipped; the right-click flag is one-shot and is reset here.
    ''' </summary>
    Private Sub InitSelection(aNode As TreeNode)
        If Dragging OrElse _RightSelect Then
            _RightSelect = False
            Return
        End If

        ' Without Ctrl held, every node in the tree is cleared first, so only aNode remains
        ' highlighted.
        If Not _IsControlKeyHolded Then
            CallRecursive(TreeView1, Sub(aTreeNode)
                                         SeemDeselect(aTreeNode)
                                     End Sub)
        End If

        SeemSelect(aNode)
    End Sub

    ''' <summary>
    ''' Marks a node as selected by colour. A RoyalBlue foreground is kept, so that marker survives
    ''' selection.
    ''' </summary>
    Private Sub SeemSelect(aTreeNode As TreeNode)
        aTreeNode.BackColor = SystemColors.Highlight
        If aTreeNode.ForeColor <> Color.RoyalBlue Then
            aTreeNode.ForeColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' A node counts as selected only with a Highlight background and a White or RoyalBlue
    ''' foreground, which matches exactly what SeemSelect produces.
    ''' </summary>
    Private Function IsSelected(aTreeNode As TreeNode) As Boolean
        Return aTreeNode.BackColor = SystemColors.Highlight AndAlso (aTreeNode.ForeColor = Color.White OrElse aTreeNode.ForeColor = Color.RoyalBlue)
    End Function

    ''' <summary>
    ''' Color.Empty makes the node fall back to the tree view's own colours. A RoyalBlue foreground
    ''' is again preserved.
    ''' </summary>
    Private Sub SeemDeselect(aTreeNode As TreeNode)
        aTreeNode.BackColor = New Color()
        If aTreeNode.ForeColor <> Color.RoyalBlue Then
            aTreeNode.ForeColor = New Color()
        End If
    End Sub

    ''' <summary>
    ''' Depth-first, pre-order search: each root node is tested, then its subtree is searched
    ''' through the TreeNode overload before moving on. The search stops at the first match and
    ''' returns Nothing when no node satisfies the predicate.
    ''' </summary>
    Private Function Match(aTreeView As TreeView, predicate As Func(Of TreeNode, Boolean)) As TreeNode
        Dim found As TreeNode = Nothing
        Dim currentNode As TreeNode
        Dim index As Integer = 0
        While found Is Nothing AndAlso index < aTreeView.Nodes.Count
            currentNode = aTreeView.Nodes(index)
            If predicate(currentNode) Then
                found = currentNode
            Else
                found = Match(currentNode, predicate)
                index += 1
            End If
        End While
        Return found
    End Function
End Class


End Namespace

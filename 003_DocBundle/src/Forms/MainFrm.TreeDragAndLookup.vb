' Lets the main form's tree view be reordered by dragging, accept files dropped from outside,
' scroll while dragging, show presenter progress and rebuild the tree from a data context. Drag
' handlers do not change data themselves: they check the source and target nodes and then raise
' MoveCmd or AddFilesCmd with the Node objects kept in each TreeNode's Tag. PopulateTreeView syncs
' the tree to a Context in a fixed order: remove, update, add sections, then add documents. The
' lookup helpers walk the tree recursively by Id. Progress callbacks marshal onto the UI thread
' with Invoke, so the presenter may raise them from a worker thread.
Imports DocBundle.Common
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.Data
Imports DocBundle.Forms.UserControls
Imports DocBundle.Utils
Imports DocBundle.View
Imports DocPublication

Namespace Forms
Partial Public Class MainFrm
    Inherits Form
    Implements IMainView

    ''' <summary>
    ''' Runs on every DragOver, so holding the cursor near an edge keeps scrolling. The band is 20
    ''' pixels at each edge: with Height 300, a cursor at Y 285 gives 305 &gt; 300 and sends the
    ''' message with 1, while Y 12 sends it with 0.
    ''' </summary>
    Private Sub DragScroll(sender As Object, e As DragEventArgs) Handles TreeView1.DragOver
        Dim p = TreeView1.PointToClient(Cursor.Position)
        If p.Y + 20.0F > TreeView1.Height Then
            SendMessage(TreeView1.Handle, &H115, 1, 1)
        ElseIf (p.Y < 20.0F) Then
            SendMessage(TreeView1.Handle, &H115, 0, 1)
        End If
    End Sub

    Private Property Dragging As Boolean
        Get
            Return _Dragging
        End Get
        Set(value As Boolean)
            _Dragging = value
        End Set
    End Property
#Region "Drag and drop handling methods"

    ''' <summary>
    ''' DoDragDrop does not return until the drop ends or is cancelled, so Dragging is True for the
    ''' whole drag. Selecting the node first makes it part of what GetAllSelectedNodes returns on
    ''' drop.
    ''' </summary>
    Private Sub TreeView1_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles TreeView1.ItemDrag
        Dragging = True
        If TypeOf e.Item Is TreeNode Then
            TreeView1.SelectedNode = CType(e.Item, TreeNode)
        End If
        DoDragDrop(e.Item, DragDropEffects.Copy)
        Dragging = False
    End Sub

    ''' <summary>
    ''' Always offers Copy, so files dragged in from outside the tree are accepted too.
    ''' </summary>
    Private Sub TreeView1_DragEnter(sender As Object, e As DragEventArgs) Handles TreeView1.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Three cases are handled. A drop on empty space moves the selected nodes with a Nothing
    ''' destination. A drop with no TreeNode in the data adds external files. Otherwise the selected
    ''' nodes move onto the target node. Any exception is logged rather than raised, and Dragging is
    ''' cleared in every case.
    ''' </summary>
    Private Sub TreeView1_DragDrop(sender As Object, e As DragEventArgs) Handles TreeView1.DragDrop
        Try
            Dim pt As Point = TreeView1.PointToClient(New Point(e.X, e.Y))
            Dim targetNode As TreeNode = TreeView1.GetNodeAt(pt)
            ' GetData returns Nothing when the drag did not start in this tree, for example for
            ' files from outside, and that Nothing is what tells the external-file case apart.
            Dim draggedNode = CType(e.Data.GetData(GetType(TreeNode)), TreeNode)
            If targetNode Is Nothing Then
                If draggedNode Is Nothing Then
                    Exit Sub
                End If
                Dim draggedObject = CType(draggedNode.Tag, Node)
                ' A generated section, or a child of an auto-grouping section, may not be moved to
                ' the root.
                If TypeOf draggedObject Is Section AndAlso Not IsNotAGeneratedSectionAndNotAChildOfAutoGroupingSection(draggedObject) Then
                    Exit Sub
                End If
                Dim list = GetAllSelectedNodes()
                If list Is Nothing OrElse list.Count <= 0 Then
                    Exit Sub
                End If
                ' The move includes every selected node, not just the one under the cursor.
                RaiseEvent MoveCmd(list.Select(Function(n) CType(n.Tag, Node)).ToList, Nothing, False)
                Exit Sub
            End If
            If draggedNode Is Nothing Then
                'Add files coming from the outside
                If targetNode Is Nothing OrElse Not IsNotAGeneratedSectionAndNotAChildOfAutoGroupingSection(CType(targetNode.Tag, Node)) Then
                    Exit Sub
                End If
                Dim files = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
                RaiseEvent AddFilesCmd(files, CType(targetNode.Tag, Section).Id)
                ' Passing Nothing as the dragged node makes SelectLast select the target's last
                ' child.
                SelectLast(targetNode, Nothing)
                Exit Sub
            End If
            Dim destinationObject = CType(targetNode.Tag, Node)
            Dim sourceObjectToMove = CType(draggedNode.Tag, Node)
            ' Dropping a node onto itself does nothing.
            If destinationObject Is sourceObjectToMove Then
                Exit Sub
            End If
            ' The target must be a plain section, or a document whose parent node is a plain
            ' section.
            If IsNotAGeneratedSectionAndNotAChildOfAutoGroupingSection(destinationObject) OrElse
               IsADocumentOfNotAGeneratedSectionAndNotAChildOfAutoGroupingSection(destinationObject, targetNode) Then
                ' A target node showing image index 21 is refused.
                If targetNode.ImageIndex = 21 Then
                    Exit Sub
                End If
                If TypeOf sourceObjectToMove Is Section AndAlso Not IsNotAGeneratedSectionAndNotAChildOfAutoGroupingSection(sourceObjectToMove) Then
                    Exit Sub
                End If
                If TypeOf destinationObject Is Section Then
                    Dim section = CType(destinationObject, Section)
                    If section.IsGenerated AndAlso Not section.IsGeneratedChildOfAutoGroupingSection Then
                        Exit Sub
                    End If
                End If
                Dim list = GetAllSelectedNodes()
                If list Is Nothing OrElse list.Count <= 0 Then
                    Exit Sub
                End If
                RaiseEvent MoveCmd(list.Select(Function(n) CType(n.Tag, Node)).ToList, destinationObject, False)
                TreeView1.SelectedNode = targetNode
                Exit Sub
            End If
        Catch ex As Exception
            Dim Log As FormLogger = FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault)
            Log.Log(Me, ex)
        Finally
            Dragging = False
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the section is a generated child of an auto-grouping section.
    ''' </summary>
    Private Function IsAutoGrouping(target As Section) As Boolean
        Return target.IsGeneratedChildOfAutoGroupingSection
    End Function

#End Region

#Region "Utilities for DragDrop"

    ''' <summary>
    ''' True only for a Section that is not generated and not a generated child of an auto-grouping
    ''' section. Any Document or other Node gives False.
    ''' </summary>
    Private Function IsNotAGeneratedSectionAndNotAChildOfAutoGroupingSection(node As Node) As Boolean
        Return TypeOf node Is Section AndAlso Not CType(node, Section).IsGenerated AndAlso Not CType(node, Section).IsGeneratedChildOfAutoGroupingSection
    End Function

    ''' <summary>
    ''' Tests the document's parent TreeNode, so treeNode must be the node holding the document and
    ''' must have a parent.
    ''' </summary>
    Private Function IsADocumentOfNotAGeneratedSectionAndNotAChildOfAutoGroupingSection(node As Node, treeNode As TreeNode) As Boolean
        Return TypeOf node Is Document AndAlso IsNotAGeneratedSectionAndNotAChildOfAutoGroupingSection(CType(treeNode.Parent.Tag, Node))
    End Function

    ''' <summary>
    ''' AndAlso binds tighter than OrElse, so the first branch runs when draggedNode is Nothing, or
    ''' when a document was dropped on a section. Both select the target's last child. A section
    ''' dropped on a section selects the next root node after the target, and every other case
    ''' selects the target's next sibling.
    ''' </summary>
    Private Sub SelectLast(targetNode As TreeNode, draggedNode As TreeNode)
        If draggedNode Is Nothing OrElse TypeOf targetNode.Tag Is Section AndAlso TypeOf draggedNode.Tag Is Document Then
            TreeView1.SelectedNode = targetNode.Nodes(targetNode.Nodes.Count - 1)
        ElseIf TypeOf targetNode.Tag Is Section AndAlso TypeOf draggedNode.Tag Is Section Then
            TreeView1.SelectedNode = TreeView1.Nodes(targetNode.Index + 1)
        Else
            TreeView1.SelectedNode = targetNode.Parent.Nodes(targetNode.Index + 1)
        End If
    End Sub

#End Region

#Region "Presenter and Form"

    ''' <summary>
    ''' The delegates are kept in fields because RemoveHandler must receive the same delegate
    ''' instance that AddHandler attached.
    ''' </summary>
    Private Sub DefinePrensterDelegates()
        _dProgressStart = AddressOf OnProgressStart
        _dProgressEnd = AddressOf OnProgressEnd
        _dProgressStep = AddressOf OnProgressStep
    End Sub

    ''' <summary>
    ''' Does nothing until a presenter is set, and calling it twice would attach each handler twice.
    ''' </summary>
    Private Sub AddPresenterHandlers()
        If presenter Is Nothing Then
            Exit Sub
        End If
        AddHandler presenter.ProgressStart, _dProgressStart
        AddHandler presenter.ProgressEnd, _dProgressEnd
        AddHandler presenter.ProgressStep, _dProgressStep
        AddHandler presenter.Enable, _dEnable
    End Sub

    Private Sub RemovePresenterHandlers()
        If presenter Is Nothing Then
            Exit Sub
        End If
        RemoveHandler presenter.ProgressStart, _dProgressStart
        RemoveHandler presenter.ProgressEnd, _dProgressEnd
        RemoveHandler presenter.ProgressStep, _dProgressStep
        RemoveHandler presenter.Enable, _dEnable
    End Sub

    ''' <summary>
    ''' Invoke runs the body on the UI thread and waits for it. The bar starts at whatever Value it
    ''' already has.
    ''' </summary>
    Private Sub OnProgressStart(maximum As Integer)
        Invoke(Sub()
                   ProgressBar1.Show()
                   ProgressBar1.Minimum = 0
                   ProgressBar1.Maximum = maximum
               End Sub)
    End Sub

    ''' <summary>
    ''' Steps by one and wraps to Minimum when the Maximum is reached. With Maximum 10 and Value 9,
    ''' the value 10 is set and then reset to 0. With Value 3, it is set to 5 and then back to 4.
    ''' </summary>
    Private Sub OnProgressStep(Optional description As String = "")
        Invoke(Sub()
                   Dim value = ProgressBar1.Value + 1
                   If value >= ProgressBar1.Maximum Then
                       value = ProgressBar1.Maximum
                       ProgressBar1.Value = value
                       ProgressBar1.Value = ProgressBar1.Minimum
                       value = ProgressBar1.Value
                   Else
                       ProgressBar1.Value = value + 1
                   End If
                   ProgressBar1.Value = value
               End Sub)
    End Sub

    ''' <summary>
    ''' Hides the bar and stops any marquee animation, without resetting Value.
    ''' </summary>
    Private Sub OnProgressEnd()
        Invoke(Sub()
                   ProgressBar1.Hide()
                   ProgressBar1.MarqueeAnimationSpeed = 0
               End Sub)
    End Sub
    ''' <summary>
    ''' Called through Invoke, so it may come from the presenter's thread.
    ''' </summary>
    Private Sub OnEnable(FormEnable As Boolean)
        Invoke(Sub()
                   ' Each sort button needs the form enabled and the bundle file there and locked.
                   swftsbSortSections.Enabled = FormEnable AndAlso Not _NoSave AndAlso EdmFileId > 0
                   swftsbSortDocuments.Enabled = FormEnable AndAlso Not _NoSave AndAlso EdmFileId > 0
               End Sub)
    End Sub

#End Region

#Region "Other"

#End Region


#Region "TreeView Operations"


    ''' <summary>
    ''' Expand/collapse handling is off during the rebuild and is turned back on in Finally, even
    ''' when an exception is rethrown. The progress maximum is the document count plus the section
    ''' count plus 2.
    ''' </summary>
    Private Sub PopulateTreeView(mBundle As Bundle, context As Context)
        Try
            _handleExpandCollapseEvent = False
            If mBundle Is Nothing Then
                Throw New ArgumentNullException(NameOf(mBundle))
            End If
            OnProgressStart(context.Data.Documents.Count + context.Data.Sections.Count + 2)
            Dim sectionToDelete = New List(Of Section)()
            Dim documentsToDelete = New List(Of Document)()
            ' Deletions run first, so the later lookups no longer find removed nodes.
            GetNodesToDelete(context, TreeView1.Nodes, sectionToDelete, documentsToDelete)
            Dim sectionsDeletedId = sectionToDelete.Select(Function(s) s.Id).ToList
            Dim docsDeletedId = documentsToDelete.Select(Function(s) s.Id).ToList
            SectionsDeleted(sectionsDeletedId, context, False)
            DocumentsDeleted(docsDeletedId, context, False)

            ' The query is lazy and runs at the Select and ToList on the next line, after the
            ' deletions have been applied.
            Dim sectionsAlreadyPresent = From section In context.Data.Sections Where Not GetSectionFromTreeView(section.Id) Is Nothing
            Dim sectionUpdatedId = sectionsAlreadyPresent.Select(Function(s) s.Id).ToList
            SectionsUpdated(sectionUpdatedId, context, True)

            Dim documentsAlreadyPresent = From document In context.Data.Documents Where Not GetDocumentFromTreeView(document.Id) Is Nothing
            Dim docsUpadatedId = documentsAlreadyPresent.Select(Function(s) s.Id).ToList
            DocumentsUpdated(docsUpadatedId, context, True)

            ' Sections are added before documents, so the document pass works on a tree that
            ' already holds the new sections.
            Dim sectionsToAdd = (From section In context.Data.Sections Where GetSectionFromTreeView(section.Id) Is Nothing).ToList
            SectionsAdded(sectionsToAdd, context, False)

            Dim documentsToAdd = (From document In context.Data.Documents Where GetDocumentFromTreeView(document.Id) Is Nothing).ToList
            DocumentsAdded(documentsToAdd, context, True)

            ' The context is stored on the tree only when the whole sync succeeds.
            TreeView1.Tag = context

        Catch
            Throw
        Finally
            _handleExpandCollapseEvent = True
            OnProgressEnd()
        End Try

    End Sub
    ''' <summary>
    ''' Walks the entire tree depth first and collects each Document or Section whose Id is absent
    ''' from the context, including nodes under an already collected section. Tags of other types
    ''' add nothing.
    ''' </summary>
    Private Shared Sub GetNodesToDelete(context As Context, treeNodes As TreeNodeCollection, ByRef sectionsToDelete As List(Of Section), ByRef documentsToDelete As List(Of Document))
        For Each treeNode As TreeNode In treeNodes
            Dim node As Node = CType(treeNode.Tag, Node)
            If TypeOf node Is Document AndAlso Not context.Data.Documents.Any(Function(d) d.Id = node.Id) Then
                documentsToDelete.Add(CType(node, Document))
            Else
                If TypeOf node Is Section AndAlso Not context.Data.Sections.Any(Function(s) s.Id = node.Id) Then
                    sectionsToDelete.Add(CType(node, Section))
                End If
            End If
            GetNodesToDelete(context, treeNode.Nodes, sectionsToDelete, documentsToDelete)
        Next
    End Sub
    ''' <summary>
    ''' Scans only root nodes and stops at the first generated section that is not advanced-add. The
    ''' cast requires every root node's Tag to be a Section, and an empty tree returns False.
    ''' </summary>
    Private Function GeneratedSectionExists() As Boolean
        Dim count = TreeView1.Nodes.Count
        Dim index = 0
        Dim found = False
        Dim section As Section
        While Not found AndAlso index < count
            section = CType(TreeView1.Nodes(index).Tag, Section)
            found = section.IsGenerated AndAlso Not section.IsAdvancedAddSettings
            index += 1
        End While
        Return found
    End Function
    ''' <summary>
    ''' Same root-only scan as GeneratedSectionExists, but it matches generated sections that are
    ''' advanced-add.
    ''' </summary>
    Private Function AdvancedAddSectionExists() As Boolean
        Dim count = TreeView1.Nodes.Count
        Dim index = 0
        Dim found = False
        Dim section As Section
        While Not found AndAlso index < count
            section = CType(TreeView1.Nodes(index).Tag, Section)
            found = section.IsGenerated AndAlso section.IsAdvancedAddSettings
            index += 1
        End While
        Return found
    End Function
    ''' <summary>
    ''' Returns Nothing when no section in the tree has that Id.
    ''' </summary>
    Private Function GetSectionFromTreeView(sectionId As Integer) As Section
        Dim sec As Section = Nothing
        GetSectionFromTreeView(sectionId, TreeView1.Nodes, sec)
        Return sec
    End Function
    ''' <summary>
    ''' Depth first in tree order. Return ends only the current level, and the out value is set only
    ''' on a match.
    ''' </summary>
    Private Shared Sub GetSectionFromTreeView(sectionId As Integer, treeNodes As TreeNodeCollection, ByRef outSection As Section)
        For Each treeNode As TreeNode In treeNodes
            Dim section = TryCast(treeNode.Tag, Section)
            If Not section Is Nothing AndAlso section.Id = sectionId Then
                outSection = section
                Return
            End If
            If treeNode.Nodes.Count > 0 Then
                GetSectionFromTreeView(sectionId, treeNode.Nodes, outSection)
            End If
        Next
    End Sub
    ''' <summary>
    ''' An Id of 0 returns at once and leaves the caller's section and treeNode untouched.
    ''' </summary>
    Private Sub GetSectionAndItsTreeNode(sectionId As Integer, ByRef section As Section, ByRef treeNode As TreeNode)
        If sectionId = 0 Then
            Exit Sub
        End If
        GetSectionAndItsTreeNode(sectionId, section, treeNode, TreeView1.Nodes)
    End Sub
    Private Sub GetSectionAndItsTreeNode(sectionId As Integer, ByRef section As Section, ByRef treeNode As TreeNode, ByRef treeNodes As TreeNodeCollection)
        If sectionId = 0 Then
            Exit Sub
        End If
        Dim count = treeNodes.Count
        Dim index = 0
        Dim found = False
        While Not found AndAlso index < count
            ' Both ByRef values are overwritten on each pass. A node whose Tag is not a Section
            ' ends the search of this collection at once, leaving treeNode set and section
            ' Nothing, and the caller's check on the line after its recursive call reads that as
            ' not found.
            treeNode = treeNodes(index)
            section = TryCast(treeNode.Tag, Section)
            If section Is Nothing Then
                Exit Sub
            End If
            found = section.Id = sectionId
            If Not found Then
                ' The recursive call reuses the same ByRef variables. An empty child collection
                ' finds nothing and sets both to Nothing, so found stays False.
                GetSectionAndItsTreeNode(sectionId, section, treeNode, treeNode.Nodes)
                found = Not (section Is Nothing OrElse treeNode Is Nothing)
            End If
            index += 1
        End While
        If found = False Then
            treeNode = Nothing
            section = Nothing
        End If
    End Sub
    Private Sub GetDocumentAndItsTreeNode(documentId As Integer, ByRef document As Document, ByRef treeNode As TreeNode, ByRef treeNodes As TreeNodeCollection)
        If documentId = 0 Then
            Exit Sub
        End If
        Dim count = treeNodes.Count
        Dim index = 0
        Dim found = False
        ' Unlike the section search, nodes that are not documents are skipped and searched into
        ' rather than ending the scan.
        While Not found AndAlso index < count
            treeNode = treeNodes(index)
            document = TryCast(treeNode.Tag, Document)
            found = (document IsNot Nothing AndAlso document.Id = documentId)
            If Not found Then
                GetDocumentAndItsTreeNode(documentId, document, treeNode, treeNode.Nodes)
                found = (Not document Is Nothing AndAlso Not treeNode Is Nothing)
            End If
            index += 1
        End While
        If found = False Then
            treeNode = Nothing
            document = Nothing
        End If
    End Sub
    Private Sub GetDocumentAndItsTreeNode(documentId As Integer, ByRef document As Document, ByRef treeNode As TreeNode)
        GetDocumentAndItsTreeNode(documentId, document, treeNode, TreeView1.Nodes)
    End Sub
    ''' <summary>
    ''' Returns Nothing when no document in the tree has that Id.
    ''' </summary>
    Private Function GetDocumentFromTreeView(documentId As Integer) As Document
        Dim doc As Document = Nothing
        GetDocumentFromTreeView(documentId, TreeView1.Nodes, doc)
        Return doc
    End Function
    Private Sub GetDocumentFromTreeView(documentId As Integer, treeNodes As TreeNodeCollection, ByRef outDocument As Document)
        For Each treeNode As TreeNode In treeNodes
            Dim document = TryCast(treeNode.Tag, Document)
            If Not document Is Nothing AndAlso document.Id = documentId Then
                outDocument = document
                Return
            End If
            If treeNode.Nodes.Count > 0 Then
                GetDocumentFromTreeView(documentId, treeNode.Nodes, outDocument)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only the text changes, plus the colour for documents. A Tag that is neither a Section nor a
    ''' Document ends up with empty text. The text is assigned only when it differs from the current
    ''' text.
    ''' </summary>
    Private Sub UpdateOnlyNameForTreeNode(treeNode As TreeNode, node As Node, context As Context)
        Dim name = String.Empty
        If TypeOf node Is Section Then
            name = CType(node, Section).GetName(context, False)
        Else
            If TypeOf node Is Document Then
                name = CType(node, Document).GetName(context, True, False)
                ColorNode(treeNode, node)
            End If
        End If
        If Not treeNode.Text.Equals(name) Then
            treeNode.Text = name
        End If
    End Sub

#End Region

End Class
End Namespace

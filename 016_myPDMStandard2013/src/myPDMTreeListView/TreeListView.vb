' Wraps a ListView so the same rows can be shown either as an indented tree or as a flat, sortable
' list. The tree lives in the rows themselves. IndentCount gives each row's depth, and
' StateImageIndex gives its node state: 0 collapsed, 1 expanded, 2 leaf. A collapsed row keeps its
' hidden descendants in Tag as a List(Of ListViewItem). Clicks on a row's state image, or calls to
' ExpandNode and CollapseNode, move rows in and out of the ListView while the optional progress
' bar tracks them. Setting mcListType runs ChangeListType, which converts all rows between the two
' modes, and most ListView events are re-raised unchanged to the host.
Imports System.ComponentModel

Namespace myPDMTreeListView
''' <summary>
''' Tag means different things in each mode. In tree mode it holds a collapsed row's child list or
''' Nothing; in list mode it holds the row's saved indent as an Integer. Rows added from outside
''' must follow the same rule.
''' </summary>
Public Class TreeListView


    ''' <summary>
    ''' Sorts rows descending by the text of one column, using String.Compare with its arguments
    ''' swapped. For example, "A" and "B" give Compare("B", "A") &gt; 0, so "B" comes first.
    ''' </summary>
    Class ListViewItemComparerDown
        Implements IComparer
        Private inCol As Int32

        Public Sub New()
            inCol = 0
        End Sub

        Public Sub New(ByVal column As Int32)
            inCol = column
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Try
                Dim oItemX As String = CType(x, ListViewItem).SubItems(inCol).Text
                Dim oItemY As String = CType(y, ListViewItem).SubItems(inCol).Text
                ' Two empty texts give 0. A missing column, or an argument that is not a
                ' ListViewItem, lands in the Catch and also counts as equal.
                If oItemX & oItemY = "" Then Return 0
                Return String.Compare(oItemY, oItemX)
            Catch ex As Exception
                Return 0
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Ascending counterpart of ListViewItemComparerDown, with the same column selection and the
    ''' same treatment of errors as equal.
    ''' </summary>
    Class ListViewItemComparerUp
        Implements IComparer
        Private inCol As Int32

        Public Sub New()
            inCol = 0
        End Sub

        Public Sub New(ByVal column As Int32)
            inCol = column
        End Sub

        ' Verwendet von ColumnClick zur sortierung auf oder absteigend
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Try
                Dim oItemX As String = CType(x, ListViewItem).SubItems(inCol).Text
                Dim oItemY As String = CType(y, ListViewItem).SubItems(inCol).Text
                Return String.Compare(oItemX, oItemY)
            Catch ex As Exception
                Return 0
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Only two distinct values exist, Tree = 0 and List = 1, and every other member is an alias.
    ''' Changing mcListType from Details to Standard is therefore no change and runs no conversion.
    ''' </summary>
    Enum e_ListType As Short
        Tree = 0
        List = 1
        ' The flat result lists of 022 and 023.
        swVaultResult = List
        DocumentManagment = List
        ' Names the tools' forms use.
        Tree_ListView = Tree
        Details = List
        Standard = List
        None = Tree
        ' The bill of materials of 017: its members as a tree.
        Members = Tree
    End Enum

    ''' <summary>
    ''' Optional. Every method checks it for Nothing, shows it while rows move and then restores the
    ''' visibility it had before.
    ''' </summary>
    Private oProgressBar As System.Windows.Forms.ProgressBar

    Private inListType As e_ListType = e_ListType.Tree

    Private blAutoSort As Boolean = True

    ''' <summary>
    ''' Converts the rows in place between the two modes. It is called from the mcListType setter
    ''' after inListType already holds the new value. Errors are swallowed, so a failure can leave
    ''' the rows half converted.
    ''' </summary>
    Private Sub ChangeListType()
        Try
            Select Case inListType
                Case e_ListType.Tree
                    swflvListView.StateImageList = swfilSpecifics
                    ' With AutoSort on, tree mode makes the headers unclickable, since a sort
                    ' would reorder rows and separate children from their parents.
                    If blAutoSort Then
                        swflvListView.HeaderStyle = ColumnHeaderStyle.Nonclickable
                    Else
                        swflvListView.HeaderStyle = ColumnHeaderStyle.Clickable
                    End If

                    Dim oListViewItem As ListViewItem
                    For i As Integer = 0 To swflvListView.Items.Count - 1
                        oListViewItem = swflvListView.Items(i)
                        ' The indent comes back from the Tag that list mode stored. A row with no
                        ' Tag, such as one added while in list mode, gets CInt(Nothing) = 0 and
                        ' lands at the top level.
                        oListViewItem.IndentCount = CInt(oListViewItem.Tag)
                        ' Every row comes back expanded or leaf. A row is marked expanded (1) when
                        ' the next row is deeper, otherwise leaf (2); for example, saved indents
                        ' 0, 1, 1, 0 give states 1, 2, 2, 2.
                        If i < swflvListView.Items.Count - 1 Then
                            If CInt(swflvListView.Items(i + 1).Tag) > CInt(oListViewItem.Tag) Then
                                oListViewItem.StateImageIndex = 1
                            Else
                                oListViewItem.StateImageIndex = 2
                            End If
                        Else
                            oListViewItem.StateImageIndex = 2
                        End If
                        ' Cleared so that Tag can later hold a child list when the node is
                        ' collapsed.
                        oListViewItem.Tag = Nothing
                    Next

                Case e_ListType.List
                    Dim oListViewItem As ListViewItem
                    Dim j As Integer = 0
                    ' A While loop rather than For, because ExpandNode inserts rows after j and
                    ' Items.Count grows during the loop. The inserted rows are visited too, so
                    ' collapsed nodes nested inside them also open.
                    Do While j < swflvListView.Items.Count
                        oListViewItem = swflvListView.Items(j)
                        If oListViewItem.StateImageIndex = 0 Then ExpandNode(oListViewItem)
                        j += 1
                    Loop
                    For Each oListViewItem In swflvListView.Items
                        ' The indent is parked in Tag so Tree mode can restore it. Collapsed
                        ' nodes were opened above, so no child list in Tag is lost here.
                        oListViewItem.Tag = oListViewItem.IndentCount
                        oListViewItem.IndentCount = 0
                        oListViewItem.StateImageIndex = 2
                    Next
                    ' With no state image list, the state indices set above show nothing. The
                    ' headers become clickable so the flat list can be sorted whatever AutoSort
                    ' says.
                    swflvListView.StateImageList = Nothing
                    swflvListView.HeaderStyle = ColumnHeaderStyle.Clickable
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Public Event mcListView_SelectedIndexChanged(ByVal sender As Object, e As System.EventArgs)
    Public Event mcListView_ColumnClick(ByVal sender As Object, e As System.Windows.Forms.ColumnClickEventArgs)
    Public Event mcListView_ColumnReordered(ByVal sender As Object, e As System.Windows.Forms.ColumnReorderedEventArgs)
    Public Event mcListView_KeyDown(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs)
    Public Event mcListView_MouseWheel(ByVal sender As Object, e As System.Windows.Forms.MouseEventArgs)
    Public Event mcListView_MouseCaptureChanged(ByVal sender As Object, e As System.EventArgs)
    Public Event mcListView_MouseClick(ByVal sender As Object, e As System.Windows.Forms.MouseEventArgs)
    Public Event mcListView_Click(ByVal sender As Object, e As System.EventArgs)
    Public Event mcListView_DoubleClick(ByVal sender As Object, e As System.EventArgs)
    Public Event mcListView_MouseDown(ByVal sender As Object, e As System.Windows.Forms.MouseEventArgs)
    Public Event mcListView_MouseMove(ByVal sender As Object, e As System.Windows.Forms.MouseEventArgs)

    ''' <summary>
    ''' With AutoSort on, each click flips the direction based on the current Sorting value.
    ''' Ascending installs the descending comparer, and anything else installs the ascending one;
    ''' the comparer alone decides the order. The host event is raised whether or not a sort ran.
    ''' </summary>
    Private Sub swflvListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvListView.ColumnClick
        Try
            If blAutoSort Then
                Me.ParentForm.Cursor = Cursors.WaitCursor
                ' DoEvents lets the wait cursor appear before the sort starts.
                Application.DoEvents()
                If swflvListView.Sorting = SortOrder.Ascending Then
                    swflvListView.ListViewItemSorter = New ListViewItemComparerDown(e.Column)
                    swflvListView.Sorting = SortOrder.Descending
                Else
                    swflvListView.ListViewItemSorter = New ListViewItemComparerUp(e.Column)
                    swflvListView.Sorting = SortOrder.Ascending
                End If
                Me.ParentForm.Cursor = Cursors.Default
            End If

            RaiseEvent mcListView_ColumnClick(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Expands or collapses a node when the click lands on its state image. The host's MouseClick
    ''' is raised first, even in group view, where no toggling is done. A click below the last row
    ''' finds no item, and the resulting exception is swallowed.
    ''' </summary>
    Private Sub swflvListView_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles swflvListView.MouseClick
        Try
            RaiseEvent mcListView_MouseClick(sender, e)
            If swflvListView.ShowGroups Then
                Exit Sub
            End If

            Dim oParentItem As ListViewItem = swflvListView.GetItemAt(e.X, e.Y)
            ' Only the 16-pixel band at the row's own depth counts. For IndentCount 2 the click
            ' must satisfy 32 < X < 48; clicks on the text leave the node unchanged.
            If e.X <= oParentItem.IndentCount * 16 OrElse e.X >= ((oParentItem.IndentCount + 1) * 16) Then
                Exit Sub
            End If

            Dim oListItem As ListViewItem = oParentItem
            Dim inLevel As Integer = oParentItem.IndentCount
            Dim mcList As New List(Of ListViewItem)
            Dim mcCollection As New Collection
            Dim i As Integer = 0
            Dim blSelectedIndexChanged As Boolean = False

            If Not mcProgressBar Is Nothing Then
                ' Despite its name, this holds the progress bar's visibility from before the click
                ' so it can be restored below.
                blSelectedIndexChanged = mcProgressBar.Visible
                mcProgressBar.Visible = True
            End If


            Select Case oParentItem.StateImageIndex
                Case 0
                    oParentItem.StateImageIndex = 1
                    mcList = CType(oParentItem.Tag, List(Of ListViewItem))
                    If Not mcProgressBar Is Nothing Then
                        mcProgressBar.Value = 0
                        mcProgressBar.Maximum = mcList.Count
                    End If
                    For Each oListItem In mcList
                        i += 1
                        ' Children are inserted one after another directly below the parent, in
                        ' list order. A parent at index 5 with three stored rows gets them at 6, 7
                        ' and 8.
                        swflvListView.Items.Insert(oParentItem.Index + i, oListItem)
                        If Not mcProgressBar Is Nothing Then
                            mcProgressBar.Value = i
                            mcProgressBar.Refresh()
                        End If
                    Next
                    oParentItem.Tag = Nothing

                Case 1
                    ' The last row has nothing below it to hide, so it stays marked expanded.
                    If oListItem.Index = swflvListView.Items.Count - 1 Then Exit Select

                    oParentItem.StateImageIndex = 0
                    Do
                        ' Collects the following rows until one is no deeper than the parent. For
                        ' example, a parent at depth 1 followed by depths 2, 3, 1 collects the
                        ' first two. Unlike CollapseNode, this does not collapse deeper expanded
                        ' nodes first; it stores them as they are.
                        oListItem = swflvListView.Items(oListItem.Index + 1)
                        If oListItem.IndentCount <= inLevel Then
                            Exit Do
                        Else
                            mcCollection.Add(oListItem)
                        End If
                        If oListItem.Index = swflvListView.Items.Count - 1 Then Exit Do
                    Loop
                    If Not mcProgressBar Is Nothing Then
                        mcProgressBar.Value = 0
                        mcProgressBar.Maximum = mcCollection.Count
                    End If
                    ' Collection is 1-based, so i starts at 1 and doubles as the progress value.
                    ' Clones are stored and the originals removed, so the next expand inserts the
                    ' copies.
                    For i = 1 To mcCollection.Count
                        oListItem = CType(mcCollection.Item(i), ListViewItem)
                        mcList.Add(CType(oListItem.Clone, ListViewItem))
                        oListItem.Remove()
                        If Not mcProgressBar Is Nothing Then
                            mcProgressBar.Value = i
                            mcProgressBar.Refresh()
                        End If
                    Next
                    oParentItem.Tag = mcList

                ' Leaf rows have no children, so nothing happens.
                Case 2

            End Select

            If Not mcProgressBar Is Nothing Then
                mcProgressBar.Visible = blSelectedIndexChanged
                mcProgressBar.Value = 0
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Exposes the inner ListView. The Handles clauses follow this field, so assigning another
    ''' ListView moves the forwarded events to it.
    ''' </summary>
    <Bindable(True)>
    Public Property mcListTreeView() As System.Windows.Forms.ListView
        Get
            Return swflvListView
        End Get
        Set(ByVal Value As System.Windows.Forms.ListView)
            swflvListView = Value
        End Set
    End Property

    ''' <summary>
    ''' Expands a collapsed node, then recursively expands each inserted child whose ImageIndex (not
    ''' StateImageIndex) is 1. Rows not marked collapsed are left alone. A collapsed row with no
    ''' stored list only has its state flipped to expanded. Each nested call saves and restores the
    ''' progress bar, so the outermost call puts back the original visibility.
    ''' </summary>
    Public Sub ExpandNode(ByRef oParentItem As ListViewItem)
        Dim oListItem As ListViewItem
        Dim inLevel As Integer
        Dim mcList As New List(Of ListViewItem)
        Dim mcCollection As New Collection
        Dim i As Integer = 0
        Dim blSelectedIndexChanged As Boolean = False

        oListItem = oParentItem
        inLevel = oParentItem.IndentCount

        Try
            If Not mcProgressBar Is Nothing Then
                blSelectedIndexChanged = mcProgressBar.Visible
                mcProgressBar.Visible = True
            End If

            If oParentItem.StateImageIndex = 0 Then
                oParentItem.StateImageIndex = 1
                mcList = CType(oParentItem.Tag, List(Of ListViewItem))
                If mcList Is Nothing Then
                    Exit Sub
                End If
                If Not mcProgressBar Is Nothing Then
                    mcProgressBar.Value = 0
                    mcProgressBar.Maximum = mcList.Count
                End If
                For Each oListItem In mcList
                    i += 1
                    swflvListView.Items.Insert(oParentItem.Index + i, oListItem)
                    If Not mcProgressBar Is Nothing Then
                        mcProgressBar.Value = i
                        mcProgressBar.Refresh()
                    End If
                Next

                ' Children are expanded only after all of them are inserted. This way each child's
                ' Index is final, and its own rows go directly below it.
                If Not mcList Is Nothing Then
                    For Each oListItem In mcList
                        If oListItem.ImageIndex = 1 Then
                            ExpandNode(oListItem)
                        End If
                    Next
                End If
                oParentItem.Tag = Nothing

            End If
        Catch ex As Exception

        Finally
            If Not mcProgressBar Is Nothing Then
                mcProgressBar.Visible = blSelectedIndexChanged
                mcProgressBar.Value = 0
            End If
        End Try
    End Sub

    <Bindable(True)>
    Public Property mcProgressBar() As System.Windows.Forms.ProgressBar
        Get
            Return oProgressBar
        End Get
        Set(ByVal Value As System.Windows.Forms.ProgressBar)
            oProgressBar = Value
        End Set
    End Property

    ''' <summary>
    ''' Expands one collapsed node by a single level, without recursion. Unlike ExpandNode it has no
    ''' error handling, so a collapsed row with no list in Tag throws to the caller.
    ''' </summary>
    Public Sub ExpandFirstLevel(ByRef oParentItem As ListViewItem)
        Dim oListItem As ListViewItem
        Dim inLevel As Integer
        Dim mcList As New List(Of ListViewItem)
        Dim mcCollection As New Collection
        Dim i As Integer = 0
        Dim blSelectedIndexChanged As Boolean = False

        oListItem = oParentItem
        inLevel = oParentItem.IndentCount

        If Not mcProgressBar Is Nothing Then
            blSelectedIndexChanged = mcProgressBar.Visible
            mcProgressBar.Visible = True
        End If

        If oParentItem.StateImageIndex = 0 Then
            oParentItem.StateImageIndex = 1
            mcList = CType(oParentItem.Tag, List(Of ListViewItem))

            If Not mcProgressBar Is Nothing Then
                mcProgressBar.Value = 0
                mcProgressBar.Maximum = mcList.Count
            End If

            For Each oListItem In mcList
                i += 1
                swflvListView.Items.Insert(oParentItem.Index + i, oListItem)
                If Not mcProgressBar Is Nothing Then
                    mcProgressBar.Value = i
                    mcProgressBar.Refresh()
                End If
            Next

            oParentItem.Tag = Nothing

        End If

        If Not mcProgressBar Is Nothing Then
            mcProgressBar.Visible = blSelectedIndexChanged
            mcProgressBar.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Calls ExpandNode on every row except the one at index 0. Each call has its own Try, so one
    ''' failure does not stop the rest.
    ''' </summary>
    Public Sub swflvListView_ExpandAll()
        Dim oItem As ListViewItem

        Try
            For Each oItem In swflvListView.Items
                If oItem.Index <> 0 Then
                    Try
                        ExpandNode(oItem)
                    Catch ex As Exception

                    End Try
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Collapses an expanded node unless it is the last row. While walking the rows below, any
    ''' descendant with ImageIndex 1 is collapsed first, so its own descendants are removed and
    ''' stored in its Tag before the walk continues after it. The parent's Tag then receives clones
    ''' of the collected rows.
    ''' </summary>
    Public Sub CollapseNode(ByRef oParentItem As ListViewItem)
        Dim oListItem As ListViewItem
        Dim inLevel As Integer
        Dim mcList As New List(Of ListViewItem)
        Dim mcCollection As New Collection
        Dim i As Integer = 0
        Dim blSelectedIndexChanged As Boolean = False

        oListItem = oParentItem
        inLevel = oParentItem.IndentCount

        If Not mcProgressBar Is Nothing Then
            blSelectedIndexChanged = mcProgressBar.Visible
            mcProgressBar.Visible = True
        End If

        ' Depth is compared against the parent's depth taken on entry.
        If oParentItem.StateImageIndex = 1 AndAlso oParentItem.Index < swflvListView.Items.Count - 1 Then
            oParentItem.StateImageIndex = 0
            Do
                oListItem = swflvListView.Items(oListItem.Index + 1)
                If oListItem.IndentCount <= inLevel Then
                    Exit Do
                Else
                    mcCollection.Add(oListItem)
                    If oListItem.ImageIndex = 1 Then
                        CollapseNode(oListItem)
                    End If
                End If
                If oListItem.Index = swflvListView.Items.Count - 1 Then Exit Do
            Loop
            If Not mcProgressBar Is Nothing Then
                mcProgressBar.Value = 0
                mcProgressBar.Maximum = mcCollection.Count
            End If
            For i = 1 To mcCollection.Count
                oListItem = CType(mcCollection.Item(i), ListViewItem)
                mcList.Add(CType(oListItem.Clone, ListViewItem))
                oListItem.Remove()
                If Not mcProgressBar Is Nothing Then
                    mcProgressBar.Value = i
                    mcProgressBar.Refresh()
                End If
            Next
            oParentItem.Tag = mcList
        End If
        If Not mcProgressBar Is Nothing Then
            mcProgressBar.Visible = blSelectedIndexChanged
            mcProgressBar.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Calls CollapseNode for each row except the one at index 0. The first error ends the whole
    ''' loop silently.
    ''' </summary>
    Public Sub swflvListView_CollapseAll()
        Dim oItem As ListViewItem
        Try
            For Each oItem In swflvListView.Items
                If oItem.Index <> 0 Then
                    CollapseNode(oItem)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting a different underlying value converts all rows at once, through ChangeListType.
    ''' </summary>
    <Bindable(True)>
    Public Property mcListType() As e_ListType
        Get
            Return inListType
        End Get
        Set(ByVal Value As e_ListType)
            ' The conversion runs only when the value changes.
            If Value = inListType Then Exit Property
            inListType = Value
            ChangeListType()
        End Set
    End Property

    ''' <summary>
    ''' AutoSort controls sorting in ColumnClick and the header style set when converting to tree
    ''' mode. Changing it alone does not update the header.
    ''' </summary>
    <Bindable(True)>
    Public Property AutoSort() As Boolean
        Get
            Return blAutoSort
        End Get
        Set(ByVal Value As Boolean)
            blAutoSort = Value
        End Set
    End Property

    ''' <summary>
    ''' Forwarded events pass the inner ListView as sender, not this control.
    ''' </summary>
    Private Sub swflvListView_SelectedIndexChanged(ByVal sender As Object, e As System.EventArgs) Handles swflvListView.SelectedIndexChanged
        RaiseEvent mcListView_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub swflvListView_ColumnReordered(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnReorderedEventArgs) Handles swflvListView.ColumnReordered
        RaiseEvent mcListView_ColumnReordered(sender, e)

    End Sub

    Private Sub swflvListView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swflvListView.KeyDown
        RaiseEvent mcListView_KeyDown(sender, e)
    End Sub

    Private Sub swflvListView_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles swflvListView.MouseWheel
        RaiseEvent mcListView_MouseWheel(sender, e)
    End Sub

    Private Sub swflvListView_MouseCaptureChanged(ByVal sender As Object, e As System.EventArgs) Handles swflvListView.MouseCaptureChanged
        RaiseEvent mcListView_MouseCaptureChanged(sender, e)
    End Sub

    Private Sub swflvListView_Click(ByVal sender As Object, e As System.EventArgs) Handles swflvListView.Click
        RaiseEvent mcListView_Click(sender, e)
    End Sub

    Private Sub swflvListView_DoubleClick(ByVal sender As Object, e As System.EventArgs) Handles swflvListView.DoubleClick
        RaiseEvent mcListView_DoubleClick(sender, e)
    End Sub

    Private Sub swflvListView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles swflvListView.MouseDown
        RaiseEvent mcListView_MouseDown(sender, e)
    End Sub

    Private Sub swflvListView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles swflvListView.MouseMove
        RaiseEvent mcListView_MouseMove(sender, e)
    End Sub

End Class
End Namespace

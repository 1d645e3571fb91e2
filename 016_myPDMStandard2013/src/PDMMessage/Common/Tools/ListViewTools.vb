' Extension methods for WinForms ListView controls that treat each item's Tag as its key. AddItem
' stores the key in Tag. FindIndex scans for it, and FindLvItem, UpdateItem, MoveItemUp,
' MoveItemDown, RemoveItem and SelectItem all locate items through FindIndex. GetSelectedItems and
' GetAllItems cast the Tags back to T. Every generic call therefore needs the same T that was used
' when the items were added. ResizeColumns also uses Tag, but on column headers, as scratch space
' during resizing.
Imports System.Windows.Forms

Namespace PDMMessage.Common.Tools
''' <summary>
''' Helpers (extensions of ListView) that treat each item's Tag as its key: lookups, updates, moves and removals all
''' find the item through its Tag.
''' </summary>
Public Module ListViewTools

    ''' <summary>
    ''' The three cases here are the only modes that resize anything, and extraWidth is added only
    ''' in Both mode. When lastColumnTakesRemainingWidth is True, the ListView must have at least
    ''' one column, or Columns.Item(-1) throws.
    ''' </summary>
    <Runtime.CompilerServices.Extension> Public Sub ResizeColumns(listView As ListView, Optional columnHeaderAutoResizeMode As ColumnHeaderAutoResizeMode = ColumnHeaderAutoResizeMode.Both, Optional lastColumnTakesRemainingWidth As Boolean = True, Optional extraWidth As Integer = 0)
        Select Case columnHeaderAutoResizeMode
            Case ColumnHeaderAutoResizeMode.ColumnContent
                listView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            Case ColumnHeaderAutoResizeMode.HeaderSize
                listView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            ' Both mode keeps the wider of the content width and the header width. For example,
            ' content 80, header 120 and extraWidth 10 gives max(120, 80) + 10 = 130.
            Case ColumnHeaderAutoResizeMode.Both
                'get width of columns from content
                listView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                'save to tag
                For Each ch As ColumnHeader In listView.Columns
                    ' The content width must be parked before the header resize overwrites Width.
                    ' Any earlier Tag value on the column is lost.
                    ch.Tag = ch.Width
                Next
                'get width of columns from header
                listView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                For Each ch As ColumnHeader In listView.Columns
                    ch.Width = Math.Max(ch.Width, CInt(ch.Tag)) + extraWidth
                Next
        End Select

        If lastColumnTakesRemainingWidth = True Then
            ' A width of -2 makes WinForms size this last column to fill the space left in the
            ' control.
            listView.Columns.Item(listView.Columns.Count - 1).Width = -2
        End If

    End Sub

    ''' <summary>
    ''' displayNames(0) becomes the item text and the rest become sub-items in order. An empty
    ''' displayNames array throws at index 0.
    ''' </summary>
    <Runtime.CompilerServices.Extension> Public Sub AddItem(Of T)(ByVal lv As ListView, ByVal tag As T, ByVal imageIndex As Integer, ByVal checked As Boolean, ByVal ParamArray displayNames As String())
        Dim item As New ListViewItem(displayNames(0))
        For i As Integer = 1 To displayNames.Count() - 1
            item.SubItems.Add(displayNames(i))
        Next
        item.Tag = tag
        item.ImageIndex = imageIndex
        item.Checked = checked
        lv.Items.Add(item)
    End Sub

    <Runtime.CompilerServices.Extension> Public Sub DeleteAllItem(ByVal lv As ListView)
        lv.Items.Clear()
    End Sub

    ''' <summary>
    ''' This is a linear scan that returns the first item whose Tag equals tag, or -1 if none does.
    ''' With duplicate tags, later matches are never reached. Each Tag is cast to T, so an item
    ''' holding another type throws InvalidCastException. Since tag.Equals is called on the
    ''' argument, a Nothing reference tag throws.
    ''' </summary>
    <Runtime.CompilerServices.Extension> Public Function FindIndex(Of T)(ByVal lv As ListView, ByVal tag As T) As Integer
        Dim index As Integer = 0
        Dim currentItem As ListViewItem = Nothing

        Do While (index < lv.Items.Count)
            currentItem = lv.Items(index)

            If tag.Equals(CType(currentItem.Tag, T)) Then
                Return index
            End If

            index += 1
        Loop

        Return -1
    End Function

    ''' <summary>
    ''' Returns Nothing, not an exception, when no item carries the tag.
    ''' </summary>
    <Runtime.CompilerServices.Extension> Public Function FindLvItem(Of T)(ByVal lv As ListView, ByVal tag As T) As ListViewItem
        Dim index As Integer = ListViewTools.FindIndex(Of T)(lv, tag)

        If index >= 0 Then
            Return lv.Items(index)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' displayNames(i) overwrites SubItems(i), and index 0 is the item text. Passing more names
    ''' than the item has columns throws. Checked is left unchanged. Tag is replaced with the passed
    ''' instance, which Equals the old one.
    ''' </summary>
    <Runtime.CompilerServices.Extension> Public Sub UpdateItem(Of T)(ByVal lv As ListView, ByVal tag As T, ByVal imageIndex As Integer, ByVal ParamArray displayNames As String())
        Dim item As ListViewItem = ListViewTools.FindLvItem(Of T)(lv, tag)

        If item IsNot Nothing Then
            For i As Integer = 0 To displayNames.Count() - 1
                item.SubItems(i).Text = displayNames(i)
            Next
            item.Tag = tag
            item.ImageIndex = imageIndex
        End If
    End Sub

    <Runtime.CompilerServices.Extension> Public Sub MoveItemDown(Of T)(ByVal lv As ListView, ByVal tag As T)
        Dim index As Integer = ListViewTools.FindIndex(Of T)(lv, tag)

        If index >= 0 Then
            ' The last item has nowhere to go, so it stays put. A missing tag is a no-op.
            If index <> lv.Items.Count - 1 Then
                Dim item As ListViewItem = lv.Items(index)
                lv.Items.RemoveAt(index)
                ' After RemoveAt, the old next item sits at index, so inserting at index + 1 lands
                ' after it. For example, with [A, B, C], moving A: [B, C], then [B, A, C].
                lv.Items.Insert(index + 1, item)
            End If
        End If
    End Sub

    <Runtime.CompilerServices.Extension> Public Sub MoveItemUp(Of T)(ByVal lv As ListView, ByVal tag As T)
        Dim index As Integer = ListViewTools.FindIndex(Of T)(lv, tag)

        ' index > 0 rejects both a missing tag (-1) and the first item.
        If index > 0 Then
            Dim item As ListViewItem = lv.Items(index)
            lv.Items.RemoveAt(index)
            lv.Items.Insert(index - 1, item)
        End If
    End Sub

    ''' <summary>
    ''' Removes only the first item whose Tag matches.
    ''' </summary>
    <Runtime.CompilerServices.Extension> Public Sub RemoveItem(Of T)(ByVal lv As ListView, ByVal tag As T)
        Dim index As Integer = ListViewTools.FindIndex(Of T)(lv, tag)

        If index >= 0 Then
            lv.Items.RemoveAt(index)
        End If
    End Sub

    ''' <summary>
    ''' The list follows the order of SelectedItems. Each Tag is cast to T, so a Tag of another type
    ''' throws.
    ''' </summary>
    <Runtime.CompilerServices.Extension> Public Function GetSelectedItems(Of T)(ByVal lv As ListView) As List(Of T)
        Dim items As New List(Of T)
        Dim item As T = Nothing

        For Each currentItem As ListViewItem In lv.SelectedItems
            item = CType(currentItem.Tag, T)
            items.Add(item)
        Next

        Return items
    End Function

    <Runtime.CompilerServices.Extension> Public Function GetAllItems(Of T)(ByVal lv As ListView) As List(Of T)
        Dim items As New List(Of T)
        Dim item As T = Nothing

        For Each currentItem As ListViewItem In lv.Items
            item = CType(currentItem.Tag, T)
            items.Add(item)
        Next

        Return items
    End Function

    ''' <summary>
    ''' The match is added to the selection; items already selected stay selected.
    ''' </summary>
    <Runtime.CompilerServices.Extension> Public Sub SelectItem(Of T)(ByVal lv As ListView, ByVal tag As T)
        Dim item As ListViewItem = FindLvItem(Of T)(lv, tag)
        If item IsNot Nothing Then
            item.Selected = True
        End If
    End Sub

    ''' <summary>
    ''' A Nothing or empty list adds no columns.
    ''' </summary>
    <Runtime.CompilerServices.Extension> Public Sub AddColumns(ByVal lv As ListView, ByVal columnsHeader As List(Of String))
        If columnsHeader IsNot Nothing AndAlso columnsHeader.Count > 0 Then
            For Each column As String In columnsHeader
                lv.Columns.Add(column)
            Next
        End If
    End Sub

    <Runtime.CompilerServices.Extension> Public Sub ClearSelection(ByVal lv As ListView)
        lv.SelectedItems.Clear()
    End Sub

End Module
End Namespace

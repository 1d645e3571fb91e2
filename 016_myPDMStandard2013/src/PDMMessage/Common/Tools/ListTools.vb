Namespace PDMMessage.Common.Tools
''' <summary>
''' Moves the first item that matches one place up or down a list, in the order its callers store.
''' At either end, or when nothing matches, the list stays as it is.
''' </summary>
Public Module ListTools

    Public Sub MoveItemUp(Of T)(ByVal list As List(Of T), ByVal match As Predicate(Of T))
        Dim i As Integer = list.FindIndex(match)
        If i <= 0 Then Return
        Dim item As T = list(i)
        list.RemoveAt(i)
        list.Insert(i - 1, item)
    End Sub

    Public Sub MoveItemDown(Of T)(ByVal list As List(Of T), ByVal match As Predicate(Of T))
        Dim i As Integer = list.FindIndex(match)
        If i < 0 OrElse i >= list.Count - 1 Then Return
        Dim item As T = list(i)
        list.RemoveAt(i)
        list.Insert(i + 1, item)
    End Sub

End Module
End Namespace

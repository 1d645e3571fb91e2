' Equality helpers in which two Nothing values count as equal and collections are compared pair by
' pair in position order.
Namespace Tools
    Partial Public Class Comparison
        Public Shared Function AreEqual(ByVal str1 As String, ByVal str2 As String) As Boolean
            If str1 Is Nothing Then
                ' Nothing equals only Nothing, and otherwise String.Equals compares ordinally and
                ' with case.
                Return str2 Is Nothing
            End If
            Return str1.Equals(str2)
        End Function
        'Compare 2 collections
        Public Shared Function AreEqual(Of T)(ByVal obj1 As T, ByVal obj2 As T) As Boolean
            Return Object.Equals(obj1, obj2)
        End Function

        Public Shared Function CollectionsAreEquals(Of T)(ByVal lst1 As ICollection(Of T), ByVal lst2 As ICollection(Of T)) As Boolean
            If lst1 Is Nothing Then Return lst2 Is Nothing
            ' An empty first collection equals only an empty second one, not Nothing.
            If lst1.Count <= 0 Then Return lst2 IsNot Nothing AndAlso lst2.Count <= 0
            If lst2 Is Nothing OrElse lst2.Count <= 0 Then Return False
            If lst1.Count <> lst2.Count Then Return False

            Dim isEquals = True
            For i = 0 To lst1.Count - 1
                ' Once a pair differs, AndAlso skips the remaining comparisons. Because order
                ' matters, {1,2} and {2,1} are not equal.
                isEquals = isEquals AndAlso AreEqual(Of T)(lst1.ElementAtOrDefault(i), lst2.ElementAtOrDefault(i))
            Next
            Return isEquals
        End Function
    End Class
End Namespace

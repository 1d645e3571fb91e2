' Two IComparer classes that order ListViewItems by the text of one sub-item column, one
' descending and one ascending. Each compares the two texts as doubles when both are numeric and
' as strings otherwise. Any exception, such as a column index beyond an item's sub-items, makes
' the pair compare as equal. The column defaults to 0.
Namespace myPDMtools
    Class ListViewItemComparerDown
        Implements IComparer
        Private inCol As Integer
        Public Sub New()
            inCol = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            inCol = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Try
                Dim oItemX As String = CType(x, ListViewItem).SubItems(inCol).Text
                Dim oItemY As String = CType(y, ListViewItem).SubItems(inCol).Text
                ' Two empty texts count as equal without any parsing.
                If oItemX & oItemY = "" Then Return 0
                If IsNumeric(oItemX) AndAlso IsNumeric(oItemY) Then
                    ' Passing y before x reverses the order, so "10" against "9" gives 1 and "10"
                    ' sorts first.
                    Return CDbl(oItemY).CompareTo(CDbl(oItemX))
                End If
                ' If only one text is numeric, both are compared as strings. Here too y comes
                ' before x, which keeps the order descending.
                Return [String].Compare(oItemY, oItemX)
            Catch ex As Exception
                Return 0
            End Try
        End Function

    End Class

    Class ListViewItemComparerUp
        Implements IComparer
        Private inCol As Integer
        Public Sub New()
            inCol = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            inCol = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            Try
                Dim oItemX As String = CType(x, ListViewItem).SubItems(inCol).Text
                Dim oItemY As String = CType(y, ListViewItem).SubItems(inCol).Text
                If IsNumeric(oItemX) AndAlso IsNumeric(oItemY) Then
                    ' Comparing numerically puts "9" before "10". A string comparison would put
                    ' "10" first.
                    Return CDbl(oItemX).CompareTo(CDbl(oItemY))
                End If
                Return [String].Compare(oItemX, oItemY)
            Catch ex As Exception
                Return 0
            End Try
        End Function

    End Class

End Namespace

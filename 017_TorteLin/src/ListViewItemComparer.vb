Class ListViewItemComparerDown
    Implements IComparer

    ''' <summary>
    ''' Zero-based SubItems index of the column to sort by; 0 selects the item's own text.
    ''' </summary>
    Private inCol As Integer

    Public Sub New()
        inCol = 0
    End Sub

    Public Sub New(ByVal column As Integer)
        inCol = column
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                  Implements IComparer.Compare
        Dim Result As Integer
        Try
            Dim ValX As String
            Dim ValY As String

            ValX = CType(x, ListViewItem).SubItems(inCol).Text
            ValY = CType(y, ListViewItem).SubItems(inCol).Text

            'VERIFICO A CHE COLONNA DI ORDINA E IMPOSTO IL TIPO DI ORDINAMENTO
            Select Case ValX & ValY
                ' The joined text is empty only when both cells are empty, so two blank cells
                ' compare equal, while one blank cell falls through to the text comparison.
                Case ""
                    Return 0
                Case Else
                    ' Numeric order applies only when both cells parse as numbers; a number
                    ' against text is compared as text.
                    If IsNumeric(ValX) AndAlso IsNumeric(ValY) Then
                        ' Y is compared to x, so the order is descending: 10 against 9 returns -1,
                        ' putting 10 first.
                        Return CDbl(ValY).CompareTo(CDbl(ValX))
                    Else
                        Return String.Compare(ValY, ValX)
                    End If
            End Select

        Catch ex As Exception
            ' Any failure, such as a column beyond the item's SubItems, makes the pair compare
            ' equal instead of stopping the sort.
            Result = 0
        End Try
        Return Result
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

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                  Implements IComparer.Compare
        Dim Result As Integer
        Try
            Dim ValX As String
            Dim ValY As String

            ValX = CType(x, ListViewItem).SubItems(inCol).Text
            ValY = CType(y, ListViewItem).SubItems(inCol).Text

            'VERIFICO A CHE COLONNA DI ORDINA E IMPOSTO IL TIPO DI ORDINAMENTO

            If IsNumeric(ValX) AndAlso IsNumeric(ValY) Then
                ' X is compared to y, so the order is ascending: 9 against 10 returns -1.
                Return CDbl(ValX).CompareTo(CDbl(ValY))
            Else
                Return String.Compare(ValX, ValY)
            End If


        Catch ex As Exception
            Result = 0
        End Try
        Return Result
    End Function

End Class

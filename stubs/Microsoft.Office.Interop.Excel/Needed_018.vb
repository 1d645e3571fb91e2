' Stand-in for the spreadsheet program's COM interop: the member 018's export calls, beside the others.
Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Worksheet
        ''' <summary>The sheet's position in its workbook, from 1.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return _book.Sheets.Items.IndexOf(Me) + 1
            End Get
        End Property
    End Class

End Namespace

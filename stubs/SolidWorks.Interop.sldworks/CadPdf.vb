' Stand-in part of the CAD program: writes a one-page PDF naming the document and sheet (PDFsharp).
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Friend NotInheritable Class CadPdf

    ''' <summary>Writes target as a one-page PDF of the given size in millimetres (A4 landscape
    ''' when none), with the document's file name, sheet and properties as text.</summary>
    Public Shared Sub Write(target As String, documentName As String, sheetName As String,
                            widthMm As Double, heightMm As Double, lines As IEnumerable(Of String))
        WritePages(target, documentName, New String() {sheetName}, widthMm, heightMm, lines)
    End Sub

    ''' <summary>As Write, one page for each sheet.</summary>
    Public Shared Sub WritePages(target As String, documentName As String, sheetNames As IEnumerable(Of String),
                                 widthMm As Double, heightMm As Double, lines As IEnumerable(Of String))
        If GlobalFontSettings.FontResolver Is Nothing Then
            Try
                GlobalFontSettings.FontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
            Catch ex As InvalidOperationException
            End Try
        End If
        If widthMm <= 0 OrElse heightMm <= 0 Then widthMm = 297 : heightMm = 210
        Using pdf As New PdfDocument()
            pdf.Info.Title = documentName
            For Each sheetName In sheetNames
                Dim page = pdf.AddPage()
                page.Width = XUnit.FromMillimeter(widthMm)
                page.Height = XUnit.FromMillimeter(heightMm)
                Using g = XGraphics.FromPdfPage(page)
                    Dim big As New XFont("Arial", 14)
                    Dim small As New XFont("Arial", 9)
                    g.DrawRectangle(XPens.Black, 20, 20, page.Width.Point - 40, page.Height.Point - 40)
                    g.DrawString(documentName, big, XBrushes.Black, 30, 45)
                    Dim y = 62.0
                    If Not String.IsNullOrEmpty(sheetName) Then g.DrawString(sheetName, small, XBrushes.Black, 30, y) : y += 12
                    If lines IsNot Nothing Then
                        For Each l In lines
                            g.DrawString(l, small, XBrushes.Black, 30, y)
                            y += 12
                        Next
                    End If
                End Using
            Next
            CadDocumentFile.EnsureFolder(target)
            pdf.Save(target)
        End Using
    End Sub

End Class

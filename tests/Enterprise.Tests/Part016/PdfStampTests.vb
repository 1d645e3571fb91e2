' Creates PDFs with Syncfusion and passes them through PDFmgr. One test stamps a text on a
' two-page file and extracts it from each page. The other stamps an image in the top-right corner
' of one file, merges two files and checks where the image lands.
Imports System.IO
Imports myPDMStandard2013
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports Xunit

Namespace Part016

    Public Class PdfStampTests

        <Fact>
        Public Sub ATextIsStampedOnEveryPageOfThePdf()
            Dim s = Std016.Create()
            Dim path = IO.Path.Combine(Std016.NewFolder(), "drawing.pdf")
            Dim doc As New PdfDocument
            ' Two blank pages, so the stamp has to reach past the first one.
            doc.Pages.Add()
            doc.Pages.Add()
            doc.Save(path)
            doc.Close(True)
            Dim comment As String = ""
            Assert.True(New PDFmgr(s).AddWaterMark(path, "APPROVED", comment))
            Dim stamped As New PdfLoadedDocument(path)
            Assert.Equal(2, stamped.Pages.Count)
            Assert.Contains("APPROVED", stamped.Pages(0).ExtractText())
            Assert.Contains("APPROVED", stamped.Pages(1).ExtractText())
            ' The loaded document is closed before the next call opens the same path again.
            stamped.Close(True)
            ' No text, no stamp.
            Assert.False(New PDFmgr(s).AddWaterMark(path, "", comment))
        End Sub

        <Fact>
        Public Sub AnImageIsStampedInACornerAndTheFilesAreMerged()
            Dim s = Std016.Create()
            Dim folder = Std016.NewFolder()
            Dim logo = IO.Path.Combine(folder, "logo.png")
            ' A blank 40 by 20 PNG. Its content doesn't matter, only that one image ends up on the
            ' page.
            Using bmp As New Bitmap(40, 20)
                bmp.Save(logo, Drawing.Imaging.ImageFormat.Png)
            End Using
            Dim files As New List(Of String)
            For Each name In {"a.pdf", "b.pdf"}
                Dim doc As New PdfDocument
                doc.Pages.Add()
                files.Add(IO.Path.Combine(folder, name))
                doc.Save(files.Last())
                doc.Close(True)
            Next
            Dim comment As String = ""
            ' TopRight with offsets of 10 and 10. Only files(0) is stamped.
            Dim stamp As New PDFmgr(s) With {.postionType = PDFmgr.StampPostion.TopRight, .postionX = 10, .postionY = 10}
            Assert.True(stamp.AddWaterMarkByPosition(files(0), logo, comment))
            Dim merged = IO.Path.Combine(folder, "all.pdf")
            ' The merge keeps the list order, so a.pdf (stamped) is page 0 with one image and
            ' b.pdf is page 1 with none.
            s.mcIO.MergeFilesPDF(files, merged)
            Dim result As New PdfLoadedDocument(merged)
            Assert.Equal(2, result.Pages.Count)
            Assert.Single(result.Pages(0).ExtractImages())
            Assert.Empty(result.Pages(1).ExtractImages())
            result.Close(True)
        End Sub

    End Class

End Namespace

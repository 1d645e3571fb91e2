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
            stamped.Close(True)
            ' No text, no stamp.
            Assert.False(New PDFmgr(s).AddWaterMark(path, "", comment))
        End Sub

    End Class

End Namespace

' Fills a report from Report016 with two groups of items, writes the HTML report and then the XML,
' and checks that the group titles and item texts appear in them.
Imports System.IO
Imports Xunit

Namespace Part016

    Public Class RunReportTests

        <Fact>
        Public Sub TheRunReportWritesItsGroupsAndItemsIntoTheHtmlAndTheXml()
            Dim folder = Std016.NewFolder()
            Dim report = Report016.Create(folder)
            Dim ok = report.AddGroup("Converted")
            ' The third argument is optional: the "Failed" item below is added with only two.
            ok.AddItem("C:\Vault\part1.sldprt", "PDF written", "page 1")
            report.AddGroup("Failed").AddItem("C:\Vault\part2.sldprt", "Missing reference")
            Dim html = Path.Combine(folder, "report.html")
            Dim text As String = ""
            Assert.True(report.CreateReport(html, Nothing, text))
            Dim written = File.ReadAllText(html)
            For Each expected In {"Converted", "Failed", "part1.sldprt", "PDF written", "Missing reference"}
                Assert.Contains(expected, written)
            Next
            report.SaveXML()
            ' The file name comes from the default tool name "Tests" given to Report016.Create.
            Dim xml = File.ReadAllText(Path.Combine(folder, "Tests.xml"))
            Assert.Contains("part2.sldprt", xml)
        End Sub

    End Class

End Namespace

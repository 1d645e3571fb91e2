' Checks two shared helpers of the title-bar library: the help-file path and the version texts of
' the about box. UseStandard puts a new standard object into the private static field _rdStandard
' of TT_Global, and GetPathCHM reads the language from it. UseStandard must therefore run before
' each GetPathCHM call: language 0 gives the _fr file and language 1 gives the _en file.
Imports System.Reflection
Imports RD.Controls.RdWpfTitle
Imports Xunit

Namespace Part010

    ''' <summary>The title bar's shared helpers, with its Standard as its first use leaves it.</summary>
    Public Class ServiceTests

        Private Shared Sub UseStandard(ByVal language As Integer)
            GetType(TT_Global).GetField("_rdStandard", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Part016.Std016.Create(language))
        End Sub

        <Fact>
        Public Sub HelpFileIsTheToolsOwnInTheChosenLanguage()
            Dim folder = System.Windows.Forms.Application.StartupPath
            UseStandard(0)
            Assert.Equal(folder & "\PDMViewer_fr.chm", Service.GetPathCHM("PDMViewer"))
            UseStandard(1)
            Assert.Equal(folder & "\PDMReport_en.chm", Service.GetPathCHM("PDMReport"))
        End Sub

        <Fact>
        Public Sub AboutBoxVersionsKeepTheirNumbers()
            ' Leading zeros of the minor part are dropped, so "05" gives 5 and "00" gives 0. "10"
            ' stays 10, and a string with no minor part keeps only the year.
            Assert.Equal("SP 2013.5", Service.FormatSPVersion("2013.05"))
            Assert.Equal("SP 2013.10", Service.FormatSPVersion("2013.10"))
            Assert.Equal("SP 2013.0", Service.FormatSPVersion("2013.00"))
            Assert.Equal("SP 2013", Service.FormatSPVersion("2013"))
            ' The "V " prefix becomes a lower-case "v" and only the first three parts are kept, so
            ' "V 2025.1.2.3" gives "v2025.1.2". An empty input gives an empty result.
            Assert.Equal("v2025.1.2", Service.FormatVersion("V 2025.1.2.3"))
            Assert.Equal("v2025", Service.FormatVersion("2025"))
            Assert.Equal("", Service.FormatVersion(""))
        End Sub

    End Class

End Namespace

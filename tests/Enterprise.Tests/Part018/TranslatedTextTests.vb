Imports System.IO
Imports myPDMStandard2013
Imports Xunit

Namespace Part018

    ''' <summary>A Standard with the texts 017 hands PDMCheck, PDMReport and PDMSearch: its own embedded NLS file.</summary>
    Friend Module Nls017
        Function Std() As Standard
            Dim s = Part016.Std016.Create()
            Dim nls = Path.Combine(Part016.Std016.NewFolder(), "NLSmyPDMtools.xml")
            Using r = GetType(TorteLin.myPDMtools.Generate).Assembly.GetManifestResourceStream("TorteLin.NLSmyPDMtools.xml"), w = File.Create(nls)
                r.CopyTo(w)
            End Using
            s.mcmyCAD.LoadXmlFromPath(nls)
            Return s
        End Function
    End Module

    ''' <summary>
    ''' The results window picks the review of a criterion by the "N-" its translated text holds
    ''' ("9-": all of them). That window holds a WPF title and does not load on Mono, so the texts
    ''' it compares are read here as it reads them.
    ''' </summary>
    Public Class TranslatedTextTests

        <Fact>
        Public Sub EachReviewCriterionHoldsItsOwnNumberAndNoOther()
            Dim std = Nls017.Std()
            Dim criteria = {"PDMCheck.msg008", "PDMCheck.msg009", "PDMCheck.msg010", "PDMCheck.msg011", "PDMCheck.msg012",
                            "PDMCheck.msg013", "PDMCheck.msg039", "PDMCheck.msg044", "PDMCheck.msg014"}
            For n = 1 To 9
                Dim text = std.mcmyCAD.Traduction2(criteria(n - 1))
                For m = 1 To 9
                    Assert.True(text.Contains(m & "-") = (m = n), criteria(n - 1) & ": " & text)
                Next
            Next
        End Sub
    End Class
End Namespace

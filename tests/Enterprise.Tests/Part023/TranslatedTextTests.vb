Imports Xunit

Namespace Part023

    ''' <summary>
    ''' The search window holds a WPF title and does not load on Mono. Its search button only goes
    ''' back to the settings while its caption is the text of swffPDMSearch.UserPanelSearch1, and
    ''' its criteria join by AND unless they read the OR text: these texts are read here as the
    ''' window reads them, from the file 017 hands it.
    ''' </summary>
    Public Class TranslatedTextTests

        <Fact>
        Public Sub TheSearchButtonSearchesUntilASearchHasRunAndAndIsNotOr()
            Dim cad = Part018.Nls017.Std().mcmyCAD
            Dim settings = cad.Traduction("swffPDMSearch.UserPanelSearch1.Text")
            Assert.NotEqual("", settings.Trim())
            ' The caption the window opens with, and the one it shows again on the settings page.
            Assert.NotEqual(settings, cad.Traduction("swffPDMSearch.swfbSearch.Text"))
            Assert.NotEqual(settings, cad.Traduction2("PDMSearch.msg009"))
            Assert.NotEqual("", cad.Traduction2("PDMSearch.ET"))
            Assert.NotEqual(cad.Traduction2("PDMSearch.ET"), cad.Traduction2("PDMSearch.OU"))
        End Sub
    End Class
End Namespace

Imports System.Reflection
Imports System.Windows.Forms
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMReport
Imports PDMReport
Imports Xunit

Namespace Part022

    Public Class TranslatedTextTests

        ''' <summary>
        ''' With 017's texts, the Add button (translated as the report dialog translates it) adds a
        ''' second query of another type, and each comes back as its own type.
        ''' </summary>
        <Fact>
        Public Sub AQueryOfAnotherTypeIsAddedAndEachComesBackAsItsType()
            Dim std = Part018.Nls017.Std()
            Dim uc = Report022.NewControl(Of ucAddQuery2)()
            Dim shown As New List(Of String)
            Using f As New Form, closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            For Each m In Application.OpenForms.Cast(Of Form)().Where(Function(o) o IsNot f).ToList()
                                                shown.Add(m.Text)
                                                m.Close()
                                            Next
                                        End Sub
                f.Controls.Add(uc)
                f.Show()
                uc.LoadData(Part016.Vault016.NewVault(), std, New List(Of PDMReportConfigData.clQuery), New myPDMtools_SaveLoadOptions(Of TaskConfigData))
                std.mcmyCAD.TraductionsForm(uc, uc)
                closer.Start()
                Dim queries = CType(uc.Controls.Find("swfcbQueries", True)(0), ComboBox)
                For Each i In {0, 1}
                    queries.SelectedIndex = i
                    GetType(ucAddQuery2).GetMethod("swfbAdd_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(uc, {Nothing, EventArgs.Empty})
                Next
            End Using
            Assert.Empty(shown)
            Assert.Equal({"QueryToDetermineIfReorderRebuildShrinkAreRequired.sql", "ListVariableMappings.sql"}, uc.StoreData().Select(Function(q) q.Name).ToArray())
        End Sub
    End Class
End Namespace

Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMReport
Imports PDMReport
Imports Xunit

Namespace Part022

    ''' <summary>The Standard with every report and search text translated to its own label, and the tools' options.</summary>
    Friend Module Report022
        Function Std() As Standard
            Dim s = Part016.Std016.Create()
            Dim nls = Path.Combine(Part016.Std016.NewFolder(), "NLS.xml")
            Dim labels = Enumerable.Range(0, 300).Select(Function(i) "PDMReport.msg" & i.ToString("000")).
                Concat(Enumerable.Range(0, 80).Select(Function(i) "PDMSearch.msg" & i.ToString("000"))).Concat({"PDMSearch.OU", "PDMSearch.ET"})
            File.WriteAllText(nls, "<NLS><Translations>" & String.Concat(labels.Select(Function(l) "<Translation Label=""" & l & """><en>" & l & "</en></Translation>")) & "</Translations></NLS>")
            s.mcmyCAD.LoadXmlFromPath(nls)
            Return s
        End Function

        ''' <summary>
        ''' A control of the part built as its constructor does, without the database connection its
        ''' fields open: Mono has no OleDb, and such a connection stops the process when finalized.
        ''' </summary>
        Function NewControl(Of T As Control)() As T
            Dim c = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(T)), T)
            GetType(UserControl).GetConstructor(Type.EmptyTypes).Invoke(c, Nothing)
            GetType(T).GetMethod("InitializeComponent", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, Nothing)
            Return c
        End Function
    End Module

    Public Class ReportTests

        <Fact>
        Public Sub TheQueryEditorShowsThePanelOfTheChosenTypeAndKeepsItsSettings()
            Dim vault = Part016.Vault016.NewVault()
            Dim uc = Report022.NewControl(Of ucAddQuery2)()
            Using f As New Form
                f.Controls.Add(uc)
                f.Show()
                uc.LoadData(vault, Report022.Std(), New List(Of PDMReportConfigData.clQuery), New myPDMtools_SaveLoadOptions(Of TaskConfigData))
                Dim queries = CType(uc.Controls.Find("swfcbQueries", True)(0), ComboBox)
                queries.SelectedItem = "PDMReport.msg004"
                Assert.True(uc.Controls.Find("PDMReport_swfpCheckOutFiles", True)(0).Visible)
                Assert.False(uc.Controls.Find("PDMReport_swfpNoSetting", True)(0).Visible)
                uc.Controls.Find("swftbMachineName", True)(0).Text = "PC-12"
                Assert.True(CBool(GetType(ucAddQuery2).GetMethod("AddQueryInList", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(uc, {False})))
            End Using
            Dim q = Assert.Single(uc.StoreData())
            Assert.Equal("Find_checkedout_files.sql", q.Name)
            Assert.Equal({"PC-12"}, q.lstParam.ToArray())
        End Sub

        <Fact>
        Public Sub ReportsOfTheToolsOptionsMoveIntoTheReportOptionsWithTheDefaultModel()
            Dim options As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            options.Configuration.PDMReport_lstRapports = New List(Of TaskConfigData.clRapport) From {
                New TaskConfigData.clRapport("Checked out", "Reports", New List(Of String) From {"Admins"}, "[Default]",
                    New List(Of TaskConfigData.clQuery) From {New TaskConfigData.clQuery("Find_checkedout_files.sql", New List(Of String) From {"PC-12"})}, 80)}
            Dim uc = Report022.NewControl(Of ucPDMReport)()
            uc.LoadData(Part016.Vault016.NewVault(), options, Report022.Std())
            Assert.Empty(options.Configuration.PDMReport_lstRapports)
            Dim root = CType(uc.Controls.Find("swftvRapports", True)(0), TreeView).Nodes(0)
            Dim report = CType(Assert.Single(root.Nodes.Cast(Of TreeNode)).Tag, PDMReportConfigData.clRapport)
            Assert.Equal("Checked out", report.sName)
            Assert.Equal({"PC-12"}, report.lstQuery.Single().lstParam.ToArray())
            Dim saved As New PDMReportConfigurationManagement(Of PDMReportConfigData)
            saved.LoadConfigurationFromConfigString(options.Configuration.PDMReport_Options)
            Assert.Equal("[Default]", saved.Configuration.PDMReport_lstModel.Single().ModelName)
        End Sub

        ''' <summary>A stored query whose name is no longer known keeps the reports and the queries listed after it.</summary>
        <Fact>
        Public Sub AnUnknownStoredQueryKeepsTheReportsAndQueriesAfterIt()
            Dim vault = Part016.Vault016.NewVault()
            Dim options As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            options.Configuration.PDMReport_lstRapports = New List(Of TaskConfigData.clRapport) From {
                New TaskConfigData.clRapport("Old", "Reports", New List(Of String), "[Default]", New List(Of TaskConfigData.clQuery) From {New TaskConfigData.clQuery("Gone.sql", New List(Of String))}, 80),
                New TaskConfigData.clRapport("Checked out", "Reports", New List(Of String), "[Default]", New List(Of TaskConfigData.clQuery) From {New TaskConfigData.clQuery("Find_checkedout_files.sql", New List(Of String) From {"PC-12"})}, 81)}
            Dim reports = Report022.NewControl(Of ucPDMReport)()
            Dim editor = Report022.NewControl(Of ucAddQuery2)()
            Dim shown As New List(Of String)
            Using f As New Form, closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            For Each m In Application.OpenForms.Cast(Of Form)().Where(Function(o) o IsNot f).ToList()
                                                shown.Add(m.Text)
                                                m.Close()
                                            Next
                                        End Sub
                f.Controls.Add(editor)
                f.Show()
                closer.Start()
                reports.LoadData(vault, options, Report022.Std())
                editor.LoadData(vault, Report022.Std(), New List(Of PDMReportConfigData.clQuery) From {
                    New PDMReportConfigData.clQuery("Gone.sql", New List(Of String)),
                    New PDMReportConfigData.clQuery("Find_checkedout_files.sql", New List(Of String) From {"PC-12"})}, New myPDMtools_SaveLoadOptions(Of TaskConfigData))
            End Using
            Assert.Empty(shown)
            Dim root = CType(reports.Controls.Find("swftvRapports", True)(0), TreeView).Nodes(0)
            Assert.Equal({"Old", "Checked out"}, root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            Assert.Equal({"Gone.sql", "Find_checkedout_files.sql"}, editor.StoreData().Select(Function(q) q.Name).ToArray())
        End Sub

    End Class
End Namespace

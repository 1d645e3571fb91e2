Imports System.Windows.Forms
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports PDMCheck
Imports Xunit

Namespace Part018

    ''' <summary>
    ''' PDMCheck's checks all find their files through the vault database, and its selection and
    ''' results windows hold a WPF title: neither loads on Mono. What runs here is the joining of
    ''' the checks' queries and the options page.
    ''' </summary>
    Public Class PDMCheckTests

        <Fact>
        Public Sub EveryCheckReadsItsQueryAndFillsAllItsPlaceholders()
            ' Search queries: the folder, the workflow and state, the extension filter.
            Dim search = Service.ReadFileQuery("PDMCheck_Search_DRW_ASM_with_Path_Workflow_Status.sql").
                Replace("PDMCheck_Path", "\Parts\%").Replace("PDMCheck_WorkFlow", "Design").Replace("PDMCheck_Status", "Released").
                Replace("--Extensions", Service.BuildExtensionsToSQL("SLDASM;SLDDRW", "Filename", Part016.Std016.Create()))
            Assert.Contains("Filename like '%.SLDASM' or Filename like '%.SLDDRW'", search)
            Assert.DoesNotContain("PDMCheck_", search)
            ' Without rules the 3D checks take the state condition out, by its exact text.
            Dim search3D = Service.ReadFileQuery("PDMCheck_Search_3DFiles_with_Path_Workflow_Status.sql")
            Dim noState = search3D.Replace("and CurrentStatusID = (select StatusID from Status where (Name = @Status and enabled = 1) and WorkflowID = (select Workflowid from Workflows where Name = @WorkFlow))", "")
            Assert.NotEqual(search3D, noState)
            Assert.DoesNotContain("CurrentStatusID", noState)
            Dim files = Service.ReadFileQuery("PDMCheck_Search_Files.sql").Replace("myPath", "\Parts\%")
            Assert.Contains("'\Parts\%'", files)
            Assert.Contains("--Extensions", files)

            ' Per-file queries: the file first, then its faulty relatives, with the columns the
            ' results show and the marker where the display variables go.
            For Each name In {"PDMCheck_BomBadStatus_Garnora.sql", "PDMCheck_FirstNiv_BomBadStatus_Garnora.sql", "PDMCheck_BomDelete.sql",
                              "PDMCheck_BomLatest.sql", "PDMCheck_BomLatest_FirstNivOnlyGarnora.sql", "PDMCheck_Drw3D.sql", "PDMCheck_3Din3D.sql"}
                Dim q = Service.ReadFileQuery(name).Replace("PDMCheck_Path", "\Parts\").Replace("PDMCheck_FileName", "O'Brien.sldasm".Replace("'", "''")).
                    Replace("PDMCheck_WFChild", "Design").Replace("PDMCheck_StatusChild", "Obsolete")
                Assert.False(q = "", name)
                Assert.DoesNotContain("PDMCheck_", q)
                Assert.Contains("as LastVersionCreateOn", q)
                Assert.Contains("'O''Brien.sldasm'", q)
            Next

            ' The developer form reads its own two queries from the part.
            For Each name In {"PDMCheck.PDMCheck_Search_Files.sql", "PDMCheck.Contains_PDMCheck.sql"}
                Assert.NotNull(GetType(clPDMCheck).Assembly.GetManifestResourceStream(name))
            Next
        End Sub

        <Fact>
        Public Sub TheOptionsPageKeepsTheChecksAndTheirSettings()
            Dim vault = Part016.Vault016.NewVault()
            Dim config As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            With config.Configuration
                .PDMCheck_ActivateName = "Tools\Check"
                .PDMCheck_History = 7
                .PDMCheck_lstPreview = New List(Of String) From {"Description", "Number"}
                .PDMCheck_VerifyChar = True
                .PDMCheck_sBadChars = "#;&"
                .PDMCheck_BomLatest = True
                .PDMCheck_FirstNiv_BomLatest = True
                .PDMCheck_Extensions_BomLatest = "SLDASM"
                .PDMCheck_EmptyFolders = True
            End With
            Dim saved As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            Using host As New Form
                Dim page As New cuControlPDMCheck With {.Dock = DockStyle.Fill}
                host.Controls.Add(page)
                host.Show()
                page.loadData(vault, config, Part016.Std016.Create())
                Assert.Equal("SLDASM;SLDDRW", page.Controls.Find("swftbExtensionsBomBadStatus", True)(0).Text)
                CType(page.Controls.Find("PDMCheck_swfcbAsm3D", True)(0), CheckBox).Checked = True
                Assert.True(page.storeData(saved, Part016.Std016.Create()))
            End Using
            With saved.Configuration
                Assert.False(.PDMCheck_Activate)
                Assert.Equal("Tools\Check", .PDMCheck_ActivateName)
                Assert.Equal(7, .PDMCheck_History)
                Assert.Equal({"Description", "Number"}, .PDMCheck_lstPreview.ToArray())
                Assert.Equal((True, "#;&"), (.PDMCheck_VerifyChar, .PDMCheck_sBadChars))
                Assert.Equal((True, True, "SLDASM"), (.PDMCheck_BomLatest, .PDMCheck_FirstNiv_BomLatest, .PDMCheck_Extensions_BomLatest))
                Assert.Equal((False, False, True, True), (.PDMCheck_BomBadStatus, .PDMCheck_Drw3D, .PDMCheck_EmptyFolders, .PDMCheck_Asm3D))
            End With
        End Sub

        <Fact>
        Public Sub AddingAColumnAgainListsEachVaultVariableOnce()
            Dim vault = Part016.Vault016.NewVault()
            Part016.Vault016.AddData(vault, "variables", <variable id="901" name="Description" type="1"/>, <variable id="902" name="Number" type="1"/>)
            Using host As New Form
                Dim page As New cuControlPDMCheck With {.Dock = DockStyle.Fill}
                host.Controls.Add(page)
                host.Show()
                page.loadData(vault, New myPDMtools_SaveLoadOptions(Of TaskConfigData), Part016.Std016.Create())
                Dim add = CType(page.Controls.Find("swftsIco", True)(0), ToolStrip).Items("PDMCheck_swftsAddColumn")
                add.PerformClick()
                add.PerformClick()
                Dim items = CType(page.Controls.Find("swfcbVar", True)(0), ComboBox).Items.Cast(Of String)()
                Assert.Equal(1, items.Count(Function(i) i = "Description"))
                Assert.Equal(1, items.Count(Function(i) i = "Number"))
            End Using
        End Sub

    End Class
End Namespace

Imports System.IO
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMReport
Imports PDMReport
Imports Xunit

Namespace Part022

    Public Class ReportDefinitionTests

        Private Shared Function Queries(ParamArray q As PDMReportConfigData.clQuery()) As List(Of PDMReportConfigData.clQuery)
            Return q.ToList
        End Function

        ''' <summary>A listed query chosen in the editor shows its settings; one saved in the older layout (users; begin; end) comes back as manual dates when changed.</summary>
        <Fact>
        Public Sub AnAllOperationsQueryInTheOlderLayoutIsShownAndChangedAsManualDates()
            Dim begin = CStr(New Date(2024, 1, 2)), [end] = CStr(New Date(2024, 1, 31))
            Dim uc = Report022.NewControl(Of ucAddQuery2)()
            Using f As New Form
                f.Controls.Add(uc)
                f.Show()
                uc.LoadData(Part016.Vault016.NewVault(), Report022.Std(), Queries(New PDMReportConfigData.clQuery("EPDM_AllOperationsWithDocumentsDetailsForASpecificDateAndUser.sql", New List(Of String) From {"Ann", begin, [end]})), New myPDMtools_SaveLoadOptions(Of TaskConfigData))
                Dim listed = CType(uc.Controls.Find("swflvQuery", True)(0), ListView)
                listed.Items(0).Selected = True
                Assert.True(uc.Controls.Find("PDMReport_swfpAllOperationsUser", True)(0).Visible)
                Assert.Equal("Ann", uc.Controls.Find("swftbUsersAndGroupsAllOp", True)(0).Text)
                Assert.True(CType(uc.Controls.Find("swfrbManual", True)(0), RadioButton).Checked)
                uc.Controls.Find("swftbUsersAndGroupsAllOp", True)(0).Text = "Ann;Designers"
                Assert.True(CBool(GetType(ucAddQuery2).GetMethod("AddQueryInList", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(uc, {True})))
            End Using
            Dim q = Assert.Single(uc.StoreData())
            Assert.Equal({"Ann;Designers", "0", begin, [end]}, q.lstParam.ToArray())
        End Sub

        ''' <summary>A was-in-state query saved with manual dates and without its option slot opens in the editor with its dates.</summary>
        <Fact>
        Public Sub AWasInStateQueryWithoutItsOptionSlotOpensWithItsDates()
            Dim begin = CStr(New Date(2024, 1, 2)), [end] = CStr(New Date(2024, 1, 31))
            Dim uc = Report022.NewControl(Of ucAddQuery2)()
            Using f As New Form
                f.Controls.Add(uc)
                f.Show()
                uc.LoadData(Part016.Vault016.NewVault(), Report022.Std(), Queries(New PDMReportConfigData.clQuery("QueryDocumentsWasInState.sql", New List(Of String) From {"Flow", "", "Approved", "\Projects", "Ann", "0", begin, [end]})), New myPDMtools_SaveLoadOptions(Of TaskConfigData))
                CType(uc.Controls.Find("swflvQuery", True)(0), ListView).Items(0).Selected = True
                Assert.True(uc.Controls.Find("PDMReport_swfpWasInState", True)(0).Visible)
                Assert.Equal(New Date(2024, 1, 31), CType(uc.Controls.Find("swfdtpWasInStateEnd", True)(0), DateTimePicker).Value.Date)
                Assert.Equal(0, CType(uc.Controls.Find("swfcbOptionWasIn", True)(0), ComboBox).SelectedIndex)
            End Using
        End Sub

        ''' <summary>History on listed files: each event of each file through the vault's history utility.</summary>
        <Fact>
        Public Sub TheHistoryOfTheListedFilesShowsEachEventOfEachFile()
            Dim vault = Part016.Vault016.NewVault()
            Dim a = Part016.Vault016.AddFile(vault, "A.sldprt")
            a.File.LockFile(a.ParentFolder.ID, 0)
            Dim local = a.File.GetLocalPath(a.ParentFolder.ID)
            File.AppendAllText(local, "changed")
            File.SetLastWriteTimeUtc(local, Date.UtcNow.AddMinutes(1))
            a.File.UnlockFile(0, "second")
            Part016.Vault016.AddFile(vault, "B.sldprt")
            Using dlg As New swffHistory(Report022.Std(), vault, New List(Of String) From {a.File.GetLocalPath(a.ParentFolder.ID), vault.RootFolderPath & "\Gone.sldprt"})
                Dim rows = dlg.Controls.OfType(Of ListView).Single().Items.Cast(Of ListViewItem).ToList
                Assert.True(rows.Count >= 2)
                Assert.All(rows, Sub(r) Assert.Equal("A.sldprt", r.Text))
                Assert.Contains(rows, Function(r) r.SubItems(4).Text = "second")
            End Using
        End Sub

        ''' <summary>Every query file the engine and the checks load is embedded under the name they read, with the marks they replace.</summary>
        <Fact>
        Public Sub EachQueryIsEmbeddedWithTheMarksItsCallerReplaces()
            Dim queries = {
                {"PDMReport", "AddOp.sql", "User_Name|Enter_the_date_Begin|Enter_the_date_End|--Variables"},
                {"PDMReport", "ChangeStateOp.sql", "User_Name|Enter_the_date_Begin|--Variables"},
                {"PDMReport", "CheckinOp.sql", "User_Name|Enter_the_date_Begin|--Variables"},
                {"PDMReport", "DeleteOp.sql", "User_Name|Enter_the_date_Begin|--Variables"},
                {"PDMReport", "MoveOp.sql", "User_Name|Enter_the_date_Begin|--Variables"},
                {"PDMReport", "RenameOp.sql", "User_Name|Enter_the_date_Begin|--Variables"},
                {"PDMReport", "RollBackOp.sql", "User_Name|Enter_the_date_Begin|--Variables"},
                {"PDMReport", "TaskOp.sql", "User_Name|Enter_the_date_Begin|--Variables"},
                {"PDMReport", "Find_checkedout_files.sql", "Machine_Name|--Variables"},
                {"PDMReport", "RolledBackDocuments.sql", "--Variables"},
                {"PDMReport", "ShowDuplicateFilenames.sql", "Variable_Name|--EmptyValue|--Extensions|--Variables"},
                {"PDMReport", "ShowAllDeletedFilesInVault.sql", "Enter_the_path|[Deleted Date]"},
                {"PDMReport", "ShowRevisionHistory.sql", "Enter_the_path|Enter_the_FileName|[Comment]"},
                {"PDMReport", "QueryDocumentsWasInState.sql", "Workflow_Name|Enter_the_Path|Enter_User|Enter_the_date_Begin|State_Name|[Comment]"},
                {"PDMReport", "QueryDocumentsWasInState_With_Source.sql", "State_Name_Source|State_Name_Dest|Enter_User|[Comment]"},
                {"PDMReport", "QueryDocumentsWasInState_MoreRecentOnly.sql", "Workflow_Name|State_Name|Enter_User|[Comment]"},
                {"PDMReport", "SizeOfProject.sql", "Enter_the_path|Enter_RootPath"},
                {"PDMReport", "ShowTasks.sql", "User_Name|Task_Name|DECLARE @TaskID|AND TI.TaskID = @TaskID|Enter_the_date_End"},
                {"PDMReport", "QueryGoToState.sql", "Workflow_Name|State_Name|Enter_the_Path|[Current State]"},
                {"PDMReport", "ShowVariableValue.sql", "Start Path|'MaVar'|'Operator'|MaValue|as 'Path'"},
                {"PDMReport", "DRW_Without_3D.sql", "[Trouve_dans]"},
                {"PDMReport", "Search_Files_OutVault.sql", "myPath|--Extensions|--Variables"},
                {"PDMReport", "QueryToDetermineIfReorderRebuildShrinkAreRequired.sql", "No Action"},
                {"PDMReport", "ListVariableMappings.sql", "select"},
                {"PDMReport", "ListWhereAllVariablesAreUsed.sql", "select"},
                {"PDMReport", "SystemHistory.sql", "select"},
                {"PDMReport", "ShowInheritedAndExplicitGroupFolderPermissions_PDMReport.sql", "select"},
                {"PDMReport", "ShowInheritedAndExplicitUserFolderPermissions_v2_PDMReport.sql", "select"},
                {"myPDMStandard2013", "PDMCheck_Search_Files.sql", "myPath"},
                {"myPDMStandard2013", "PDMCheck_BomDelete.sql", "PDMCheck_Path|PDMCheck_FileName|LastVersionCreateOn"},
                {"myPDMStandard2013", "PDMCheck_BomLatest.sql", "PDMCheck_Path|PDMCheck_FileName|LastVersionCreateOn"},
                {"myPDMStandard2013", "PDMCheck_Drw3D.sql", "PDMCheck_Path|PDMCheck_FileName|LastVersionCreateOn"},
                {"myPDMStandard2013", "PDMCheck_3Din3D.sql", "PDMCheck_Path|PDMCheck_FileName|LastVersionCreateOn"},
                {"myPDMStandard2013", "PDMCheck_BomBadStatus_Garnora.sql", "PDMCheck_Path|PDMCheck_WFChild|PDMCheck_StatusChild|LastVersionCreateOn"},
                {"myPDMStandard2013", "PDMCheck_FirstNiv_BomBadStatus_Garnora.sql", "PDMCheck_Path|PDMCheck_WFChild|PDMCheck_StatusChild|LastVersionCreateOn"},
                {"myPDMStandard2013", "PDMCheck_Search_DRW_ASM_with_Path_Workflow_Status.sql", "PDMCheck_Path|PDMCheck_WorkFlow|PDMCheck_Status|--Extensions"},
                {"myPDMStandard2013", "PDMCheck_Search_3DFiles_with_Path_Workflow_Status.sql", "PDMCheck_Path|PDMCheck_WorkFlow|and CurrentStatusID = (select StatusID from Status where (Name = @Status and enabled = 1) and WorkflowID = (select Workflowid from Workflows where Name = @WorkFlow))"}}
            For i As Integer = 0 To queries.GetLength(0) - 1
                Dim asm = If(queries(i, 0) = "PDMReport", GetType(ucAddQuery2).Assembly, GetType(myPDMStandard2013.Service).Assembly)
                Using s = asm.GetManifestResourceStream(queries(i, 0) & "." & queries(i, 1))
                    Assert.True(s IsNot Nothing, queries(i, 1))
                    Dim text = New StreamReader(s).ReadToEnd()
                    For Each m In queries(i, 2).Split("|"c)
                        Assert.True(text.Contains(m), queries(i, 1) & ": " & m)
                    Next
                End Using
            Next
        End Sub

    End Class
End Namespace

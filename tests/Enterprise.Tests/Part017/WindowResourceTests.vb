Imports System.Reflection
Imports System.Windows.Forms
Imports CardActions
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports TorteLin.TaskActions
Imports Xunit

Namespace Part017

    ''' <summary>The add-in's windows and pages, built and filled as their commands build them (mostly behind ShowDialog, which is not reached here).</summary>
    Public Class WindowResourceTests

        Private ReadOnly _vault As EdmVault5 = Part016.Vault016.NewVault()
        Private ReadOnly _std As myPDMStandard2013.Standard = Part016.Std016.Create()

        <Fact>
        Public Sub ListOptionsSaveTheListMenuAndTheListCommandShowsTheListedFiles()
            Dim general As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            Using options As New TorteLin.swfShowListOptions()
                options.LoadData(_vault, general, _std)
                options.swfcbAddContextMenu.Checked = True
                options.StoreData(general)
            End Using
            Assert.True(myPDMStandard2013.OptionsmPDMtools.LoadmyPDMtoolsOptions(_vault, "2025").Configuration.TaskList_ContextMenu.CheckMenu)

            Dim a = Part016.Vault016.AddFile(_vault, "a.sldprt")
            _std.mcPdm.AddFileToTaskList(_vault, "Workshop", New List(Of TaskListDocPublication.FileList) From {
                New TaskListDocPublication.FileList("a.sldprt", CStr(a.File.ID), CStr(_vault.RootFolder.ID), 1, "Admin", a.FullPath)})
            Using list As New TorteLin.swfShowList With {.Vault = _vault, .myPDMstandard = _std, .ListName = "", .r_rtcmTaskGeneral = general, .AllowDeletebyOption = True}
                GetType(Form).GetMethod("OnLoad", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {EventArgs.Empty})
                Assert.Equal("Workshop", list.ListName)
                Assert.Equal("a.sldprt", Assert.Single(list.swflvList.Items.Cast(Of ListViewItem)).Text)
            End Using
        End Sub

        <Fact>
        Public Sub OptionsPagesGiveBackTheSettingsTheyShow()
            Dim config As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            config.Configuration.SerialNumber_lst = New List(Of TaskConfigData.clSerialNumber) From {New TaskConfigData.clSerialNumber("Parts", "PN-", "", "Number", "Counter", False, "", False, "", False, "", False, False, False, 0, 0, TaskConfigData.SerialNumberConfiguration.FirstConfig)}
            config.Configuration.SerialNumber_blRenameName = "Tools\Serial"
            config.Configuration.CopyLink_ActivateName = "Tools\Links"
            config.Configuration.DataRecovery_ActivateName = "Tools\Recovery"
            config.Configuration.PDMPropertiesCard_ActivateName = "Tools\Card"
            Dim stored As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            Using serial As New TorteLin.SerialNumber.cuSerialNumber(), links As New TorteLin.CopyLink.cuCopyLink(), recovery As New TorteLin.DataRecovery.ucDataRecovery(), card As New TorteLin._PDMPropertiesCard.UcPdmPropertiesCardSetupPage()
                serial.loadData(_vault, config, _std)
                Assert.True(serial.storeData(stored, _std))
                links.loadData(_vault, config, _std)
                Assert.True(links.storeData(stored, _std))
                ' These two store into the options they loaded.
                recovery.LoadData("", _vault, _std, "", config)
                config.Configuration.DataRecovery_ActivateName = ""
                recovery.StoreData()
                ' Its add button's dialog names a new menu after the menus there are.
                Dim newMenu As New myPDMStandard2013.DataRecovery.DataRecoveryConfigData.clMenu With {.sNameMenu = "", .sID = "500", .Time = "00:01"}
                Using menu As New TorteLin.DataRecovery.frmMenu(newMenu, _vault, "", config, _std, New List(Of String) From {"Recover A", "Recover B"})
                    GetType(Form).GetMethod("OnLoad", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(menu, {EventArgs.Empty})
                    Assert.Equal("myPDMtools\DataRecovery 2", menu.swftbContextMenuDataRecovery.Text)
                End Using
                card.LoadData(_vault, config, _std)
                config.Configuration.PDMPropertiesCard_ActivateName = ""
                card.StoreData()
            End Using
            Assert.Equal("Parts", Assert.Single(stored.Configuration.SerialNumber_lst).Name)
            Assert.Equal("Tools\Serial", stored.Configuration.SerialNumber_blRenameName)
            Assert.Equal("Tools\Links", stored.Configuration.CopyLink_ActivateName)
            Assert.Equal("Tools\Recovery", config.Configuration.DataRecovery_ActivateName)
            Assert.Equal("Tools\Card", config.Configuration.PDMPropertiesCard_ActivateName)
        End Sub

        <Fact>
        Public Sub RecoveryMenuClosedAfterAFailedOkStillAsksAndPutsBackItsSettings()
            Dim settings As New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(_vault, "DataRecovery", True)
            settings.SetValue("500", "before")
            Dim edited As New myPDMStandard2013.DataRecovery.DataRecoveryConfigData.clMenu With {.sNameMenu = "Recover A", .sID = "500", .sUser = "", .Time = "00:01"}
            Dim asked = 0, stage = 0
            Using menu As New TorteLin.DataRecovery.frmMenu(edited, _vault, "", New myPDMtools_SaveLoadOptions(Of TaskConfigData), _std, New List(Of String) From {"Recover A"}) With {.EditMode = True}
                Dim t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       ' Each message box is answered No (the close prompt's "discard").
                                       Dim boxes = Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot menu).ToList()
                                       For Each box In boxes
                                           asked += 1
                                           box.DialogResult = DialogResult.No
                                       Next
                                       If boxes.Count > 0 OrElse Not menu.Visible Then Return
                                       stage += 1
                                       If stage = 1 Then
                                           ' The recovery program has saved new settings; OK fails, as no user is given.
                                           settings.SetValue("500", "after")
                                           menu.BeginInvoke(New Action(AddressOf menu.swfbOK.PerformClick))
                                       ElseIf stage = 2 Then
                                           ' Then the title bar's close.
                                           menu.BeginInvoke(New Action(AddressOf menu.Close))
                                       End If
                                   End Sub
                t.Start()
                Assert.Equal(DialogResult.Cancel, menu.ShowDialog())
                t.Dispose()
            End Using
            Assert.Equal(2, asked)
            Assert.Equal("before", settings.GetValue("500"))
        End Sub

        <Fact>
        Public Sub ANewRecoveryMenuOpensOnTheFormsFirstTypeWithItsDefaultName()
            ' The add button's new menu, as ucDataRecovery makes it.
            Dim added As New myPDMStandard2013.DataRecovery.DataRecoveryConfigData.clMenu With {.sNameMenu = "", .Type = myPDMStandard2013.DataRecovery.DataRecoveryConfigData.enType.PasswordRecovery, .sID = "500", .sUser = "", .Time = "00:01"}
            Using menu As New TorteLin.DataRecovery.frmMenu(added, _vault, "", New myPDMtools_SaveLoadOptions(Of TaskConfigData), _std, New List(Of String)) With {.EditMode = False}
                menu.Show()
                Assert.Equal(0, menu.swfcbType.SelectedIndex)
                Assert.Equal("myPDMtools\DataRecovery 0", menu.swftbContextMenuDataRecovery.Text)
            End Using
        End Sub

        <Fact>
        Public Sub CopyLinkPagesLinkFormOffersTheNextFreeLinkName()
            Dim config As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            config.Configuration.AdvancedLinks = New List(Of TaskConfigData.AdvancedLink) From {New TaskConfigData.AdvancedLink With {.Id = Guid.NewGuid(), .CommandId = 200, .Name = "myPDMtools\CopyLink1"}}
            Using links As New TorteLin.CopyLink.cuCopyLink()
                links.loadData(_vault, config, _std)
                ' As the page's add button opens it (behind ShowDialog).
                Using form As New TorteLin.LinkForm With {.Vault = _vault, .Configuration = config.Configuration, .Standard = _std, .OwnerView = links.AdvancedLinksUserControl1}
                    GetType(Form).GetMethod("OnLoad", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {EventArgs.Empty})
                    Assert.Equal("myPDMtools\CopyLink2", form.NameTextBox.Text)
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub OptionsPickersListTheVaultsFoldersAndWorkflowStates()
            CType(_vault.RootFolder, IEdmFolder5).AddFolder(0, "parts")
            Using folders As New TorteLin.myPDMtools.swffSelectFolder(_vault)
                ' Its Load fills the tree from the root so, then expands the root: Mono's tree can wait on the X server there.
                Dim root As New TreeNode(_vault.RootFolder.Name) With {.Tag = _vault.RootFolder}
                GetType(TorteLin.myPDMtools.swffSelectFolder).GetMethod("AddNodesEPDM", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(folders, {root})
                Assert.Equal("parts", Assert.Single(root.Nodes.Cast(Of TreeNode)).Text)
            End Using
            Using states As New TorteLin.swffAddState()
                states.LoadData(_std, _vault)
                states.swfcbxWorkFlowsSucces.SelectedIndex = 0
                Assert.Contains("Approved", states.swfcbxStatesSucces.Items.Cast(Of String))
            End Using
        End Sub

        <Fact>
        Public Sub DocBundleTaskLaunchRecordsTheFilesOnlyConfigurationWithoutAsking()
            Dim file = Part016.Vault016.AddFile(_vault, "frame.sldasm")
            Dim task As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            task.Configuration.DocBundle_Task_AskConfiguration = True
            ' As the task's setup page shows it (its StoreData holds a WPF message box, which Mono can't load).
            Using page As New TorteLin.myPDMtools.ucDocBundleTask()
                page.LoadData(task, _vault, _std)
                Assert.True(page.swfcbAskUserConfig.Checked)
            End Using
            Dim handler = TorteLin.myPDMtools.DocBundleEventHandler.INSTANCE(_std, New myPDMtools_SaveLoadOptions(Of TaskConfigData), task, Addin017.Create(_vault))
            Dim run As New EdmTaskInstance(_vault, "Bundle")
            Dim cmd As New EdmCmd With {.mpoVault = _vault, .mpoExtra = run}

            handler.OnTaskLaunch(cmd, {New EdmCmdData With {.mlObjectID1 = file.File.ID, .mlObjectID2 = _vault.RootFolder.ID, .mlLongData1 = 1}})

            Dim chosen = (New myPDMStandard2013.clSerialization(Of List(Of Tuple(Of Integer, String)))).DeserializeData(CStr(run.GetValEx("ConfigToUse")))
            Assert.Equal(Tuple.Create(file.File.ID, file.GetConfigurations()(0)), Assert.Single(chosen))
            Assert.Equal(0S, cmd.mbCancel)
        End Sub

        <Fact>
        Public Sub TaskActionsPageKeepsItsActionsAndAllowsOneRename()
            Dim actions As New TaskActionsConfigurationManagement(Of TaskActionsConfigData), setting = ""
            actions.Configuration.lstClActions.Add(New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Rename, .VarToRename = "Number"})
            actions.SaveConfigurationToConfigString(setting)
            Using page As New ucTaskaction()
                page.LoadData(setting, _vault, _std, "Release", New myPDMtools_SaveLoadOptions(Of TaskConfigData))
                Assert.False(page.tsbRename.Enabled)
                setting = page.StoreData()
            End Using
            Dim kept As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
            Assert.True(kept.LoadConfigurationFromConfigString(setting))
            Assert.Equal("Number", Assert.Single(kept.Configuration.lstClActions).VarToRename)
            Assert.Equal("myPDMtools\TaskActions-Release", kept.Configuration.sContextMenuName)
        End Sub

        <Fact>
        Public Sub RenameCardActionFormKeepsItsRulesOnOk()
            Dim setting = ""
            Dim rename As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
            rename.Configuration.lstConditions.Add(New TaskActionsConfigData.clRenameConditions("Released", TaskActionsConfigData.enmGroupCondition.VarValue, "State", TaskActionsConfigData.enmTypeEgality.Equale, "Released", False, False))
            rename.SaveConfigurationToConfigString(setting)
            Dim action As New CardAction With {.Name = "Rename", .SerializedActionSetting = setting}
            Using frm = New TorteLin.CardActionsCommandRename().Config(action, _std, _vault)
                action.SerializedActionSetting = ""
                ' OK keeps the rules the form shows.
                GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(CType(frm, frmRenameFiles).OK_Button, {EventArgs.Empty})
            End Using
            Dim kept As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
            Assert.True(kept.LoadConfigurationFromConfigString(action.SerializedActionSetting))
            Assert.Equal("Released", Assert.Single(kept.Configuration.lstConditions).NameCondition)
        End Sub

        <Fact>
        Public Sub TaskActionsPagePastesACopiedActionInsideItsCheckOutAndCheckIn()
            Dim actions As New TaskActionsConfigurationManagement(Of TaskActionsConfigData), setting = ""
            actions.Configuration.lstClActions.AddRange({New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Checkout},
                                                          New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Taskproperties, .Name = "Card"},
                                                          New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.CheckIn}})
            actions.SaveConfigurationToConfigString(setting)
            Using page As New ucTaskaction()
                page.LoadData(setting, _vault, _std, "Release", New myPDMtools_SaveLoadOptions(Of TaskConfigData))
                page.CreateControl()
                page.swflvActions.SelectedItems.Clear()
                page.swflvActions.Items(1).Selected = True
                ' Ctrl+C then Ctrl+V on the action list.
                Dim keyDown = GetType(ucTaskaction).GetMethod("swflvActions_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
                keyDown.Invoke(page, {page.swflvActions, New KeyEventArgs(Keys.Control Or Keys.C)})
                keyDown.Invoke(page, {page.swflvActions, New KeyEventArgs(Keys.Control Or Keys.V)})
                setting = page.StoreData()
            End Using
            Dim kept As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
            Assert.True(kept.LoadConfigurationFromConfigString(setting))
            Assert.Equal({TaskActionsConfigData.enmTypeAction.Checkout, TaskActionsConfigData.enmTypeAction.Taskproperties, TaskActionsConfigData.enmTypeAction.Taskproperties, TaskActionsConfigData.enmTypeAction.CheckIn},
                         kept.Configuration.lstClActions.Select(Function(a) a.Type).ToArray())
        End Sub

        <Fact>
        Public Sub DrawingPickerLoadsWithNoDrawingsForItsCallerToFill()
            ' The BOM's open-PDF command loads it with none, then adds the drawings that have a PDF.
            Using picker As New TorteLin.swfSelectDraw()
                picker.LoadData(_std, Nothing)
                Assert.Empty(picker.swflvDraw.Items)
            End Using
        End Sub

    End Class

End Namespace

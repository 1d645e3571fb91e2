Imports System.IO
Imports System.Runtime.Serialization
Imports CardActions
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports Xunit

Namespace PartCardActions

    ''' <summary>A card button's configured actions, run in order on the card's file of a vault folder.</summary>
    Public Class CardActionsModelTests
        Implements IDisposable

        Private ReadOnly _root As String = Path.Combine(Path.GetTempPath(), "cardactions-" & Guid.NewGuid().ToString("N"))
        Private ReadOnly _vault As New EdmVault5
        Private ReadOnly _cmd As EdmCmd
        Private ReadOnly _data(0) As EdmCmdData
        ' The tests begin behind Standard's password check: the object is made without its constructor.
        Private ReadOnly _standard As Standard = CType(FormatterServices.GetUninitializedObject(GetType(Standard)), Standard)

        Public Sub New()
            Directory.CreateDirectory(_root)
            _vault.Login("Admin", "", _root)
            Dim source As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
            File.WriteAllText(source, "part")
            Dim folder As IEdmFolder5 = _vault.RootFolder
            _data(0).mlObjectID1 = folder.AddFile(0, source, "A100.txt")
            _data(0).mlObjectID2 = folder.ID
            _cmd.mpoVault = _vault
            _cmd.mbsComment = "myPDMtools.CardActions.Release"
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(_root, True)
        End Sub

        Private Shared Function StartSetting(program As String, args As String) As String
            Dim model As New Start.StartModel("", Nothing, Nothing)
            model.StartSaveLoad.Configuration.eStartType = Start.eStartType.Execute
            model.StartSaveLoad.Configuration.ExecutePathCFN = program
            model.StartSaveLoad.Configuration.ArgsCFN = args
            Return model.SaveDatas()
        End Function

        ''' <summary>The options as the settings page saves them, with one button.</summary>
        Private Shared Function Options(ParamArray actions() As CardAction) As myPDMtools_SaveLoadOptions(Of TaskConfigData)
            Dim buttons As New Dictionary(Of String, List(Of CardAction))(StringComparer.OrdinalIgnoreCase)
            buttons.Add("Release", actions.ToList())
            Dim config As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            config.Configuration.CardActions_Datas = [Shared].SerializeObject(buttons)
            Return config
        End Function

        Private Function Run(config As myPDMtools_SaveLoadOptions(Of TaskConfigData)) As CardActionsModel
            Dim commands As New List(Of ICardActionsCommand) From {New Pause.CardActionsCommandPause, Nothing, New Start.CardActionsCommandStart}
            Dim model As New CardActionsModel(_vault, _standard, config, commands, 0)
            Dim cmd As EdmCmd = _cmd
            model.RunCommands(cmd, _data, cmd.mpoExtra)
            Return model
        End Function

        <Fact>
        Public Sub ButtonRunsItsActionsInOrder()
            Dim output As String = Path.Combine(_root, "started.txt")
            Dim config = Options(New CardAction With {.Command = ECardActionsCommands.Pause, .SerializedActionSetting = "0"},
                                 New CardAction With {.Command = ECardActionsCommands.eConfig, .SerializedActionSetting = StartSetting("/bin/sh", "-c ""echo |I#name| > '" & output & "'""")})
            Dim model As CardActionsModel = Run(config)

            Dim actions As List(Of CardAction) = model.CardButtons("release")
            Assert.All(actions, Sub(a) Assert.Equal(ActionStatus.Success, a.ActionStatus))
            For i As Integer = 1 To 100
                If File.Exists(output) AndAlso File.ReadAllText(output).Trim() <> "" Then Exit For
                Threading.Thread.Sleep(50)
            Next
            Assert.Equal("A100", File.ReadAllText(output).Trim())
        End Sub

        <Fact>
        Public Sub FailingActionStopsTheButton()
            Dim model As New CardActionsModel(_vault, _standard, Options(
                New CardAction With {.Command = ECardActionsCommands.Pause, .SerializedActionSetting = "0"},
                New CardAction With {.Command = ECardActionsCommands.eConfig, .SerializedActionSetting = StartSetting(Path.Combine(_root, "missing-program"), "")},
                New CardAction With {.Command = ECardActionsCommands.Pause, .SerializedActionSetting = "0"}),
                New List(Of ICardActionsCommand) From {New Pause.CardActionsCommandPause, New Start.CardActionsCommandStart}, 0)
            Dim cmd As EdmCmd = _cmd
            Assert.ThrowsAny(Of Exception)(Function() model.RunCommands(cmd, _data, cmd.mpoExtra))

            Dim actions As List(Of CardAction) = model.CardButtons("Release")
            Assert.Equal(ActionStatus.Success, actions(0).ActionStatus)
            Assert.Equal(ActionStatus.eInvoked, actions(1).ActionStatus)
            Assert.Equal(ActionStatus.READY, actions(2).ActionStatus)
        End Sub

        <Fact>
        Public Sub ActionWithoutItsCommandFailsWithItsError()
            Dim model As New CardActionsModel(_vault, _standard, Options(
                New CardAction With {.Command = ECardActionsCommands.Rename},
                New CardAction With {.Command = ECardActionsCommands.Pause, .SerializedActionSetting = "0"}),
                New List(Of ICardActionsCommand) From {New Pause.CardActionsCommandPause}, 0)
            Dim cmd As EdmCmd = _cmd
            Dim ex = Assert.Throws(Of Exceptions.CardActionsCommandException)(Function() model.RunCommands(cmd, _data, cmd.mpoExtra))

            Dim actions As List(Of CardAction) = model.CardButtons("Release")
            Assert.Equal(ActionStatus.Failed, actions(0).ActionStatus)
            Assert.Equal(actions(0).Error, ex.Message)
            Assert.Equal(ActionStatus.READY, actions(1).ActionStatus)
        End Sub

        <Fact>
        Public Sub AddInsButtonsCheckTheCardsFileOutAndBackIn()
            Dim buttons As New Dictionary(Of String, List(Of CardAction))(StringComparer.OrdinalIgnoreCase)
            buttons.Add("Edit", New List(Of CardAction) From {New CardAction With {.Command = ECardActionsCommands.Custom_CheckOut}})
            buttons.Add("Done", New List(Of CardAction) From {New CardAction With {.Command = ECardActionsCommands.Custom_Checkin, .SerializedActionSetting = "done"}})
            Dim config As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            config.Configuration.CardActions_Datas = [Shared].SerializeObject(buttons)
            Dim s = Part016.Std016.Create()
            Dim file As IEdmFile5 = _vault.GetObject(EdmObjectType.EdmObject_File, _data(0).mlObjectID1)
            file.UnlockFile(0, "added")
            Dim addIn = Part017.Addin017.Create(_vault)

            ' As OnCmd does for a button whose comment starts with myPDMtools.CardActions, behind the licence check.
            Dim cmd As EdmCmd = _cmd
            cmd.mbsComment = "myPDMtools.CardActions.Edit"
            Part017.Addin017.Invoke(addIn, "StartCardAction", cmd, _data, s, "", config)
            file.Refresh()
            Assert.True(file.IsLocked)

            cmd.mbsComment = "myPDMtools.CardActions.Done"
            Part017.Addin017.Invoke(addIn, "StartCardAction", cmd, _data, s, "", config)
            file.Refresh()
            Assert.False(file.IsLocked)
        End Sub

        <Fact>
        Public Sub RenameButtonNamesTheFileAfterTheVariableOfTheConditionItMeets()
            Dim card = CType(_vault.GetObject(EdmObjectType.EdmObject_File, _data(0).mlObjectID1), IEdmFile5).GetEnumeratorVariable()
            card.SetVar("Kind", "", "Part") : card.SetVar("Number", "", "P-1") : card.SetVar("Stock", "", "T-9") : card.Flush()
            Dim rename As New TorteLin.TaskActions.TaskActionsConfigurationManagement(Of TorteLin.TaskActions.TaskActionsConfigData)
            For Each c In {({"Part", "Number"}), ({"Tube", "Stock"})}
                rename.Configuration.lstConditions.Add(New TorteLin.TaskActions.TaskActionsConfigData.clRenameConditions(c(0), TorteLin.TaskActions.TaskActionsConfigData.enmGroupCondition.VarValue, "Kind",
                                                       TorteLin.TaskActions.TaskActionsConfigData.enmTypeEgality.Equale, c(0), False, False) With {.VarToRename = c(1)})
            Next
            Dim setting As String = ""
            rename.SaveConfigurationToConfigString(setting)
            Dim model As New CardActionsModel(_vault, Part016.Std016.Create(), Options(New CardAction With {.Command = ECardActionsCommands.Rename, .SerializedActionSetting = setting}),
                                              New List(Of ICardActionsCommand) From {New TorteLin.CardActionsCommandRename}, 0)
            Dim cmd As EdmCmd = _cmd

            model.RunCommands(cmd, _data, cmd.mpoExtra)

            Assert.Equal("P-1.txt", CType(_vault.GetObject(EdmObjectType.EdmObject_File, _data(0).mlObjectID1), IEdmFile5).Name)
        End Sub

        <Fact>
        Public Sub StartTaskActionQueuesItsTaskOnTheCardsFile()
            Dim other As New EdmTaskInstance(_vault, "Print", False)
            Dim publish As New EdmTaskInstance(_vault, "Publish", False)
            Dim tasks As IEdmTaskMgr = _vault.CreateUtility(EdmUtility.EdmUtil_TaskMgr)
            Dim setting As New TorteLin.StartTask.StartTaskConfigurationManagement(Of TorteLin.StartTask.StartTaskConfigData)
            setting.Configuration.IdTask = tasks.GetTasks().Single(Function(t) t.mbsTaskName = "Publish").mlTaskID
            Dim text As String = ""
            setting.SaveConfigurationToConfigString(text)
            Dim model As New CardActionsModel(_vault, Part016.Std016.Create(), Options(New CardAction With {.Command = ECardActionsCommands.Start_Task, .SerializedActionSetting = text}),
                                              New List(Of ICardActionsCommand) From {New TorteLin.CardActionsCommandStartTask}, 0)
            Dim cmd As EdmCmd = _cmd

            model.RunCommands(cmd, _data, cmd.mpoExtra)

            Dim data = XDocument.Load(Path.Combine(_root, "vault.pdm.xml")).Descendants("task")
            Assert.Empty(data.Single(Function(t) CStr(t.Attribute("name")) = "Print").Elements("run"))
            Assert.Equal(_data(0).mlObjectID1, CInt(data.Single(Function(t) CStr(t.Attribute("name")) = "Publish").Element("run").Element("item").Attribute("id")))
        End Sub

        <Fact>
        Public Sub StartTaskActionWhoseTaskIsGoneFailsTheButton()
            Dim other As New EdmTaskInstance(_vault, "Print", False)
            Dim setting As New TorteLin.StartTask.StartTaskConfigurationManagement(Of TorteLin.StartTask.StartTaskConfigData)
            setting.Configuration.IdTask = CType(_vault.CreateUtility(EdmUtility.EdmUtil_TaskMgr), IEdmTaskMgr).GetTasks().Single().mlTaskID + 1
            Dim text As String = ""
            setting.SaveConfigurationToConfigString(text)
            Dim model As New CardActionsModel(_vault, Part016.Std016.Create(), Options(New CardAction With {.Command = ECardActionsCommands.Start_Task, .SerializedActionSetting = text}),
                                              New List(Of ICardActionsCommand) From {New TorteLin.CardActionsCommandStartTask}, 0)
            Dim cmd As EdmCmd = _cmd

            Assert.Throws(Of Exceptions.CardActionsCommandException)(Function() model.RunCommands(cmd, _data, cmd.mpoExtra))

            Assert.Equal(ActionStatus.Failed, model.CardButtons("Release").Single().ActionStatus)
            Assert.Empty(XDocument.Load(Path.Combine(_root, "vault.pdm.xml")).Descendants("task").Single().Elements("run"))
        End Sub
    End Class
End Namespace

' Drives the actions task's service end to end on a test vault. A helper builds the service
' without running its constructor and sets its private fields by reflection. Each test then hands
' it files or selection data and checks the vault afterwards. The first test runs a check-out,
' rename and check-in chain, the second resolves a host selection against the versions recorded at
' launch, and the third queues another task only for files whose extension meets a condition.
' Field names are passed as strings, so renaming a service field breaks these tests only when they
' run.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports TorteLin.TaskActions
Imports Xunit

Namespace Part017

    ''' <summary>The task that runs a chain of actions on the files it is given, behind its licence and report checks.</summary>
    Public Class TaskActionsTests

        Private ReadOnly _vault As EdmVault5 = Part016.Vault016.NewVault()
        Private ReadOnly _std As myPDMStandard2013.Standard = Part016.Std016.Create()

        ''' <summary>The service as its constructor leaves it, with the report built behind its check.</summary>
        Private Function Service(ParamArray actions() As TaskActionsConfigData.clAction) As clTaskActionsService
            Addin017.Client(_std, _vault)
            ' GetUninitializedObject allocates the service without calling any constructor, so
            ' every field the run needs must be set below; any field left out stays Nothing or
            ' zero.
            Dim s = CType(FormatterServices.GetUninitializedObject(GetType(clTaskActionsService)), clTaskActionsService)
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
            Dim options As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
            options.Configuration.lstClActions.AddRange(actions)
            options.Configuration.CommentCheckIn = "renamed by the task"
            s.rtcmTaskOptionsTaskAction = options
            Dim general As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            ' The report planted below is created in this same new folder.
            general.Configuration.General_PathReport = Part016.Std016.NewFolder()
            ' Each value is cast with CObj so that all seven anonymous objects share one shape (n
            ' As String, v As Object) and the array literal can infer a single element type;
            ' without it the differing value types would give different anonymous types.
            For Each f In {New With {.n = "myPDMStandardPDMTaskActions", .v = CObj(_std)}, New With {.n = "rtcmTaskOptionsGeneral", .v = CObj(general)},
                           New With {.n = "rtcmTaskOptionsTask", .v = CObj(New myPDMtools_SaveLoadOptions(Of TaskConfigData))}, New With {.n = "riedmOnCmdVault", .v = CObj(_vault)},
                           New With {.n = "edmUserLogged", .v = CObj(_vault.GetLoggedInUser())}, New With {.n = "TaskInstance", .v = CObj(New EdmTaskInstance(_vault, "Actions"))},
                           New With {.n = "myPDMReport", .v = CObj(Part016.Report016.Create(general.Configuration.General_PathReport, "TaskActions"))}}
                ' GetField returns Nothing for a name that is not a non-public instance field of
                ' the service, and SetValue then throws, so a renamed field shows up here rather
                ' than as a wrong result.
                GetType(clTaskActionsService).GetField(f.n, flags).SetValue(s, f.v)
            Next
            Return s
        End Function

        <Fact>
        Public Sub ChainChecksOutRenamesAfterTheCardAndChecksIn()
            Dim file = Part016.Vault016.AddFile(_vault, "a.txt")
            Dim card = file.File.GetEnumeratorVariable()
            ' This is the card value the rename step reads, and Flush writes it so the service
            ' sees it when it runs.
            card.SetVar("Number", "", "A-100") : card.Flush()
            ' The three actions are given in chain order: check out, rename from the Number
            ' variable, then check in. The assertions below expect the file to be renamed and no
            ' longer locked after the whole chain.
            Dim actions = Service(New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Checkout},
                                  New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Rename, .VarToRename = "Number"},
                                  New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.CheckIn})

            ' Its result is that of the report it writes last, named after the computer (My.Computer, which Mono does not always load).
            actions.Run(New List(Of ePDMFile) From {file}, New List(Of clTaskActionsService.FolderTaskProperties))

            ' The file is fetched again by ID so its name and lock state come from the vault after
            ' the run, not from the object built before it.
            Dim renamed As IEdmFile5 = _vault.GetObject(EdmObjectType.EdmObject_File, file.File.ID)
            ' The expected name is A-100 from the card plus the original .txt extension.
            Assert.Equal("A-100.txt", renamed.Name)
            Assert.False(renamed.IsLocked)
        End Sub

        <Fact>
        Public Sub TaskTakesTheSelectedFilesAtTheirLaunchVersionAndTheFilesOfSelectedFolders()
            Dim a = Part016.Vault016.AddFile(_vault, "a.txt")
            Dim sub1 As IEdmFolder5 = _vault.RootFolder.AddFolder(0, "sub")
            Dim src = Path.Combine(Part016.Std016.NewFolder(), "b.txt")
            IO.File.WriteAllText(src, "b")
            ' b.txt is added to sub from a file written outside the vault, so it is never part of
            ' the launch record below.
            Dim b As IEdmFile5 = _vault.GetObject(EdmObjectType.EdmObject_File, sub1.AddFile(0, src))
            ' The versions the launch recorded on the task (FileAndParentID).
            Dim task As New EdmTaskInstance(_vault, "Actions")
            ' Only a.txt is recorded, at version 1 under the root folder; b.txt has no entry.
            Dim launched As New List(Of TorteLin.myPDMtools.Generate.FileAndParentID) From {New TorteLin.myPDMtools.Generate.FileAndParentID With {.IDFile = a.File.ID, .IDFolder = _vault.RootFolder.ID, .Version = 1}}
            Using m As New MemoryStream
                ' The list is serialized as XML and stored as text in the task variable, which is
                ' the form GetVersionToppoData is then given.
                Call New Xml.Serialization.XmlSerializer(launched.GetType()).Serialize(m, launched)
                task.SetValEx("FileAndParentID", Text.Encoding.UTF8.GetString(m.ToArray()))
            End Using
            Dim addIn = Addin017.Create(_vault)
            Dim versions = Addin017.Invoke(addIn, "GetVersionToppoData", _std, task)
            ' The host's selection: a file (type 1) and a folder (type 2, its ID first).
            Dim data() As EdmCmdData = {New EdmCmdData With {.mlObjectID1 = a.File.ID, .mlObjectID2 = _vault.RootFolder.ID, .mlLongData1 = 1},
                                        New EdmCmdData With {.mlObjectID1 = sub1.ID, .mlObjectID2 = _vault.RootFolder.ID, .mlLongData1 = 2}}
            Dim folders As New List(Of clTaskActionsService.FolderTaskProperties)

            ' versions carries the launch record; folders is passed empty and read afterwards, so
            ' it is filled in place.
            Dim files = CType(Addin017.Invoke(addIn, "GetePDMFileToProcess", data, _vault, _std, versions, folders, False, False), List(Of ePDMFile))

            Assert.Equal({"a.txt", "b.txt"}, files.Select(Function(f) f.Name).ToArray())
            ' a.txt keeps the version 1 recorded at launch, while b.txt is reached through its
            ' folder and absent from the record, so it gets -1.
            Assert.Equal({1, -1}, files.Select(Function(f) f.Version).ToArray())
            ' The root folder, a.txt's parent in the selection, comes first, followed by the
            ' selected folder sub.
            Assert.Equal({_vault.RootFolder.ID, sub1.ID}, folders.Select(Function(f) f.folder.ID).ToArray())
        End Sub

        <Fact>
        Public Sub StartTaskActionQueuesItsTaskForTheFilesMeetingItsCondition()
            Dim part = Part016.Vault016.AddFile(_vault, "a.sldprt")
            Dim drawing = Part016.Vault016.AddFile(_vault, "a.slddrw")
            ' The Single call below requires this to be the vault's only task; any other task
            ' would make it throw.
            Dim publish As New EdmTaskInstance(_vault, "Publish", False)
            Dim tasks As IEdmTaskMgr = _vault.CreateUtility(EdmUtility.EdmUtil_TaskMgr)
            Dim setting As New TorteLin.StartTask.StartTaskConfigurationManagement(Of TorteLin.StartTask.StartTaskConfigData)
            setting.Configuration.IdTask = tasks.GetTasks().Single().mlTaskID
            Dim text As String = ""
            ' The StartTask setting naming that task's ID is written into text, which becomes the
            ' action's SerializedSetting.
            setting.SaveConfigurationToConfigString(text)
            ' The condition tests the file extension for "drw": a.slddrw contains it and a.sldprt
            ' does not, so only the drawing should be queued.
            Dim actions = Service(New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.StartTask, .SerializedSetting = text,
                                  .ConditionToapply = True, .ConditionIf = "|I#fileextension|", .conditionType = TaskActionsConfigData.enConditionToApply.Contains, .conditionValue = "drw"})

            actions.Run(New List(Of ePDMFile) From {part, drawing}, New List(Of clTaskActionsService.FolderTaskProperties))

            ' The test vault keeps its data in vault.pdm.xml, where each queued file appears as an
            ' item under a run element.
            Dim items = XDocument.Load(Path.Combine(_vault.RootFolderPath, "vault.pdm.xml")).Descendants("run").Elements("item")
            ' Assert.Single also fails if the part was queued as well.
            Assert.Equal(drawing.File.ID, CInt(Assert.Single(items).Attribute("id")))
        End Sub

    End Class

End Namespace

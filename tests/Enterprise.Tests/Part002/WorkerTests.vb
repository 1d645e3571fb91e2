Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports DataRecovery
Imports DataRecovery.Talsaro.EPDM.DataRecovery
Imports EPDM.Interop.epdm
Imports SolidWorks.Interop.sldworks
Imports Xunit

Namespace Part002

    ''' <summary>
    ''' The workers' jobs with no main form: the copy runs whole, as its callers allow; the steps of
    ''' the other workers are called where their run first needs the form's controls.
    ''' </summary>
    Public Class WorkerTests

        Private Shared Function Invoke(ByVal target As Object, ByVal name As String, ByVal args() As Object) As Object
            Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
        End Function

        Private Shared Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
            target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
        End Sub

        <Fact>
        Public Sub FoldersAreCopiedIntoTheVaultWithTheirFilesPastTheFiltersAndACopiedFileIsSkippedOnResume()
            Dim r As New Run002()
            Dim src = Run002.Source("a.txt", "b.tmp", "Sub\c.txt")
            Dim settings As New clSettingsCopy With {.stxtFolderEPDM = r.Vault.RootFolderPath, .cbExclureExt = True, .lstExclureExt = New List(Of String) From {"tmp"}}
            settings.lstFilesCopied.Add(Path.Combine(src, "a.txt"))
            Dim copy = r.NewCopy(settings)
            Dim report = Part016.Report016.Create(Part016.Std016.NewFolder())
            copy.ReportOk = report.AddGroup("ok") : copy.ReportAlreadyExist = report.AddGroup("exists")
            copy.ReportError = report.AddGroup("error") : copy.ReportFiler = report.AddGroup("filtered")
            Dim folder As New clDeclare.FolderEPDM With {.cFolderWindows = src, .cFolderEPDMParentID = CType(r.Vault.RootFolder, IEdmFolder5).ID}
            folder.cFolderChilds.Add(New clDeclare.FolderEPDM With {.cFolderWindows = Path.Combine(src, "Sub")})
            copy.ExecuteCopy(New List(Of clDeclare.FolderEPDM) From {folder})
            Dim copied = Path.Combine(r.Vault.RootFolderPath, "Drawings")
            Assert.NotNull(r.Vault.GetFileFromPath(Path.Combine(copied, "Sub", "c.txt"), Nothing))
            Assert.Null(r.Vault.GetFileFromPath(Path.Combine(copied, "a.txt"), Nothing))
            Assert.Null(r.Vault.GetFileFromPath(Path.Combine(copied, "b.tmp"), Nothing))
            Assert.Equal(1, copy.ReportFiler.GetItems.Count)
            ' Past its stop time, an unattended run copies nothing more.
            Dim later = Run002.Source("d.txt")
            Dim stopped As New clCopy(r.Std, Nothing, r.Vault, Stopwatch.StartNew(), New List(Of String), True, "00:00", myPDMStandard2013.DataRecovery.DataRecoveryConfigData.enTimeProcess.Nocturne)
            stopped.clSettings = settings
            stopped.ReportOk = copy.ReportOk : stopped.ReportError = copy.ReportError
            stopped.ExecuteCopy(New List(Of clDeclare.FolderEPDM) From {New clDeclare.FolderEPDM With {.cFolderWindows = later, .cFolderEPDMParentID = folder.cFolderEPDMParentID}})
            Assert.Null(r.Vault.GetFileFromPath(Path.Combine(copied, "d.txt"), Nothing))
        End Sub

        <Fact>
        Public Sub TheFilesCheckedOutBelowAChosenFolderWithTheListedExtensionsAreCollectedForCheckIn()
            Dim r As New Run002()
            Dim job = CType(r.Vault.RootFolder, IEdmFolder5).AddFolder(0, "Job").AddFolder(0, "Sub")
            For Each name In {"a.sldprt", "b.txt", "c.sldprt"}
                Dim src = Path.Combine(Part016.Std016.NewFolder(), name)
                File.WriteAllText(src, name)
                Dim f As IEdmFile5 = r.Vault.GetObject(EdmObjectType.EdmObject_File, job.AddFile(0, src))
                If name = "c.sldprt" Then f.UnlockFile(0, "in")
            Next
            ' Built as its constructor leaves it: reflection can't hand it the missing form.
            Dim checkIn = FormatterServices.GetUninitializedObject(GetType(clCopy).Assembly.GetType("DataRecovery.ServiceCheckIn"))
            SetField(checkIn, "_myCADstandard", r.Std)
            SetField(checkIn, "_iedmGlobalVault", r.Vault)
            checkIn.OptionsCheckin = New myPDMStandard2013.ucCheckinOptions.SettingCheckIn With {.CheckExtension = True, .ListExtension = "sldprt;slddrw"}
            Dim files As New List(Of FileAndParent)
            Invoke(checkIn, "GetAllFilesToArchive", {r.Vault.GetFolderFromPath(Path.Combine(r.Vault.RootFolderPath, "Job")), files})
            Assert.Equal({"a.sldprt"}, files.Select(Function(f) f.EpdmFile.Name))
        End Sub

        <Fact>
        Public Sub AnExtensionListWithARepeatAndATrailingSeparatorCollectsEachListedFileOnce()
            Dim r As New Run002()
            Dim job = CType(r.Vault.RootFolder, IEdmFolder5).AddFolder(0, "Job")
            For Each name In {"a.sldprt", "b.txt"}
                Dim src = Path.Combine(Part016.Std016.NewFolder(), name)
                File.WriteAllText(src, name)
                job.AddFile(0, src)
            Next
            Dim checkIn = FormatterServices.GetUninitializedObject(GetType(clCopy).Assembly.GetType("DataRecovery.ServiceCheckIn"))
            SetField(checkIn, "_myCADstandard", r.Std)
            SetField(checkIn, "_iedmGlobalVault", r.Vault)
            checkIn.OptionsCheckin = New myPDMStandard2013.ucCheckinOptions.SettingCheckIn With {.CheckExtension = True, .ListExtension = "sldprt;SLDPRT;"}
            Dim files As New List(Of FileAndParent)
            Invoke(checkIn, "GetAllFilesToArchive", {job, files})
            Assert.Equal({"a.sldprt"}, files.Select(Function(f) f.EpdmFile.Name))
        End Sub

        <Fact>
        Public Sub ASheetRowIsWrittenToTheCardOfEveryConfigurationAndAnUnknownColumnIsReported()
            Dim r As New Run002()
            Part016.Vault016.AddData(r.Vault, "variables", <variable id="901" name="Description" type="1"/>, <variable id="902" name="Made" type="4"/>)
            Dim f = Part016.Vault016.AddFile(r.Vault, "plate.txt")
            Dim import As New clImport(r.Std, Nothing, r.Vault, Nothing, "", "", Nothing, Stopwatch.StartNew())
            import.clSettings = New clSettingsImport With {.TypeConfiguration = clDeclare.ConfigurationType.eAllConfig, .lstColNameDate = New List(Of String) From {"Made"}}
            Dim batch As IEdmBatchUpdate2 = r.Vault.CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
            SetField(import, "iedmBatchUpdate", batch)
            SetField(import, "iedmVariableMgr", r.Vault)
            Dim row As New clDeclare.stPairValues With {.Key = "plate", .PropertiesValues = New List(Of String) From {"Description|;|Base plate", "Made|;|2024-03-05", "Colour|;|red"}}
            Dim args() As Object = {f, row, New List(Of String), ""}
            Assert.True(CBool(Invoke(import, "ApplyModificationVarToFileAPI", args)))
            Assert.Contains("Colour -> ", CStr(args(3)))
            Dim errors() As EdmBatchError2 = Nothing
            Assert.Equal(0, batch.CommitUpdate(errors))
            Dim vars = f.File.GetEnumeratorVariable("")
            Dim v As Object = Nothing
            Assert.True(vars.GetVar("Description", "@", v))
            Assert.Equal("Base plate", v)
            vars.GetVar("Made", "@", v)
            Assert.Equal(New Date(2024, 3, 5).ToShortDateString, v)
        End Sub

        <Fact>
        Public Sub SheetRowsNamingFoldersGoToTheFolderStepAndMissingFilePathsToTheTemplateStep()
            Dim r As New Run002()
            Dim import As New clImport(r.Std, Nothing, r.Vault, Nothing, "", "", Nothing, Stopwatch.StartNew())
            import.clSettings = New clSettingsImport With {._sbCreateFiles = True}
            Dim rows = {"\Projects\P1", "\Parts\new.sldprt", "plate"}.Select(Function(k) New clDeclare.stPairValues With {.Key = k}).ToList()
            Dim toCreate As New List(Of clDeclare.stPairValues)
            Dim args() As Object = {rows, toCreate}
            Dim folders = CType(Invoke(import, "SearchFolderInExcel", args), List(Of clDeclare.stPairValues))
            Assert.Equal({r.Vault.RootFolderPath & "\Projects\P1"}, folders.Select(Function(x) x.Key))
            Assert.Equal({r.Vault.RootFolderPath & "\Parts\new.sldprt"}, toCreate.Select(Function(x) x.Key))
            Assert.Equal({toCreate(0).Key, "plate"}, rows.Select(Function(x) x.Key))
        End Sub

        <Fact>
        Public Sub TheRowsFolderTakesThePermissionsOfTheModelFolderAndAMissingModelIsReported()
            Dim r As New Run002()
            Dim root As IEdmFolder5 = r.Vault.RootFolder
            Dim model = root.AddFolder(0, "Model")
            Dim target = root.AddFolder(0, "Job")
            Dim user = CType(r.Vault, IEdmUserMgr5).GetLoggedInUser()
            Part016.Vault016.AddData(r.Vault, "permissions", <permission owner=<%= user.ID %> folder=<%= model.ID %> rights="5"/>)
            Dim import As New clImport(r.Std, Nothing, r.Vault, Nothing, "", "", Nothing, Stopwatch.StartNew())
            Dim row As New clDeclare.stPairValues With {.Key = target.LocalPath, .stPermission = model.LocalPath}
            Dim args() As Object = {New List(Of IEdmUserGroup5), New List(Of IEdmUser5) From {user}, row, ""}
            Assert.True(CBool(Invoke(import, "ProcessPermissionsForItem", args)))
            Dim perms() As EdmFolderPermission = Nothing
            CType(r.Vault, IEdmUserMgr5).GetFolderPermissions(user.ID, EdmObjectType.EdmObject_User, target.ID, 1, perms)
            Assert.Equal(5, perms.Single().mlPermissions)
            row.stPermission = Path.Combine(r.Vault.RootFolderPath, "NoModel")
            args = {New List(Of IEdmUserGroup5), New List(Of IEdmUser5) From {user}, row, ""}
            Assert.False(CBool(Invoke(import, "ProcessPermissionsForItem", args)))
            Assert.StartsWith(row.stPermission & " : ", CStr(args(3)))
        End Sub

        <Fact>
        Public Sub AFolderTemplateNamedOnTheRowCreatesItsFoldersAndAnUnknownOneIsReported()
            Dim r As New Run002()
            Part016.Vault016.AddData(r.Vault, "templates", <template name="Project"><folder path="Drawings"/><folder path="Parts"/></template>)
            Dim import As New clImport(r.Std, Nothing, r.Vault, Nothing, "", "", Nothing, Stopwatch.StartNew())
            Dim job = CType(r.Vault.RootFolder, IEdmFolder5).AddFolder(0, "P100")
            Dim args() As Object = {job, "Project", ""}
            Dim made = CType(Invoke(import, "RunTemplateEx", args), Object())
            Assert.Equal(2, made.Length)
            Assert.NotNull(r.Vault.GetFolderFromPath(Path.Combine(job.LocalPath, "Parts")))
            args = {job, "Other", ""}
            Assert.Null(Invoke(import, "RunTemplateEx", args))
            Assert.StartsWith("Other: ", CStr(args(2)))
        End Sub

        <Fact>
        Public Sub TheExportsOwnWorkbookHoldsTheIdAndConfigurationHeadersAndABlockedDestinationTakesTheNextName()
            Dim r As New Run002()
            Dim extract As New clExtract(r.Std, Nothing, r.Vault, Nothing, "", "", "", Stopwatch.StartNew()) With {.AutoMode = True}
            Dim excel As New Microsoft.Office.Interop.Excel.Application
            SetField(extract, "ExcelApp", excel)
            Dim book = excel.Workbooks.Open(CStr(Invoke(extract, "CreateTempExtractTemplateFile", {"Number", "Configuration"})))
            Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = book.ActiveSheet
            Assert.Equal({"Number", "Configuration"}, {sheet.Cells(1, 1).Value2, sheet.Cells(1, 2).Value2})
            Dim dest = Path.Combine(Part016.Std016.NewFolder(), "out.xlsx")
            Directory.CreateDirectory(dest)
            Invoke(extract, "SaveClasseur", {book, dest})
            Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(dest), "out-1.xlsx")))
        End Sub

        <Fact>
        Public Sub TheExportListsTheFilesOfItsExtensionsBelowTheRootAndTheFoldersWithTheirDepth()
            Dim r As New Run002()
            Dim root As IEdmFolder5 = r.Vault.RootFolder
            Dim a = root.AddFolder(0, "A")
            Dim b = a.AddFolder(0, "B")
            For Each name In {"x.sldprt", "y.txt"}
                Dim src = Path.Combine(Part016.Std016.NewFolder(), name)
                File.WriteAllText(src, name)
                b.AddFile(0, src)
            Next
            Dim extract As New clExtract(r.Std, Nothing, r.Vault, Nothing, "", "", "", Stopwatch.StartNew())
            extract.clSettings = New clSettingsExtract With {.blOnlyExt = True, .OnlyExtList = New List(Of String) From {"sldprt"}}
            Dim files As New List(Of FileAndParent)
            Invoke(extract, "RetrieveAllFiles", {New clDeclare.AxFolder(root.ID), files})
            Assert.Equal({"x.sldprt"}, files.Select(Function(f) f.EpdmFile.Name))
            Dim folders As New List(Of clDeclare.FolderAndLevel)
            extract.RetrieveAllFolders(root, folders, 0)
            Assert.Equal({"A:1", "B:2"}, folders.Select(Function(f) f.edmFolder.Name & ":" & f.iLevel))
        End Sub

        ''' <summary>
        ''' A vault with the part Parts\bracket.sldprt and, at its root, the given assemblies, each
        ''' referencing C:\Old\Parts\bracket.sldprt; the reference service as its constructor leaves
        ''' it once the CAD library's password check has let it through, with its report groups.
        ''' </summary>
        Private Shared Function References(ByVal r As Run002, ByVal deps As ServiceDependencies, ParamArray names() As String) As String
            Dim root As IEdmFolder5 = r.Vault.RootFolder
            Dim outside = Part016.Std016.NewFolder()
            For Each name In names.Concat({"Parts\bracket.sldprt"})
                Dim src = Path.Combine(outside, Path.GetFileName(name))
                Dim body = If(name.EndsWith(".sldasm"), "<Reference path=""C:\Old\Parts\bracket.sldprt""/>", "")
                File.WriteAllText(src, "<CadDocument version=""2015""><Summary/>" & body & "</CadDocument>")
                Dim folder = If(name.Contains("\"), root.AddFolder(0, "Parts"), root)
                CType(r.Vault.GetObject(EdmObjectType.EdmObject_File, folder.AddFile(0, src)), IEdmFile5).UnlockFile(0, "added")
            Next
            Dim sw = CType(FormatterServices.GetUninitializedObject(GetType(myPDMSWManager.myPDMSolidWorks.SolidWorks)), myPDMSWManager.myPDMSolidWorks.SolidWorks)
            sw.mcSolidWorks = New myPDMSWManager.myPDMSolidWorks.Application
            SetField(deps, "myCADstandard", r.Std)
            SetField(deps, "myCADSolidWorks", sw)
            SetField(deps, "g_swApp", New SldWorks)
            SetField(deps, "edmVault", r.Vault)
            SetField(deps, "intUserId", CType(r.Vault, IEdmUserMgr5).GetLoggedInUser().ID)
            SetField(deps, "stComputerName", My.Computer.Name.ToLower)
            Dim report = Part016.Report016.Create(Part016.Std016.NewFolder())
            deps.ReportModify = report.AddGroup("modified") : deps.ReportDependenceNoModified = report.AddGroup("not modified")
            deps.ReportWithoutDependence = report.AddGroup("without") : deps.ReportError = report.AddGroup("error")
            deps.CheckAssembly = True
            Return Path.Combine(root.LocalPath, "Parts", "bracket.sldprt")
        End Function

        Private Shared Function ReferencesOf(ByVal file As String) As IEnumerable(Of String)
            Return CType(New SldWorks().GetDocumentDependencies2(file, False, False, False), String()).Where(Function(p) p.Contains("\") OrElse p.Contains("/"))
        End Function

        <Fact>
        Public Sub ReferencesOutsideTheVaultAreFoundAndRepointedToTheVaultCopyAndTheFileIsCheckedIn()
            Dim r As New Run002()
            Dim deps = CType(FormatterServices.GetUninitializedObject(GetType(ServiceDependencies)), ServiceDependencies)
            Dim copy = References(r, deps, "frame.sldasm")
            Dim found = deps.AnalyseDependencies(r.Vault.RootFolderPath)
            Dim frame = found.Single()
            Assert.Equal({"C:\Old\Parts\bracket.sldprt", copy}, frame.lstRefOutOfePDM.Single())
            ' The review screen applies each proposal as a whole file name.
            Assert.True(deps.ModifySingleReferencies(frame, frame.lstRefOutOfePDM, False, True, True))
            Assert.Equal({copy}, ReferencesOf(frame.EpdmFile.GetLocalPath(frame.ParentFolder.ID)))
            frame.EpdmFile.Refresh()
            Assert.Equal(2, frame.EpdmFile.CurrentVersion)
            Assert.False(frame.EpdmFile.IsLocked)
        End Sub

        <Fact>
        Public Sub TwoReferencedFilesThatReferenceEachOtherAreAnalysedOnce()
            Dim r As New Run002()
            Dim deps = CType(FormatterServices.GetUninitializedObject(GetType(ServiceDependencies)), ServiceDependencies)
            References(r, deps)
            deps.AddChildRerencesToProcess = True
            Dim root As IEdmFolder5 = r.Vault.RootFolder
            Dim a = root.AddFolder(0, "A")
            Dim b = root.AddFolder(0, "B")
            Dim y = b.LocalPath & "\y.sldasm"
            Dim z = b.LocalPath & "\z.sldasm"
            For Each doc In {({a, "x.sldasm", y, z}), ({b, "y.sldasm", z}), ({b, "z.sldasm", y})}
                Dim src = Path.Combine(Part016.Std016.NewFolder(), CStr(doc(1)))
                File.WriteAllText(src, "<CadDocument version=""2015""><Summary/>" & String.Concat(doc.Skip(2).Select(Function(p) "<Reference path=""" & CStr(p) & """/>")) & "</CadDocument>")
                CType(r.Vault.GetObject(EdmObjectType.EdmObject_File, CType(doc(0), IEdmFolder5).AddFile(0, src)), IEdmFile5).UnlockFile(0, "added")
            Next
            Dim found = deps.AnalyseDependencies(a.LocalPath)
            Assert.Equal({"x.sldasm", "y.sldasm", "z.sldasm"}, found.Select(Function(f) f.EpdmFile.Name).OrderBy(Function(n) n))
        End Sub

        <Fact>
        Public Sub WithAFreeLicenceTheAnalysisStopsAfterFiftyFiles()
            Dim r As New Run002()
            Dim deps = CType(FormatterServices.GetUninitializedObject(GetType(ServiceDependencies)), ServiceDependencies)
            References(r, deps, Enumerable.Range(1, 52).Select(Function(i) "a" & i.ToString("00") & ".sldasm").ToArray())
            myPDMStandard2013.Standard.IsFreeLicence = True
            Try
                Dim found = deps.AnalyseDependencies(r.Vault.RootFolderPath)
                Assert.Equal(52, found.Count)
                Assert.Equal(51, found.Where(Function(f) f.lstRefOutOfePDM.Count > 0).Count)
            Finally
                myPDMStandard2013.Standard.IsFreeLicence = False
            End Try
        End Sub

        <Fact>
        Public Sub AReferenceFolderPrefixIsReplacedInTheFilesBelowTheRoot()
            Dim r As New Run002()
            Dim deps = CType(FormatterServices.GetUninitializedObject(GetType(ServiceDependencies)), ServiceDependencies)
            Dim copy = References(r, deps, "frame.sldasm")
            Dim files As New List(Of FileAndParent)
            deps.CreateFileList(r.Vault.RootFolder, files)
            deps.ModifyReferencies(files, New List(Of String()) From {New String() {"C:\Old", r.Vault.RootFolderPath & "\"}}, False)
            Dim frame = files.Single()
            Assert.Equal({r.Vault.RootFolderPath & "\Parts\bracket.sldprt"}, ReferencesOf(frame.EpdmFile.GetLocalPath(frame.ParentFolder.ID)))
            Assert.Equal(1, deps.ReportModify.GetItems.Count)
        End Sub

        <Fact>
        Public Sub ACheckedInFilesBrokenReferenceIsRepairedBeforeCheckIn()
            Dim r As New Run002()
            Dim deps = CType(FormatterServices.GetUninitializedObject(GetType(ServiceDependencies)), ServiceDependencies)
            Dim copy = References(r, deps, "frame.sldasm")
            Dim root As IEdmFolder5 = r.Vault.RootFolder
            Dim doc As New FileAndParent(r.Vault.GetFileFromPath(Path.Combine(root.LocalPath, "frame.sldasm"), Nothing), root)
            Assert.True(deps.GetBrokenDependencies(doc, Nothing, Nothing))
            Dim log = ""
            Assert.True(deps.ChangeFileReferencesAuto(doc, log, False))
            Assert.Equal({copy}, ReferencesOf(doc.EpdmFile.GetLocalPath(root.ID)))
        End Sub

    End Class

End Namespace

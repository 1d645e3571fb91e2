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
    ''' The workers' steps that hold no call into the main form. A worker method that calls a member
    ''' of the form can't be compiled here (its WPF title makes the form's type fail to load), and
    ''' after that the workers' own types fail too: none of these tests may reach such a method.
    ''' </summary>
    Public Class WorkerTests

        Private Shared Function Invoke(ByVal target As Object, ByVal name As String, ByVal args() As Object) As Object
            Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
        End Function

        Private Shared Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
            target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
        End Sub

        ''' <summary>Adds the given elements to a section of the vault's data file.</summary>
        Private Shared Sub AddData(ByVal r As Run002, ByVal section As String, ParamArray items() As XElement)
            Dim data = Path.Combine(r.Vault.RootFolderPath, "vault.pdm.xml")
            Dim x = XDocument.Load(data)
            If x.Root.Element(section) Is Nothing Then x.Root.Add(New XElement(section))
            x.Root.Element(section).Add(items)
            x.Save(data)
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
        End Sub

        <Fact>
        Public Sub ASheetRowIsWrittenToTheCardOfEveryConfigurationAndAnUnknownColumnIsReported()
            Dim r As New Run002()
            AddData(r, "variables", <variable id="901" name="Description" type="1"/>, <variable id="902" name="Made" type="4"/>)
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
        Public Sub TheRowsFolderTakesThePermissionsOfTheModelFolderAndAMissingModelIsReported()
            Dim r As New Run002()
            Dim root As IEdmFolder5 = r.Vault.RootFolder
            Dim model = root.AddFolder(0, "Model")
            Dim target = root.AddFolder(0, "Job")
            Dim user = CType(r.Vault, IEdmUserMgr5).GetLoggedInUser()
            AddData(r, "permissions", <permission owner=<%= user.ID %> folder=<%= model.ID %> rights="5"/>)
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
            AddData(r, "templates", <template name="Project"><folder path="Drawings"/><folder path="Parts"/></template>)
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

        <Fact>
        Public Sub AReferenceOutsideTheVaultIsFoundAndPointedAtTheVaultCopy()
            Dim r As New Run002()
            Dim root As IEdmFolder5 = r.Vault.RootFolder
            Dim parts = root.AddFolder(0, "Parts")
            Dim outside = Part016.Std016.NewFolder()
            Dim partSrc = Path.Combine(outside, "bracket.sldprt")
            File.WriteAllText(partSrc, "<CadDocument version=""2015""><Summary/></CadDocument>")
            parts.AddFile(0, partSrc)
            Dim oldRef = "C:\Old\Parts\bracket.sldprt"
            Dim asmSrc = Path.Combine(outside, "frame.sldasm")
            File.WriteAllText(asmSrc, "<CadDocument version=""2015""><Summary/><Reference path=""" & oldRef & """/></CadDocument>")
            Dim asm As IEdmFile5 = r.Vault.GetObject(EdmObjectType.EdmObject_File, root.AddFile(0, asmSrc))
            Dim deps = CType(FormatterServices.GetUninitializedObject(GetType(ServiceDependencies)), ServiceDependencies)
            Dim sw = CType(FormatterServices.GetUninitializedObject(GetType(myPDMSWManager.myPDMSolidWorks.SolidWorks)), myPDMSWManager.myPDMSolidWorks.SolidWorks)
            sw.mcSolidWorks = New myPDMSWManager.myPDMSolidWorks.Application
            SetField(deps, "myCADstandard", r.Std)
            SetField(deps, "myCADSolidWorks", sw)
            SetField(deps, "g_swApp", New SldWorks)
            SetField(deps, "edmVault", r.Vault)
            Dim doc As New FileAndParent(asm, root)
            Assert.True(deps.GetBrokenDependencies(doc, Nothing, Nothing))
            Dim copy = Path.Combine(parts.LocalPath, "bracket.sldprt")
            Assert.Equal({oldRef, copy}, doc.lstRefOutOfePDM.Single())
            Dim log = ""
            Assert.True(deps.ChangeFileReferencesAuto(doc, log, False))
            Assert.Equal({copy}, CType(New SldWorks().GetDocumentDependencies2(asm.GetLocalPath(root.ID), False, False, False), String()).Skip(1))
        End Sub

    End Class

End Namespace

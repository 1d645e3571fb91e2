Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports Xunit

Namespace Part016

    ''' <summary>A new vault (a folder of the vault stand-in) with its default user logged in.</summary>
    Friend Module Vault016
        Function NewVault() As EdmVault5
            Dim vault As New EdmVault5
            vault.LoginAuto(Std016.NewFolder(), 0)
            Return vault
        End Function

        ''' <summary>Adds a file to the vault root and checks it in.</summary>
        Function AddFile(ByVal vault As EdmVault5, ByVal name As String) As ePDMFile
            Dim src = Path.Combine(Std016.NewFolder(), name)
            File.WriteAllText(src, name)
            Dim root As IEdmFolder5 = vault.RootFolder
            Dim edmFile As IEdmFile5 = vault.GetObject(EdmObjectType.EdmObject_File, root.AddFile(0, src))
            edmFile.UnlockFile(0, "added")
            Return New ePDMFile(vault, edmFile, root)
        End Function

        ''' <summary>Adds the given elements to a section of the vault's data file.</summary>
        Sub AddData(ByVal vault As EdmVault5, ByVal section As String, ParamArray items() As XElement)
            Dim data = Path.Combine(vault.RootFolderPath, "vault.pdm.xml")
            Dim x = XDocument.Load(data)
            If x.Root.Element(section) Is Nothing Then x.Root.Add(New XElement(section))
            x.Root.Element(section).Add(items)
            x.Save(data)
        End Sub
    End Module

    Public Class VaultTests

        <Fact>
        Public Sub DictionaryKeepsValuesByKey()
            Dim vault = Vault016.NewVault()
            Dim dict As New DictionaryManagement(vault, "myPDMtools-Tests", True)
            Assert.True(dict.SetValue("Printer", "PDF"))
            Assert.True(dict.SetValue("Copies", "2"))
            Assert.Equal("PDF", New DictionaryManagement(vault, "myPDMtools-Tests", False).GetValue("Printer"))
            Assert.Equal(2, dict.GetAllPair().Count)
            Assert.True(dict.RemoveKey("Printer"))
            Assert.Equal("", dict.GetValue("Printer"))
            Assert.True(dict.DestroyDictionary())
            Assert.Equal("", New DictionaryManagement(vault, "myPDMtools-Tests", True).GetValue("Copies"))
        End Sub

        <Fact>
        Public Sub ToolOptionsAreKeptInTheVaultAndReadBackFromAnEarlierVersion()
            Dim vault = Vault016.NewVault()
            Dim saved As New myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData)
            saved.Configuration.General_DayLogKeep = 12
            Dim text As String = ""
            Assert.True(saved.SaveConfigurationToConfigString(text))
            OptionsmPDMtools.SavemyPDMtoolsOptions(vault, 2024, text)
            Dim loaded = OptionsmPDMtools.LoadmyPDMtoolsOptions(vault, 2025)
            Assert.True(loaded.IsLoaded)
            Assert.Equal(12, loaded.Configuration.General_DayLogKeep)
        End Sub

        <Fact>
        Public Sub FetchingTheInstallationFolderByItsPathReportsSuccess()
            Dim vault = Vault016.NewVault()
            Dim f = Vault016.AddFile(vault, "Setup.txt")
            Assert.True(OptionsmPDMtools.GetLocalInstallation(vault, f.ParentFolder.LocalPath))
        End Sub

        <Fact>
        Public Sub ToolsStopWithoutALicence()
            Dim s = Std016.Create()
            Dim vault = Vault016.NewVault()
            Standard.IsFreeLicence = False
            ' The vault's database, as the PDM client records it for the user.
            Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Vaults\" & vault.Name)
                key.SetValue("DbServer", "localhost")
                key.SetValue("DbName", vault.Name)
            End Using
            Assert.False(s.mcmyCAD.RegistrationsPDM("myPDMtools", "PDMCheck", "2025", vault.Name, vault, clmyCAD.enmShowRegistration.no))
            Assert.False(Standard.IsFreeLicence)
            ' The installation ID was worked out from the database and kept (encrypted) in the vault.
            Assert.NotEqual("", New DictionaryManagement(vault, "myPDMtools-Registrations", False).GetValue("SerialKeyMacAddress"))
        End Sub

        <Fact>
        Public Sub FilesAreCheckedOutAndBackIn()
            Dim s = Std016.Create()
            Dim vault = Vault016.NewVault()
            Dim files As New List(Of ePDMFile) From {Vault016.AddFile(vault, "A.txt"), Vault016.AddFile(vault, "B.txt")}
            Dim user As IEdmUser5 = CType(vault, IEdmUserMgr5).GetLoggedInUser()
            Assert.True(s.mcPdm.CheckOutFiles(files, user))
            Assert.All(files, Sub(f) Assert.True(f.File.IsLocked))
            Assert.All(files, Sub(f) Assert.Equal(clPDM.StatusTaskPropertiesFiles.OK, f.Status))
            Assert.True(s.mcPdm.CheckInFiles(files, EdmUnlockFlag.EdmUnlock_Simple, "done"))
            Assert.All(files, Sub(f) Assert.False(f.File.IsLocked))
        End Sub

        <Fact>
        Public Sub AFailedFileIsNotCheckedInButReleased()
            Dim s = Std016.Create()
            Dim vault = Vault016.NewVault()
            Dim failed = Vault016.AddFile(vault, "C.txt")
            Dim user As IEdmUser5 = CType(vault, IEdmUserMgr5).GetLoggedInUser()
            Dim files As New List(Of ePDMFile) From {failed}
            s.mcPdm.CheckOutFiles(files, user)
            Dim versions = failed.File.CurrentVersion
            failed.Status = clPDM.StatusTaskPropertiesFiles.KO
            s.mcPdm.CheckInFiles(files, EdmUnlockFlag.EdmUnlock_Simple, "done")
            Assert.False(failed.File.IsLocked)
            Assert.Equal(versions, failed.File.CurrentVersion)
        End Sub

        <Fact>
        Public Sub StateChangesOnlyOnCheckedInFiles()
            Dim s = Std016.Create()
            Dim vault = Vault016.NewVault()
            Dim f = Vault016.AddFile(vault, "D.txt")
            Dim workflow = s.mcPdm.FillWorkFlows(vault)(0)
            Dim states = s.mcPdm.FillWorkFlowState(vault, workflow)
            Dim target = states.Last()
            Dim targetId = s.mcPdm.getInfoStateByText(vault, workflow, True, target)
            Assert.True(s.mcPdm.ChangeState(targetId, "approved", f.File, f.ParentFolder))
            Assert.Equal(target, f.File.CurrentState.Name)
            f.File.LockFile(f.ParentFolder.ID)
            Assert.False(s.mcPdm.ChangeState(targetId, "again", f.File, f.ParentFolder))
        End Sub

        <Fact>
        Public Sub MissingFoldersAreCreatedInTheVault()
            Dim s = Std016.Create()
            Dim vault = Vault016.NewVault()
            Dim target = vault.RootFolderPath & "\Projects\P-100"
            Assert.True(s.mcPdm.CheckAndCreateFolder(target, vault))
            Assert.NotNull(vault.GetFolderFromPath(target))
        End Sub

    End Class

End Namespace

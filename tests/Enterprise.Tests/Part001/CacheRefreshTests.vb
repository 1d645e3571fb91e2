Imports System.IO
Imports System.Reflection
Imports CacheRefresh
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMReport
Imports myPDMStandard2013.myPDMtools
Imports Xunit

Namespace Part001

    ''' <summary>
    ''' The maintenance window as its Shown event prepares it, from behind Standard's password
    ''' check: the library's facade, the options read from the vault, the service login in the
    ''' settings file. A vault of the stand-in with the user "bob", who has a file checked out here.
    ''' </summary>
    Friend Class Run001
        Public ReadOnly Vault As EdmVault5 = Part016.Vault016.NewVault()
        Public ReadOnly Std As Standard = Part016.Std016.Create()
        Public ReadOnly Options As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
        Public ReadOnly Form As New swffCacheRefresh()
        Public ReadOnly Group As New MyReportGroup("", 0, "test", Nothing)
        Public BobFile As IEdmFile5

        Sub New(Optional ByVal bobPassword As String = "b0b")
            Dim data = Path.Combine(Vault.RootFolderPath, "vault.pdm.xml")
            Dim x = XDocument.Load(data)
            x.Root.Element("users").Add(<user id="3" name="bob" fullName="Bob" initials="BO" email="" password="b0b"/>)
            x.Save(data)
            Dim sub1 As IEdmFolder5 = CType(Vault.RootFolder, IEdmFolder5).AddFolder(0, "Parts")
            Dim src = Path.Combine(Part016.Std016.NewFolder(), "bracket.txt")
            File.WriteAllText(src, "v1")
            BobFile = Vault.GetObject(EdmObjectType.EdmObject_File, sub1.AddFile(0, src))
            BobFile.UnlockFile(0, "added")
            Dim asBob As New EdmVault5
            asBob.Login("bob", "b0b", Vault.RootFolderPath)
            CType(asBob.GetObject(EdmObjectType.EdmObject_File, BobFile.ID), IEdmFile5).LockFile(sub1.ID, 0)
            File.WriteAllText(BobFile.GetLocalPath(sub1.ID), "v2")
            Options.Configuration.CacheRefresh_lstUsers = New Dictionary(Of String, String) From {{"bob", bobPassword}, {"Admin", ""}}
            ' The service login, as cuOptions stores it: encoded in the settings file.
            Std.mcmyCAD.SaveXMLSetting("Options", "Vault", Std.mcStandard.EncodingText(Vault.RootFolderPath, "OL"))
            Std.mcmyCAD.SaveXMLSetting("Options", "User", Std.mcStandard.EncodingText("Admin", "OL"))
            Std.mcmyCAD.SaveXMLSetting("Options", "Password", Std.mcStandard.EncodingText("", "OL"))
            Std.mcmyCAD.LoadXmlFromPath(Resource("CacheRefresh.NLSCacheRefresh.xml"))
            SetField("myPDMStandard", Std)
            SetField("rtOptions", Options)
        End Sub

        Shared Function Computer(Optional ByVal name As String = "*", Optional ByVal clear As String = Nothing, Optional ByVal getLatest As String = Nothing,
                                 Optional ByVal checkIn As String = Nothing, Optional ByVal keep As String = Nothing, Optional ByVal destroy As String = Nothing) As TaskConfigData.TaskComputer
            Dim l = Function(s As String) If(s Is Nothing, Nothing, New List(Of String) From {s})
            Return New TaskConfigData.TaskComputer(name, l(clear), l(getLatest), l(checkIn), l(keep), l(destroy))
        End Function

        Function Run(ByVal method As String, ParamArray args() As Object) As Object()
            GetType(swffCacheRefresh).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, args)
            Return args
        End Function

        Sub SetField(ByVal name As String, ByVal value As Object)
            GetType(swffCacheRefresh).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Form, value)
        End Sub

        Shared Function Resource(ByVal name As String) As String
            Dim p = Path.Combine(Part016.Std016.NewFolder(), name)
            Using r = GetType(swffCacheRefresh).Assembly.GetManifestResourceStream(name), w = File.Create(p)
                r.CopyTo(w)
            End Using
            Return p
        End Function

        Function Messages() As IEnumerable(Of XElement)
            Return XDocument.Load(Path.Combine(Vault.RootFolderPath, "vault.pdm.xml")).Root.Element("messages").Elements("message")
        End Function
    End Class

    Public Class CacheRefreshTests

        <Fact>
        Public Sub TheStartStopsAtTheLibrarysPasswordCheck()
            Dim form As New swffCacheRefresh()
            Dim shown = GetType(swffCacheRefresh).GetMethod("swffCacheRefresh_Shown", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim ex = Assert.Throws(Of TargetInvocationException)(Sub() shown.Invoke(form, {form, EventArgs.Empty}))
            Assert.Contains("Invalid password", ex.InnerException.Message)
        End Sub

        <Fact>
        Public Sub FilesCheckedOutHereAreCheckedInUnderTheirOwnersAccount()
            Dim r As New Run001()
            Dim version = r.BobFile.CurrentVersion
            Dim args = r.Run("CheckinByUser", Run001.Computer(checkIn:="\Parts"), r.Vault, "nightly", False, r.Group, 0, 0)
            r.BobFile.Refresh()
            Assert.False(r.BobFile.IsLocked)
            Assert.Equal(version + 1, r.BobFile.CurrentVersion)
            Assert.Equal(1, CInt(args(5)))
            Assert.Equal("OK", r.Group.GetItems.Single().Result)
        End Sub

        <Fact>
        Public Sub AFileCheckedOutHereIsCheckedInWhateverTheCaseTheVaultGivesTheComputerName()
            Dim r As New Run001()
            Dim name = My.Computer.Name
            Dim data = Path.Combine(r.Vault.RootFolderPath, "vault.pdm.xml")
            Dim x = XDocument.Load(data)
            x.Root.Element("files").Elements("file").Single(Function(f) CInt(f.Attribute("id")) = r.BobFile.ID).SetAttributeValue("lockedOn", If(name = name.ToUpper, name.ToLower, name.ToUpper))
            x.Save(data)
            Dim args = r.Run("CheckinByUser", Run001.Computer(checkIn:="\Parts"), r.Vault, "nightly", False, r.Group, 0, 0)
            r.BobFile.Refresh()
            Assert.False(r.BobFile.IsLocked)
            Assert.Equal(1, CInt(args(5)))
        End Sub

        <Fact>
        Public Sub AFileCheckedOutHereByAnOwnerWithNoStoredPasswordLeavesTheOtherFilesToBeCheckedInOnce()
            Dim r As New Run001()
            Dim data = Path.Combine(r.Vault.RootFolderPath, "vault.pdm.xml")
            Dim x = XDocument.Load(data)
            x.Root.Element("users").Add(<user id="4" name="carol" fullName="Carol" initials="CA" email="" password="c4r0l"/>)
            x.Save(data)
            Dim parts As IEdmFolder5 = r.Vault.GetFolderFromPath(Path.Combine(r.Vault.RootFolderPath, "Parts"))
            Dim src = Path.Combine(Part016.Std016.NewFolder(), "plate.txt")
            File.WriteAllText(src, "v1")
            Dim carolFile As IEdmFile5 = r.Vault.GetObject(EdmObjectType.EdmObject_File, parts.AddFile(0, src))
            carolFile.UnlockFile(0, "added")
            Dim asCarol As New EdmVault5
            asCarol.Login("carol", "c4r0l", r.Vault.RootFolderPath)
            CType(asCarol.GetObject(EdmObjectType.EdmObject_File, carolFile.ID), IEdmFile5).LockFile(parts.ID, 0)
            Dim args = r.Run("CheckinByUser", Run001.Computer(checkIn:="\Parts"), r.Vault, "nightly", False, r.Group, 0, 0)
            r.BobFile.Refresh()
            carolFile.Refresh()
            Assert.False(r.BobFile.IsLocked)
            Assert.True(carolFile.IsLocked)
            Assert.Equal(1, CInt(args(5)))
            Assert.Equal("OK", r.Group.GetItems.Single().Result)
        End Sub

        <Fact>
        Public Sub TheSecondListChecksInAndKeepsTheFilesCheckedOut()
            Dim r As New Run001()
            Dim version = r.BobFile.CurrentVersion
            r.Run("CheckinByUser", Run001.Computer(checkIn:="\Other", keep:="\Parts"), r.Vault, "nightly", True, r.Group, 0, 0)
            r.BobFile.Refresh()
            Assert.True(r.BobFile.IsLocked)
            Assert.Equal(version + 1, r.BobFile.CurrentVersion)
        End Sub

        <Fact>
        Public Sub AnOwnerWhoseStoredPasswordFailsIsSentAMessageAndTheFileStays()
            Dim r As New Run001("wrong")
            Dim args = r.Run("CheckinByUser", Run001.Computer(checkIn:="#" & r.Vault.Name), r.Vault, "nightly", False, r.Group, 0, 0)
            r.BobFile.Refresh()
            Assert.True(r.BobFile.IsLocked)
            Assert.Equal(0, CInt(args(5)))
            Dim msg = r.Messages().Single()
            Assert.Equal("3", msg.Attribute("to").Value)
            Assert.Equal("CacheRefresh", msg.Attribute("subject").Value)
        End Sub

        <Fact>
        Public Sub ClearsTheCacheOfTheFoldersThatExist()
            Dim r As New Run001()
            Dim args = r.Run("ClearCache", Run001.Computer(clear:="#" & r.Vault.Name), r.Vault, r.Group, 0)
            Assert.Equal(1, CInt(args(3)))
            Assert.Equal({"OK", "OK"}, r.Group.GetItems.Select(Function(i) i.Result))
            args = r.Run("ClearCache", Run001.Computer(clear:="\Missing"), r.Vault, r.Group, 0)
            Assert.Equal(0, CInt(args(3)))
        End Sub

        <Fact>
        Public Sub GetsTheLatestVersionsOfTheConfiguredFolders()
            Dim r As New Run001()
            Dim args = r.Run("GetVersion", Run001.Computer(getLatest:="\Parts"), r.Vault, r.Group, 0)
            Assert.Equal(1, CInt(args(3)))
            Assert.Equal("OK", r.Group.GetItems.Last().Result)
        End Sub

        <Fact>
        Public Sub PurgesTheDeletedItemsOfTheConfiguredFolders()
            Dim r As New Run001()
            Dim parts As IEdmFolder5 = r.Vault.GetFolderFromPath(Path.Combine(r.Vault.RootFolderPath, "Parts"))
            Dim src = Path.Combine(Part016.Std016.NewFolder(), "old.txt")
            File.WriteAllText(src, "old")
            Dim id = parts.AddFile(0, src)
            CType(r.Vault.GetObject(EdmObjectType.EdmObject_File, id), IEdmFile5).UnlockFile(0, "added")
            parts.DeleteFile(0, id)
            Dim args = r.Run("DestroyFiles", Run001.Computer(destroy:="#" & r.Vault.Name), r.Vault, r.Group, 0)
            Assert.Equal(1, CInt(args(3)))
            Assert.DoesNotContain(XDocument.Load(Path.Combine(r.Vault.RootFolderPath, "vault.pdm.xml")).Root.Element("files").Elements("file"),
                                  Function(f) f.Attribute("id").Value = id.ToString())
        End Sub

        <Fact>
        Public Sub ARunServesOnlyTheFirstComputerEntryThatMatchesThisOneAndNamesItsReport()
            Dim r As New Run001()
            r.Options.Configuration.General_PathReport = Part016.Std016.NewFolder()
            r.Options.Configuration.CacheRefresh_ListComputer = New List(Of TaskConfigData.TaskComputer) From {
                Run001.Computer("no-such-pc"), Run001.Computer("x;" & My.Computer.Name.Substring(0, 1) & "*", checkIn:="\Parts"), Run001.Computer("*", keep:="\Parts")}
            ' The run report is made with the key the file holds, which the report refuses: its
            ' file is named as the job names it, and stays empty.
            r.Run("CacheRefreshWork", r.Vault, "nightly")
            r.BobFile.Refresh()
            Assert.False(r.BobFile.IsLocked)
            Assert.Single(Directory.GetFiles(r.Options.Configuration.General_PathReport, My.Computer.Name.ToUpper & " - CacheRefresh *.html"))
        End Sub

        <Fact>
        Public Sub TheOptionsControlKeepsMachinesFoldersPasswordsAndTheServiceLogin()
            Dim r As New Run001()
            Dim exeFolder = Part016.Std016.NewFolder()
            r.Options.Configuration.CacheRefresh_FolderExe = exeFolder
            r.Options.Configuration.CacheRefresh_ListComputer = New List(Of TaskConfigData.TaskComputer) From {
                New TaskConfigData.TaskComputer("pc*", New List(Of String) From {"\A"}, New List(Of String) From {"\B"}, New List(Of String) From {"\C"},
                                                New List(Of String) From {"\D"}, New List(Of String) From {"\E"})}
            Dim page As New cuOptions()
            page.loadData(r.Vault, r.Options, r.Std)
            Dim stored As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            Assert.True(page.storeData(stored))
            Dim pc = stored.Configuration.CacheRefresh_ListComputer.Single()
            Assert.Equal("pc*", pc.ComputerName)
            Assert.Equal({"\A", "\B", "\C", "\D", "\E"}, {pc.lstClearCache.Single(), pc.lstGetLastVersion.Single(), pc.lstLockFile.Single(), pc.lstLockFile_2.Single(), pc.lstDestroyFiles.Single()})
            Assert.Equal("b0b", stored.Configuration.CacheRefresh_lstUsers("bob"))
            Assert.Equal(exeFolder, stored.Configuration.CacheRefresh_FolderExe)
            ' The service login goes, encoded, into the settings file of the program's folder.
            Assert.Equal(r.Vault.Name, r.Std.mcStandard.DecodingText(r.Std.mcmyCAD.GetXMLSetting("Options", "Vault", "", "", "", exeFolder), "OL"))
            Assert.Equal("Admin", r.Std.mcStandard.DecodingText(r.Std.mcmyCAD.GetXMLSetting("Options", "User", "", "", "", exeFolder), "OL"))
        End Sub

    End Class

End Namespace

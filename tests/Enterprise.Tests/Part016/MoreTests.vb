Imports System.IO
Imports System.Text.RegularExpressions
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports Xunit

Namespace Part016

    Public Class FieldConverterTests

        <Fact>
        Public Sub FieldsOfAPatternAreReplacedByTheFileValues()
            Dim vault = Vault016.NewVault()
            Dim f = Vault016.AddFile(vault, "PART-7.txt")
            Dim vars As IEdmEnumeratorVariable5 = f.File.GetEnumeratorVariable()
            vars.SetVar("Number", "@", "N-42")
            vars.CloseFile(True)
            Dim converter As New FieldConverter2(f.File, f.ParentFolder, "@")
            Dim result = Regex.Replace("|Number|_|I#name|.pdf", "[|]{1}([^|]*)[|]{1}", AddressOf converter.matchEvaluatorFunction)
            Assert.Equal("N-42_PART-7.pdf", result)
            ' Literal text and an unknown variable.
            Assert.Equal("rev-", Regex.Replace("|C#rev|-|Missing|", "[|]{1}([^|]*)[|]{1}", AddressOf converter.matchEvaluatorFunction))
        End Sub

        <Fact>
        Public Sub AFolderFieldFoundHigherUpLeavesTheConverterOnItsOwnFolder()
            Dim vault = Vault016.NewVault()
            Dim project As IEdmFolder5 = CType(vault.RootFolder, IEdmFolder5).AddFolder(0, "P-100")
            Dim bolts As IEdmFolder5 = project.AddFolder(0, "Parts").AddFolder(0, "Bolts")
            Dim vars As IEdmEnumeratorVariable5 = CType(project, IEdmEnumeratorVariable5)
            vars.SetVar("Client", "", "ACME")
            vars.SetVar("Code", "", "P")
            vars.Flush()
            vars = CType(bolts, IEdmEnumeratorVariable5)
            vars.SetVar("Code", "", "B")
            vars.Flush()
            Dim converter As New FieldConverter2(bolts)
            ' Empty on the parent folder, the client is found on the project folder above it.
            Assert.Equal("ACME", converter.getFieldValue("|D#Client|", True))
            Assert.Equal("B", converter.getFieldValue("|Code|", False))
        End Sub

    End Class

    Public Class TranslationTests

        <Fact>
        Public Sub FormControlsTakeTheTextsOfTheirLanguage()
            Dim s = Std016.Create(0)
            Dim nls = Path.Combine(Std016.NewFolder(), "NLSTest.xml")
            File.WriteAllText(nls, "<NLS><Translations>" &
                "<Translation Label=""frmTest.lblVault.Text""><fr>Coffre</fr><en>Vault</en></Translation>" &
                "<Translation Label=""frmTest.chkAll.Text""><fr></fr><en>All files</en></Translation>" &
                "</Translations></NLS>")
            Assert.True(s.mcmyCAD.LoadXmlFromPath(nls))
            Using frm As New Form With {.Name = "frmTest"}
                Dim lbl As New Label With {.Name = "lblVault", .Text = "?"}
                Dim chk As New CheckBox With {.Name = "chkAll", .Text = "?"}
                frm.Controls.Add(lbl)
                frm.Controls.Add(chk)
                s.mcmyCAD.TraductionsForm(frm, frm)
                Assert.Equal("Coffre", lbl.Text)
                Assert.Equal("All files", chk.Text)
            End Using
        End Sub

    End Class

End Namespace

Namespace Part016

    Public Class CommandAndTaskTests

        <Fact>
        Public Sub AMenuCommandGivesTheFileItNames()
            Dim vault = Vault016.NewVault()
            Dim f = Vault016.AddFile(vault, "BASE-1.txt")
            Dim data As New EPDM.Interop.epdm.EdmCmdData With {.mlObjectID1 = f.File.ID, .mlObjectID3 = f.ParentFolder.ID}
            Dim found = New ePDMManagement(vault).GetePDMFileFromCommandData(EPDM.Interop.epdm.EdmCmdType.EdmCmd_Menu, data)
            Assert.Equal("BASE-1.txt", found.Name)
            Assert.Equal(f.FullPath, found.FullPath)
            Assert.Null(New ePDMManagement(vault).GetePDMFileFromCommandData(EPDM.Interop.epdm.EdmCmdType.EdmCmd_CardButton, data))
        End Sub

        <Fact>
        Public Sub AFileThatIsNoCadDocumentHasNoDocumentType()
            Dim vault = Vault016.NewVault()
            Dim f = Vault016.AddFile(vault, "Notes.txt")
            Assert.Equal(ePDMSWDoc.SolidWorksDocumentType.unknow, New ePDMSWDoc(vault, f.File, f.ParentFolder).DocumentType)
        End Sub

        <Fact>
        Public Sub ToolSettingsAreCopiedIntoATaskFile()
            Dim s = Std016.Create()
            Dim folder = Std016.NewFolder()
            Dim settings = Path.Combine(folder, "DataSettings.xml")
            s.mcmyCAD.SaveXMLSetting("Settings", "swfcbStatTools.Checked", "False", "", "", "", settings)
            Dim task = Path.Combine(folder, "Task.xml")
            s.mcTaskPlanner.SaveXMLFile(task, "Files", "File1", "A.sldprt")
            s.mcTaskPlanner.CopyOptionSettingToolsInTask("PDMCheck", task, settings)
            Assert.Equal("A.sldprt", s.mcTaskPlanner.GetXMLFile(task, "Files", "File1"))
            Assert.Equal("False", s.mcTaskPlanner.GetXMLFile(task, "SettingTools/Settings", "swfcbStatTools.Checked"))
            Assert.Equal("none", s.mcTaskPlanner.GetXMLFile(task, "Files", "File2", "none"))
        End Sub

    End Class

End Namespace

Namespace Part016

    Public Class EnvironmentTests

        <Fact>
        Public Sub ProgramArgumentsAreReadAsKeyValuePairs()
            Dim s = Std016.Create()
            Dim args = s.mcmyCAD.GetArguments({"DocBundle.exe", "PathLoadFile:=C:\Temp\List.xml", "SettingMode:=true"})
            Assert.Equal("c:\temp\list.xml", args.PathLoadFile)
            Assert.True(args.SettingMode)
            Assert.False(args.Visible)
            Assert.Equal("None", s.mcmyCAD.GetArguments({"DocBundle.exe"}).PathLoadFile)
        End Sub

        <Fact>
        Public Sub OfferedAndInstalledVersionsAreCompared()
            Dim s = Std016.Create()
            Assert.Equal(-1, s.mcmyCAD.CompareVersion("2025.2", "2025.1"))
            Assert.Equal(1, s.mcmyCAD.CompareVersion("2025.1", "2025.2"))
            Assert.Equal(0, s.mcmyCAD.CompareVersion("2025.1.0", "2025.1"))
            Assert.Equal(-1, s.mcmyCAD.CompareVersion("2025.1.3", "2025.1"))
            Assert.Equal(0, s.mcmyCAD.CompareVersion("2025 SP1", "2025 SP1"))
        End Sub

        <Fact>
        Public Sub ALibraryAskedForByItsPlainNameIsLoadedFromTheToolsFolder()
            Dim folder = Std016.NewFolder()
            File.Copy(GetType(FactAttribute).Assembly.Location, Path.Combine(folder, "xunit.core.dll"))
            RDAssemblyResolve.AddHandlerToAssemblyResolve(folder, True)
            Try
                Assert.Equal("xunit.core", RDAssemblyResolve.ResolveEventHandler(Nothing, New ResolveEventArgs("xunit.core")).GetName().Name)
            Finally
                RDAssemblyResolve.RemoveHandlerFromAssemblyResolve()
            End Try
        End Sub

    End Class

End Namespace

Namespace Part016

    Public Class RenameTests

        <Fact>
        Public Sub FilesAreRenamedFromAVariableWithAnIncrementWhenTheNameIsTaken()
            Dim s = Std016.Create()
            Dim vault = Vault016.NewVault()
            Dim files As New List(Of ePDMFile)
            For Each name In {"A.txt", "B.txt", "C.txt"}
                Dim f = Vault016.AddFile(vault, name)
                If name <> "C.txt" Then
                    Dim vars As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = f.File.GetEnumeratorVariable()
                    vars.SetVar("Number", "@", "N-1")
                    vars.CloseFile(True)
                End If
                files.Add(f)
            Next
            Assert.True(s.mcPdm.RenameFiles(vault, files, "Number", True, False))
            Assert.Equal("N-1.txt", files(0).File.Name)
            Assert.Equal("N-1-1.txt", files(1).File.Name)
            ' No value to take the name from.
            Assert.Equal("C.txt", files(2).File.Name)
            Assert.Equal(clPDM.StatusTaskPropertiesFiles.KO, files(2).Status)
        End Sub

    End Class

End Namespace

Namespace Part016

    Public Class PublicationListTests

        <Fact>
        Public Sub FilesAreListedOnceForPublicationAndTakenOff()
            Dim s = Std016.Create()
            Dim vault = Vault016.NewVault()
            Dim a As New myPDMtools.TaskListDocPublication.FileList("A.pdf", "10", "2", 1, "Admin", "")
            Dim b As New myPDMtools.TaskListDocPublication.FileList("B.pdf", "11", "2", 1, "Admin", "")
            s.mcPdm.AddFileToTaskList(vault, "Workshop", New List(Of myPDMtools.TaskListDocPublication.FileList) From {a})
            s.mcPdm.AddFileToTaskList(vault, "Workshop", New List(Of myPDMtools.TaskListDocPublication.FileList) From {a, b})
            Assert.Equal({"10", "11"}, s.mcPdm.LoadListDocPublication(vault, "Workshop").Configuration.DocPublication_ListFile.Select(Function(f) f.EpdmFileID).ToArray())
            s.mcPdm.DeleteFileToListDocPublication(vault, "Workshop", New List(Of myPDMtools.TaskListDocPublication.FileList) From {a})
            Assert.Equal({"11"}, s.mcPdm.LoadListDocPublication(vault, "Workshop").Configuration.DocPublication_ListFile.Select(Function(f) f.EpdmFileID).ToArray())
            Assert.True(s.mcPdm.GetAllListDocPublication(vault).ContainsKey("Workshop"))
        End Sub

    End Class

End Namespace

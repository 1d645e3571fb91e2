Imports System.IO
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.Services
Imports EPDM.Interop.epdm
Imports Enterprise.Tests.Part016
Imports Xunit

Namespace Part003

    Public Class JobTests

        ''' <summary>The editor's view and its service on the bundle file, as the editor opens it.</summary>
        Private Shared Function Editor(ByVal vault As EdmVault5, ByVal root As IEdmFolder5, ByVal fileId As Integer, Optional ByRef view As DocBundle.Mock.MainMock = Nothing) As BundleService
            view = New DocBundle.Mock.MainMock With {.EdmVault = vault, .EdmFolderId = root.ID, .EdmFileId = fileId}
            view.LoadPresenter(True)
            Dim service As New BundleService(view)
            service.LoadContext(vault, root.ID, fileId, False)
            Return service
        End Function

        ''' <summary>CAD documents checked into the folder, each given as "name:name of the document it uses"; parts come before what uses them, so that the vault finds the references.</summary>
        Private Shared Function AddCad(ByVal vault As EdmVault5, ByVal folder As IEdmFolder5, ParamArray docs() As String) As Dictionary(Of String, Integer)
            Dim src = Std016.NewFolder()
            Dim ids As New Dictionary(Of String, Integer)
            For Each d In docs
                Dim name = d.Split(":"c)(0), uses = d.Split(":"c)(1)
                File.WriteAllText(Path.Combine(src, name), "<CadDocument version=""2015""><Configuration name=""Default""/>" & If(uses = "", "", "<Reference path=""" & uses & """/>") & "</CadDocument>")
                ids(name) = folder.AddFile(0, Path.Combine(src, name))
                CType(vault.GetObject(EdmObjectType.EdmObject_File, ids(name)), IEdmFile5).UnlockFile(0, "added")
            Next
            Return ids
        End Function

        Private Shared Function SectionOf(ByVal service As BundleService, ByVal name As String) As Section
            Return service.Context.Data.Sections.Single(Function(s) s.Name = name)
        End Function

        ''' <summary>The settings wizard's view on the bundle file, as it opens an existing bundle.</summary>
        Private Shared Function OpenWizard(ByVal vault As EdmVault5, ByVal root As IEdmFolder5, ByVal fileId As Integer) As DocBundle.Mock.SettingsMock
            Dim view As New DocBundle.Mock.SettingsMock With {.EdmVault = vault, .EdmFolderId = root.ID, .EdmFileId = fileId}
            view.LoadPresenter()
            Return view
        End Function

        Private Shared Sub Click(ByVal frm As Form, ByVal handler As String)
            Dim m = frm.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            m.Invoke(frm, If(m.GetParameters().Length = 0, Nothing, {frm, EventArgs.Empty}))
        End Sub

        <Fact>
        Public Sub EditorMovesNumbersAndSortsSections()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim view As DocBundle.Mock.MainMock = Nothing
            Dim service = Editor(vault, root, fileId, view)
            For Each name In {"Zeta", "Beta", "Alpha", "Mid"}
                service.AddSection(name, 0)
            Next
            Dim tree = Function() service.Context.Data.Sections.Where(Function(s) Not s.IsGenerated).Select(Function(s) s.GetName(service.Context)).ToList()
            ' The down button on Zeta swaps it with Beta; Mid is dragged into Beta.
            service.Move(SectionOf(service, "Zeta"), SectionOf(service, "Beta"), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
            service.Move(SectionOf(service, "Mid"), SectionOf(service, "Beta"), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
            service.ChangeNumbering(True)
            Assert.Equal({"1 - Beta", "1.1 - Mid", "2 - Zeta", "3 - Alpha"}, tree())
            ' The sort keeps each section with its children.
            view.SortSectionsChecked = True
            service.SortSections()
            Assert.Equal({"1 - Alpha", "2 - Beta", "2.1 - Mid", "3 - Zeta"}, tree())
        End Sub

        <Fact>
        Public Sub EditorAddsVaultFilesSavesAndChecksTheBundleIn()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf", "B.pdf")
            Dim service = Editor(vault, root, fileId)
            service.AddSection("Plans", 0)
            Dim plans = SectionOf(service, "Plans")
            ' A database file among the dropped files is passed over; a file added twice stays once.
            service.AddFiles({Path.Combine(docs.LocalPath, "A.pdf"), Path.Combine(docs.LocalPath, "Thumbs.db")}, plans.Id)
            service.AddDocuments(New List(Of String) From {Path.Combine(docs.LocalPath, "B.pdf"), Path.Combine(docs.LocalPath, "A.pdf")}, plans.Id)
            Assert.Equal(DocBundleErrorCode.CANNOT_ADD_FOLDERS, Assert.Throws(Of DocBundleException)(Sub() service.AddFiles({docs.LocalPath}, plans.Id)).Code)
            Assert.Equal(DocBundleErrorCode.CANNOT_CHOOSE_NO_PDM_FILE, Assert.Throws(Of DocBundleException)(Sub() service.AddFiles({Path.Combine(Std016.NewFolder(), "C.pdf")}, plans.Id)).Code)
            service.SaveContext()
            service.UnlockCvdFileCmd()
            Dim f As IEdmFile5 = vault.GetObject(EdmObjectType.EdmObject_File, fileId)
            Assert.False(f.IsLocked)
            ' The file read back, as the task reads it.
            Dim task As New BundleService()
            task.ForceLoadContext(vault, root.ID, fileId, True)
            Dim names = task.Context.Data.Documents.Where(Function(d) d.SectionId = SectionOf(task, "Plans").Id).Select(Function(d) d.GetEdmFile(task.Context).Name)
            Assert.Equal({"A.pdf", "B.pdf"}, names.OrderBy(Function(n) n))
        End Sub

        <Fact>
        Public Sub TheDrawingsOfAModelAndOfItsPartsAreAddedToTheChosenSection()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim docs As IEdmFolder5 = root.AddFolder(0, "Cad")
            Dim ids = AddCad(vault, docs, "Bracket.sldprt:", "Frame.sldasm:Bracket.sldprt", "Bracket.slddrw:Bracket.sldprt", "Frame.slddrw:Frame.sldasm", "Other.slddrw:")
            Dim service = Editor(vault, root, fileId)
            service.AddSection("Drawings", 0)
            ' The assembly chosen in the bundle, then its drawings asked for in the dialog.
            Using frm As New DocBundle.AddDrawingsFrm With {.EdmVault = vault, .EdmFolderId = root.ID, .EdmFileId = fileId, .IsTaskMode = True, .EdmRefId = ids("Frame.sldasm"), .EdmRefParentId = docs.ID}
                frm.Show()
                Assert.Equal(SectionOf(service, "Drawings").Id, frm.SectionId)
                Click(frm, "swfbApply_Click")
                Assert.Equal(2, frm.AddedDocuments.Count)
            End Using
            Dim added = service.Context.Data.Documents.Where(Function(d) d.SectionId = SectionOf(service, "Drawings").Id).Select(Function(d) d.EdmId)
            Assert.Equal({ids("Bracket.slddrw"), ids("Frame.slddrw")}.OrderBy(Function(i) i), added.OrderBy(Function(i) i))
        End Sub

        <Fact>
        Public Sub TheFooterDialogSetsTheWizardsPageNumberFooterWhichTheBundleKeeps()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim wizard = OpenWizard(vault, root, fileId)
            Using frm As New DocBundle.Forms.Settings.FooterSettingForm With {.EdmVault = vault, .EdmFolderId = root.ID, .EdmFileId = fileId, .ParentView = wizard}
                frm.Show()
                frm.Dialing = Dialing.Right
                frm.EnableDoubleDialing = True
                frm.EnableDate = True
                frm.FormatDate = "yyyy"
                Click(frm, "ApplyButton_Click")
            End Using
            Assert.Equal(Dialing.Right, wizard.FooterSetting.Dialing)
            wizard.RaiseValidateCmd(True)
            Dim footer = OpenWizard(vault, root, fileId).FooterSetting
            Assert.Equal({"Right", "True", "True", "yyyy"}, {footer.Dialing.ToString(), CStr(footer.EnableDoubleDialing), CStr(footer.EnableDate), footer.FormatDate})
        End Sub

        <Fact>
        Public Sub ThePreviewDialogSetsTheSeparatorAndTheRedirectPageOfTheWizard()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim wizard = OpenWizard(vault, root, fileId)
            Dim apply = Sub(mode As DocBundle.View.PreviwMode, type As Integer)
                            ' The dialog's loading fills its variable picker through 016's name-pattern control, which
                            ' builds its own Standard (its password check stays in force); its presenter comes after.
                            Using frm As New DocBundle.Forms.Settings.PreviewForm With {.EdmVault = vault, .EdmFolderId = root.ID, .EdmFileId = fileId, .ParentView = wizard,
                                    .PreviwMode = mode, .IntercalaireType = type, .IntercalaireWord = "\Separator.docx", .IntercalaireVars = New List(Of String) From {"Title;Number"}}
                                Click(frm, "LoadPresenter")
                                Click(frm, "ApplyButton_Click")
                            End Using
                        End Sub
            ' The separator page from a Word template of the vault, with the variables it fills; the redirect page in HTML.
            apply(DocBundle.View.PreviwMode.Intercalaire, 1)
            apply(DocBundle.View.PreviwMode.DoubleFiles, 0)
            ' Any type but 0 (HTML) is a Word template.
            Assert.NotEqual(0, wizard.IntercalaireType)
            Assert.Equal({"\Separator.docx", "Title;Number"}, {wizard.IntercalaireWord, wizard.IntercalaireVars.Single()})
            Assert.Equal(0, wizard.RedirectType)
        End Sub

        <Fact>
        Public Sub TheTaskRegeneratesASavedBundleIntoOnePdfWithCoverSummarySeparatorsWatermarkAndPageNumbersAndReportsIt()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf", "B.pdf", "Cover.pdf")
            Dim cover As IEdmFile5 = docs.GetFile("Cover.pdf")
            ' The wizard's options, the cover picked from the vault.
            Dim wizard = OpenWizard(vault, root, fileId)
            wizard.AddFlyLeaf = True
            wizard.FlyLeafPath = cover.GetLocalPath(docs.ID)
            wizard.FlyLeafEdmId = cover.ID
            wizard.FlyLeafEdmParentFolderId = docs.ID
            wizard.AddWaterMark = True
            wizard.WaterMarkType = WaterMarkType.TEXT
            wizard.WaterMarkText = "DRAFT"
            wizard.NumberPages = True
            wizard.AddSummaryPage = True
            wizard.InsertIntercalaire = True
            wizard.IntercalaireType = 0
            wizard.IntercalaireHtml = "<p>Next |I#name|</p>"
            wizard.RaiseValidateCmd(True)
            Dim editor = JobTests.Editor(vault, root, fileId)
            editor.AddSection("Plans", 0)
            editor.AddFiles({Path.Combine(docs.LocalPath, "A.pdf"), Path.Combine(docs.LocalPath, "B.pdf")}, SectionOf(editor, "Plans").Id)
            editor.SaveContext()
            editor.UnlockCvdFileCmd()
            ' The task reads the bundle file again with the tools' options; the report begins behind its password check.
            Dim service As New BundleService()
            service.ForceLoadContext(vault, root.ID, fileId, True)
            Dim options As New myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
            options.Configuration.General_PathReport = Std016.NewFolder()
            service.LoadContext(vault, root.ID, fileId, True, options)
            service.taskInstance = New EdmTaskInstance(vault, "DocBundle")
            DocBundle._Shared.Report = Nothing
            DocBundle._Shared.Report = Report016.Create(options.Configuration.General_PathReport)
            DocBundle._Shared.MessageReport = ""
            Dim outPath = Path.Combine(root.LocalPath, "Plans.pdf")
            Dim result = service.GetBundle().GenerateAsPdf(service.Context, outPath, True, service)
            Assert.Empty(service.GetNotFoundDocumentForGeneration())
            Dim pdf As New Syncfusion.Pdf.Parsing.PdfLoadedDocument(result)
            Dim texts = Enumerable.Range(0, pdf.Pages.Count).Select(Function(i) pdf.Pages(i).ExtractText()).ToList()
            pdf.Close(True)
            ' The cover, the summary that links to each document's pages, then each document behind its separator page.
            Assert.Equal(6, texts.Count)
            Assert.DoesNotContain("DRAFT", texts(0) & texts(1))
            Assert.DoesNotContain("/6", texts(0))
            Assert.Matches("(?s)A.*3-4.*B.*5-6.*2/6", texts(1))
            Assert.Matches("(?s)Next A.*DRAFT.*3/6", texts(2))
            Assert.Matches("(?s)Next B.*DRAFT.*5/6", texts(4))
            ' Added to the vault folder and checked in.
            Assert.False(vault.GetFileFromPath(outPath).IsLocked)
            ' The generation report lists each converted document.
            Assert.Matches("(?s)A\.pdf.*B\.pdf", service.CreateReport(False))
            Assert.Single(Directory.GetFiles(options.Configuration.General_PathReport, "*DocBundle*.html"))
        End Sub

        <Fact>
        Public Sub ABundlesStructureIsKeptAsAFavouriteAndLoadedIntoANewBundle()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf")
            Dim view As DocBundle.Mock.MainMock = Nothing
            Dim service = Editor(vault, root, fileId, view)
            service.AddSection("Plans", 0)
            service.AddSection("Notes", SectionOf(service, "Plans").Id)
            service.AddFiles({Path.Combine(docs.LocalPath, "A.pdf")}, SectionOf(service, "Plans").Id)
            ' Kept without its documents.
            service.AddDocumentsToSavedFavorite = False
            service.SaveFavorite("Standard", False)
            Assert.Equal({"Standard"}, view.Favorites)
            Assert.Equal(DocBundleErrorCode.FAVORITE_NAME_EXISTS, Assert.Throws(Of DocBundleException)(Sub() service.SaveFavorite("Standard", False)).Code)
            ' A second bundle beside the first takes the favourite's sections.
            Dim wizard As New DocBundle.Mock.SettingsMock With {.EdmVault = vault, .EdmFolderId = root.ID}
            wizard.LoadPresenter()
            wizard.BundleName = "Other"
            wizard.RaiseValidateCmd(True)
            Dim otherView As DocBundle.Mock.MainMock = Nothing
            Dim other = Editor(vault, root, wizard.EdmFileId, otherView)
            otherView.Favorite = "Standard"
            other.LoadFavorite()
            Assert.Equal({"Plans", "Notes"}, other.Context.Data.Sections.Where(Function(s) Not s.IsGenerated).Select(Function(s) s.Name))
            ' The sub-section stays under its section, which has a new id.
            Assert.Equal(SectionOf(other, "Plans").Id, SectionOf(other, "Notes").ParentSectionId)
            Assert.Empty(other.Context.Data.Documents)
            ' Loading is for an empty bundle only.
            Assert.Equal(DocBundleErrorCode.PARAMS_EXIST, Assert.Throws(Of DocBundleException)(Sub() other.LoadFavorite()).Code)
            other.DeleteFavorite("Standard")
            Assert.Empty(other.LoadAllFavorites(vault))
        End Sub

        <Fact>
        Public Sub AFolderBundleIsWrittenOutWithAnHtmlOrAPdfSummaryOfItsFiles()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId, True)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf")
            Dim wizard = OpenWizard(vault, root, fileId)
            wizard.Zip = False
            wizard.FolderSummary = FolderSummaryType.HTML
            wizard.RaiseValidateCmd(True)
            Dim service = Editor(vault, root, fileId)
            service.AddSection("Plans", 0)
            service.AddFiles({Path.Combine(docs.LocalPath, "A.pdf")}, SectionOf(service, "Plans").Id)
            service.taskInstance = New EdmTaskInstance(vault, "DocBundle")
            DocBundle._Shared.ReportOk = New myPDMStandard2013.myPDMReport.MyReportGroup("", 0, "OK", Nothing)
            DocBundle._Shared.MessageReport = ""
            Dim outPath = Path.Combine(root.LocalPath, "Out")
            service.GetBundle().GenerateAsFolder(service.Context, outPath, True, service, False)
            ' Each section a vault folder, and the summary page beside the tree.
            Assert.NotNull(vault.GetFileFromPath(Path.Combine(outPath, "Plans", "A.PDF")))
            Dim html = File.ReadAllText(Path.Combine(root.LocalPath, "Out.html"))
            Assert.Contains("Out" & Path.DirectorySeparatorChar & "Plans" & Path.DirectorySeparatorChar & "A.PDF", html)
            Assert.False(File.Exists(outPath & ".zip"))
            ' With a PDF summary instead, the summary lists the section's files and is checked in.
            service.GetSettings().FolderSummary = FolderSummaryType.PDF
            service.GetBundle().GenerateAsFolder(service.Context, outPath & "2", True, service, False)
            Dim summary As New Syncfusion.Pdf.Parsing.PdfLoadedDocument(Path.Combine(root.LocalPath, "Out2.pdf"))
            Assert.Matches("(?s)Plans.*A", summary.Pages(0).ExtractText())
            summary.Close(True)
            Assert.False(vault.GetFileFromPath(Path.Combine(root.LocalPath, "Out2.pdf")).IsLocked)
        End Sub

        <Fact>
        Public Sub AFolderBundleWithCoverSheetsAndWatermarkWritesASourceTextFileAsItIs()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId, True)
            Dim docs = Bundle003.NewDocFolder(vault)
            Dim src = Path.Combine(Std016.NewFolder(), "Notes.txt")
            File.WriteAllText(src, "plain notes")
            CType(vault.GetObject(EdmObjectType.EdmObject_File, docs.AddFile(0, src)), IEdmFile5).UnlockFile(0, "added")
            Dim wizard = OpenWizard(vault, root, fileId)
            wizard.Zip = False
            wizard.InsertIntercalaire = True
            wizard.IntercalaireType = 0
            wizard.IntercalaireHtml = "<p>Next |I#name|</p>"
            wizard.AddWaterMark = True
            wizard.WaterMarkType = WaterMarkType.TEXT
            wizard.WaterMarkText = "DRAFT"
            wizard.RaiseValidateCmd(True)
            Dim service = Editor(vault, root, fileId)
            service.AddSection("Plans", 0)
            ' The section hands on its files' sources.
            service.Context.Data.SectionSettings.Add(New SectionSettings With {.SectionId = SectionOf(service, "Plans").Id, .ObtainFilesMode = ObtainFilesMode.RETRIEVE_SOURCE_FILES})
            service.AddFiles({Path.Combine(docs.LocalPath, "Notes.txt")}, SectionOf(service, "Plans").Id)
            service.taskInstance = New EdmTaskInstance(vault, "DocBundle")
            DocBundle._Shared.ReportOk = New myPDMStandard2013.myPDMReport.MyReportGroup("", 0, "OK", Nothing)
            DocBundle._Shared.MessageReport = ""
            Dim outPath = Path.Combine(root.LocalPath, "Out")
            DocBundle._Shared.ReportEchec = New myPDMStandard2013.myPDMReport.MyReportGroup("", 1, "Failed", Nothing)
            DocBundle._Shared.DocBundleGenerateError = False
            service.GetBundle().GenerateAsFolder(service.Context, outPath, True, service, False)
            ' Cover sheets and watermark are for PDF pages: the text file is written out once, as it is, and nothing fails.
            Assert.False(DocBundle._Shared.DocBundleGenerateError)
            Assert.Empty(DocBundle._Shared.ReportEchec.GetItems)
            Assert.Equal("plain notes", File.ReadAllText(Path.Combine(outPath, "Plans", "Notes.txt")))
        End Sub

        <Fact>
        Public Sub ARepeatedDocumentBecomesAPageThatLeadsBackToItsFirstCopy()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf", "B.pdf")
            Dim wizard = OpenWizard(vault, root, fileId)
            wizard.RedirectToOriginalPage = True
            wizard.RedirectHtmlContent = "<p>Back to |I#name|</p>"
            wizard.RaiseValidateCmd(True)
            Dim service = Editor(vault, root, fileId)
            service.AddSection("One", 0)
            service.AddSection("Two", 0)
            service.AddFiles({Path.Combine(docs.LocalPath, "A.pdf")}, SectionOf(service, "One").Id)
            service.AddFiles({Path.Combine(docs.LocalPath, "B.pdf"), Path.Combine(docs.LocalPath, "A.pdf")}, SectionOf(service, "Two").Id)
            service.taskInstance = New EdmTaskInstance(vault, "DocBundle")
            DocBundle._Shared.ReportOk = New myPDMStandard2013.myPDMReport.MyReportGroup("", 0, "OK", Nothing)
            DocBundle._Shared.MessageReport = ""
            Dim result = service.GetBundle().GenerateAsPdf(service.Context, Path.Combine(root.LocalPath, "Plans.pdf"), True, service)
            ' The summary, A, B, then the page that stands for A's second copy: named after A, it holds the only link.
            Dim pdf As New Syncfusion.Pdf.Parsing.PdfLoadedDocument(result)
            Dim lastPage = pdf.Pages(pdf.Pages.Count - 1).ExtractText()
            pdf.Close(True)
            Assert.Matches("Back to A", lastPage)
            Dim links = PdfSharp.Pdf.IO.PdfReader.Open(result, PdfSharp.Pdf.IO.PdfDocumentOpenMode.ReadOnly).Pages.Cast(Of PdfSharp.Pdf.PdfPage)().Select(Function(p) p.Annotations.Count)
            Assert.Equal({0, 0, 0, 1}, links)
        End Sub

        <Fact>
        Public Sub InAFolderBundleARepeatedDocumentLinksToTheFileOfItsFirstCopy()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId, True)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf")
            Dim wizard = OpenWizard(vault, root, fileId)
            wizard.Zip = False
            wizard.RedirectToOriginalPage = True
            wizard.RedirectHtmlContent = "<p>See the first copy</p>"
            wizard.RaiseValidateCmd(True)
            Dim service = Editor(vault, root, fileId)
            service.AddSection("One", 0)
            service.AddSection("Two", 0)
            service.AddFiles({Path.Combine(docs.LocalPath, "A.pdf")}, SectionOf(service, "One").Id)
            service.AddFiles({Path.Combine(docs.LocalPath, "A.pdf")}, SectionOf(service, "Two").Id)
            service.taskInstance = New EdmTaskInstance(vault, "DocBundle")
            DocBundle._Shared.ReportOk = New myPDMStandard2013.myPDMReport.MyReportGroup("", 0, "OK", Nothing)
            DocBundle._Shared.MessageReport = ""
            Dim outPath = Path.Combine(root.LocalPath, "Out")
            service.GetBundle().GenerateAsFolder(service.Context, outPath, True, service, False)
            ' The second copy is a one-page PDF whose file link, relative to it, reaches the first.
            Dim redirect = Path.Combine(outPath, "Two", "A.PDF")
            Dim link = PdfSharp.Pdf.IO.PdfReader.Open(redirect, PdfSharp.Pdf.IO.PdfDocumentOpenMode.ReadOnly).Pages(0).Annotations(0).Elements.GetDictionary("/A").Elements.GetDictionary("/F").Elements.GetString("/F")
            Assert.Equal(Path.Combine(outPath, "One", "A.PDF"), Path.GetFullPath(Path.Combine(outPath, "Two", link)))
        End Sub

        <Fact>
        Public Sub RulesSortAModelsFilesIntoSectionsAndAreAppliedAgainOnChanges()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim cad As IEdmFolder5 = root.AddFolder(0, "Cad")
            Dim ids = AddCad(vault, cad, "Bracket.sldprt:", "Frame.sldasm:Bracket.sldprt", "Frame.slddrw:Frame.sldasm")
            ' Parts to one section, drawings to another, both made when the rules run.
            Dim rule = Function(ext As String, section As String) New FavoriteItem With {.Condition = New Condition With {.OnlyExtensions = True, .Extensions = ext},
                .Section = New Section With {.Name = section, .BundleId = 1}, .SectionSettings = New SectionSettings()}
            Dim rules As New List(Of FavoriteItem) From {rule("sldprt", "Parts"), rule("slddrw", "Drawings")}
            Call New AdvancedAddService().AddFavoriteSerialized(vault, "Sorting", New myPDMStandard2013.PDMMessage.Common.Data.Serializer.SerializerMgr(Of List(Of FavoriteItem))().SerializeAsXmlToString(rules))
            Dim frame As New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile(vault, vault.GetObject(EdmObjectType.EdmObject_File, ids("Frame.sldasm")), cad)
            Call New BundleService().TaskGenerateBundle(vault, fileId, root.ID, "Sorting", New List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile) From {frame}, New List(Of IEdmFolder5),
                CType(vault, IEdmUserMgr5).GetLoggedInUser().ID, True, AnalyseMode.FILE, False, False, False, False, False)
            Dim service = Editor(vault, root, fileId)
            service.ForceLoadContext(vault, root.ID, fileId, False)
            Dim namesIn = Function(section As String) service.Context.Data.Documents.Where(Function(d) d.SectionId = SectionOf(service, section).Id).Select(Function(d) d.GetEdmFile(service.Context).Name).OrderBy(Function(n) n).ToList()
            Assert.Equal({"Bracket.sldprt"}, namesIn("Parts"))
            Assert.Equal({"Frame.slddrw"}, namesIn("Drawings"))
            ' A drawing of the part made since; the rules run again.
            AddCad(vault, cad, "Bracket.slddrw:Bracket.sldprt")
            service.ApplyAllAdvancedAdd(True)
            Assert.Equal({"Bracket.slddrw", "Frame.slddrw"}, namesIn("Drawings"))
        End Sub

        <Fact>
        Public Sub TheSectionDialogKeepsTheSectionsOwnFileNameWhichTheBundleUses()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf")
            Dim service = Editor(vault, root, fileId)
            service.AddSection("Plans", 0)
            service.AddFiles({Path.Combine(docs.LocalPath, "A.pdf")}, SectionOf(service, "Plans").Id)
            ' The dialog as the editor opens it on the selected section. Its name-pattern fields list their variables through
            ' 016's control, which builds its own Standard (its password check stays in force): a fixed name is typed here.
            Using frm As New DocBundle.Forms.SectionSettingsFrm With {.EdmVault = vault, .EdmFileId = fileId, .EdmFolderId = root.ID, .SectionId = SectionOf(service, "Plans").Id, .SectionName = "Plans"}
                Assert.NotEqual(IntPtr.Zero, frm.Handle)
                Click(frm, "LoadPresenter")
                frm.FileName = "Sheet"
                frm.ExportFormat = FileExtension.PDF
                Click(frm, "swfbApply_Click")
                Assert.True(frm.Id > 0)
            End Using
            Dim doc = service.Context.Data.Documents.Single()
            Assert.Equal("Sheet", doc.GetName(service.Context))
        End Sub

        <Fact>
        Public Sub DocumentsMoveUpToTheEnclosingSectionAndANewSectionCancelledInItsDialogIsTakenOut()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf")
            Dim service = Editor(vault, root, fileId)
            service.AddSection("Plans", 0)
            service.AddSection("Sheets", SectionOf(service, "Plans").Id)
            service.AddFiles({Path.Combine(docs.LocalPath, "A.pdf")}, SectionOf(service, "Sheets").Id)
            Dim moved = SectionOf(service, "Sheets").MoveDocumentChilrenUp(service.Context)
            Assert.Equal(SectionOf(service, "Plans").Id, moved.Single().SectionId)
            ' A section just added, with its dialog opened as the editor opens it; Cancel (or Escape) undoes the section.
            service.AddSection("Spare", 0)
            Using frm As New DocBundle.Forms.SectionSettingsFrm With {.EdmVault = vault, .EdmFileId = fileId, .EdmFolderId = root.ID, .SectionId = SectionOf(service, "Spare").Id, .SectionName = "Spare", .IsNewSection = True}
                Assert.NotEqual(IntPtr.Zero, frm.Handle)
                Click(frm, "LoadPresenter")
                Click(frm, "swfbCancel_Click")
            End Using
            Assert.DoesNotContain(service.Context.Data.Sections, Function(s) s.Name = "Spare")
        End Sub

        <Fact>
        Public Sub InTaskModeErrorsAreLoggedWithNoWindow()
            Dim vault = Vault016.NewVault()
            Dim std = Std016.Create()
            std.CreateLogFile("DocBundle", Std016.NewFolder(), 5)
            ' As 017's task catches them: a coded error, then a vault error.
            Dim logger As DocBundle.Core.Logger = DocBundle.Forms.FormLogger.Instance(True, std, vault)
            logger.Log(Nothing, New DocBundleException(DocBundleErrorCode.SECTION_NAME_EXIST))
            logger.Log(Nothing, New Runtime.InteropServices.COMException("", &H80040011))
            Dim log = std.GetLogString()
            Assert.Contains(std.mcmyCAD.Traduction2("DocBundle.msg023"), log)
            Assert.Contains(vault.GetErrorMessage(&H80040011), log)
        End Sub

        <Fact>
        Public Sub TheEditorsRefreshShowsTheBundleAgainAndGoToOpensADocumentsFolder()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf")
            Dim view As DocBundle.Mock.MainMock = Nothing
            Dim service = Editor(vault, root, fileId, view)
            service.AddSection("Plans", 0)
            service.AddFiles({Path.Combine(docs.LocalPath, "A.pdf")}, SectionOf(service, "Plans").Id)
            ' The bundle changed behind the view; the refresh button raises Displayed, as the editor's refresh thread does.
            service.GetBundle().Numbering = True
            Dim raise = Sub(name As String, arg As Object) CType(GetType(DocBundle.Mock.MainMock).GetField(name & "Event", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(view), [Delegate]).DynamicInvoke(arg)
            raise("Displayed", True)
            Assert.True(view.Numbering)
            Assert.Same(service.GetBundle(), view.Bundle(service.Context))
            ' The document's menu item opens its vault folder.
            raise("GoToCmd", service.Context.Data.Documents.Single().EdmId)
        End Sub

    End Class
End Namespace

Imports System.IO
Imports System.Linq
Imports System.Runtime.Serialization
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports DocPublication_2014
Imports DocPublication_2014.DocPublication
Imports Xunit

Namespace Part005

    ''' <summary>A vault with one checked-in file, and the publication options as the option page stores them.</summary>
    Friend Module Pub005
        Function AddFile(ByVal vault As EdmVault5, ByVal source As String) As ePDMFile
            Dim root As IEdmFolder5 = vault.RootFolder
            Dim edmFile As IEdmFile5 = vault.GetObject(EdmObjectType.EdmObject_File, root.AddFile(0, source))
            edmFile.UnlockFile(0, "added")
            Return New ePDMFile(vault, edmFile, root)
        End Function

        Function Options(ByVal change As Action(Of DocPublicationTaskConfigData)) As String
            Dim mng As New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
            change(mng.Configuration)
            Dim s As String = ""
            mng.SaveConfigurationToConfigString(s)
            Return s
        End Function

        ''' <summary>The engine as 003 makes it; its CAD helper, behind 013's password check, as 013's tests make it.</summary>
        Function NewEngine(ByVal vault As EdmVault5, ByVal settings As String) As GenerateDoc
            Part013.Cad013.Dir()
            Dim engine As New GenerateDoc(vault, Part016.Std016.Create(), New myPDMtools_SaveLoadOptions(Of TaskConfigData)(), settings)
            Dim sw = CType(FormatterServices.GetUninitializedObject(GetType(myPDMSWManager.myPDMSolidWorks.SolidWorks)), myPDMSWManager.myPDMSolidWorks.SolidWorks)
            sw.mcSolidWorks = New myPDMSWManager.myPDMSolidWorks.Application
            GetType(GenerateDoc).GetField("myPDMSW", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(engine, sw)
            engine.SetOptions = settings
            Return engine
        End Function

        ''' <summary>Converts the file to outName in a new folder beside the program; gives the PDFs written there.</summary>
        Function ConvertAndList(ByVal source As String, ByVal outName As String, ByVal settings As String) As String()
            Dim vault = Part016.Vault016.NewVault()
            Dim file = AddFile(vault, source)
            ' A folder beside the program: the engine reads "/" in a folder as a character a name may not hold.
            Dim outDir = "pub005-" & Guid.NewGuid().ToString("N")
            Dim engine = NewEngine(vault, settings)
            ' The run's report is behind 016's password check, which this engine's caller passes;
            ' the files are written before the report.
            engine.Convert(file, Path.Combine(outDir, outName))
            engine.Dispose()
            If Not Directory.Exists(outDir) Then Return New String() {}
            Dim found = Directory.GetFiles(outDir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
            For Each f In Directory.GetFiles(outDir)
                Assert.StartsWith("%PDF", IO.File.ReadAllText(f))
            Next
            Directory.Delete(outDir, True)
            Return found
        End Function

        ''' <summary>A one-paragraph Word document.</summary>
        Function Docx(ByVal name As String) As String
            Return Package(name, "word/document.xml", "<w:document xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main""><w:body><w:p><w:r><w:t>Note</w:t></w:r></w:p></w:body></w:document>")
        End Function

        ''' <summary>An Office file (a zip of XML parts) holding one part.</summary>
        Function Package(ByVal name As String, ByVal part As String, ByVal xml As String) As String
            Dim path = IO.Path.Combine(Part016.Std016.NewFolder(), name)
            Using zip = IO.Compression.ZipFile.Open(path, IO.Compression.ZipArchiveMode.Create)
                Using w As New StreamWriter(zip.CreateEntry(part).Open())
                    w.Write(xml)
                End Using
            End Using
            Return path
        End Function

        ''' <summary>A drawing of two sheets.</summary>
        Function Dwg() As String
            Return Part013.Cad013.Write("plan" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".dwg",
                "<Sheet name=""Sheet1"" width=""0.42"" height=""0.297""/><Sheet name=""Sheet2"" width=""0.297"" height=""0.21""/>")
        End Function
    End Module

    Public Class DocPublicationTests

        <Fact>
        Public Sub ACadPartIsConvertedToPdfAtTheGivenPath()
            Dim files = Pub005.ConvertAndList(Part013.Cad013.Part(), "bracket.pdf", Pub005.Options(Sub(c) c.blGenerateSW = True))
            Assert.Equal({"bracket.PDF"}, files)
        End Sub

        <Fact>
        Public Sub ACadPartIsSavedForTheViewerInTheFormatTheViewerListNames()
            Dim vault = Part016.Vault016.NewVault()
            Dim part = Pub005.AddFile(vault, Part013.Cad013.Part())
            Dim engine = Pub005.NewEngine(vault, Pub005.Options(Sub(c)
                                                                   c.blGenerateSW = False
                                                                   c.blGenerateEdrawings = True
                                                                   c.StListExporteDrawings = "HTML (*.html)"
                                                               End Sub))
            ' The viewer's conversion program is installed beside the program, as 017 names that folder.
            GetType(GenerateDoc).GetField("stPathInstalledFiles", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(engine, Path.GetDirectoryName(GetType(GenerateDoc).Assembly.Location))
            Dim outDir = "pub005-" & Guid.NewGuid().ToString("N")
            engine.Convert(part, Path.Combine(outDir, "bracket.html"))
            engine.Dispose()
            Dim written = Directory.GetFiles(outDir).Select(Function(f) Path.GetFileName(f)).ToArray()
            Dim text = IO.File.ReadAllText(Path.Combine(outDir, "bracket.HTML"))
            Directory.Delete(outDir, True)
            Assert.Equal({"bracket.HTML"}, written)
            Assert.Contains("CadDocument", text)
        End Sub

        <Fact>
        Public Sub ATaskActionPublishesEachFileAndStopsOnCancel()
            Dim vault = Part016.Vault016.NewVault()
            Dim files As New List(Of ePDMFile) From {Pub005.AddFile(vault, Part013.Cad013.Part()), Pub005.AddFile(vault, Pub005.Docx("note.docx"))}
            Dim outDir = "pub005-" & Guid.NewGuid().ToString("N")
            Dim settings = Pub005.Options(Sub(c)
                                              c.blGenerateSW = True
                                              c.blGenerateOffice = True
                                              c.PDFDirectory = outDir
                                              c.PDFFileName = "|I#name|"
                                          End Sub)
            Dim task As New EdmTaskInstance(vault, "Publish")
            Dim engine = Pub005.NewEngine(vault, settings)
            engine.TaskAction = True
            engine.DoWork(files, "", task, Nothing)
            Dim written = Directory.GetFiles(outDir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
            Directory.Delete(outDir, True)
            Assert.Equal({"bracket.PDF", "note.PDF"}, written)

            task.SetStatus(EdmTaskStatus.EdmTaskStat_CancelPending)
            engine = Pub005.NewEngine(vault, settings)
            engine.TaskAction = True
            engine.DoWork(files, "", task, Nothing)
            Assert.False(Directory.Exists(outDir))
        End Sub

        <Fact>
        Public Sub APdfPublishedIntoTheVaultIsCheckedInAndTheNextRunAddsAVersion()
            ' The rules and the vault's folder creation read paths the Windows way ("\" only): the vault lies
            ' beside the program, named by a relative rule, and its PDF folder is made beforehand.
            Dim root = "pub005v-" & Guid.NewGuid().ToString("N")
            Directory.CreateDirectory(root)
            Dim vault As New EdmVault5
            vault.LoginAuto(Path.GetFullPath(root), 0)
            Dim part = Pub005.AddFile(vault, Part013.Cad013.Part())
            CType(vault.RootFolder, IEdmFolder5).AddFolder(0, "PDF")
            Dim settings = Pub005.Options(Sub(c)
                                              c.blGenerateSW = True
                                              c.PDFDirectory = root & "\PDF"
                                              c.PDFFileName = "|I#name|"
                                          End Sub)
            For run = 1 To 2
                Dim engine = Pub005.NewEngine(vault, settings)
                engine.TaskAction = True
                engine.DoWork(New List(Of ePDMFile) From {part}, "", New EdmTaskInstance(vault, "Publish"), Nothing)
            Next
            Dim folder As IEdmFolder5 = Nothing
            Dim pdf = vault.GetFileFromPath(Path.Combine(vault.RootFolderPath, "PDF", "bracket.PDF"), folder)
            Assert.NotNull(pdf)
            Assert.False(pdf.IsLocked)
            Assert.Equal(2, pdf.CurrentVersion)
            Directory.Delete(root, True)
        End Sub

        <Fact>
        Public Sub ATaskRunMovesAFileThatFailsToTheFailureStateAndMessagesTheUserWhoLaunchedIt()
            Dim vault = Part016.Vault016.NewVault()
            Dim std = Part016.Std016.Create()
            Dim part = Pub005.AddFile(vault, Part013.Cad013.Part())
            ' The output folder can't be made: a file holds its name.
            Dim blocked = "pub005-" & Guid.NewGuid().ToString("N")
            IO.File.WriteAllText(blocked, "")
            Dim target As String = Nothing
            Dim general = Part016.Task016.FailureNotice(vault, std, "Not published |I#name|", target)
            Dim engine = Pub005.NewEngine(vault, Pub005.Options(Sub(c)
                                                                   c.blGenerateSW = True
                                                                   c.PDFDirectory = blocked & "\PDF"
                                                                   c.PDFFileName = "|I#name|"
                                                               End Sub))
            engine.UserToLaunchTaskID = CType(vault, IEdmUserMgr5).GetLoggedInUser().ID
            ' The run's report stops at 016's password check, which the task's caller passes.
            Assert.False(engine.DoWork(New List(Of ePDMFile) From {part}, "", New EdmTaskInstance(vault, "Publish"), general))
            IO.File.Delete(blocked)
            part.File.Refresh()
            Assert.Equal(target, part.File.CurrentState.Name)
            Dim message = XDocument.Load(Path.Combine(vault.RootFolderPath, "vault.pdm.xml")).Root.Element("messages").Elements("message").Single()
            Assert.Equal("Not published bracket", message.@subject)
        End Sub

        <Fact>
        Public Sub ADrawingGivesOneDxfForEachLayerItsCardSwitchesOn()
            Dim vault = Part016.Vault016.NewVault()
            Dim drawing = Pub005.AddFile(vault, Part013.Cad013.Write("plan.slddrw", "<Sheet name=""Sheet1"" width=""0.42"" height=""0.297""/>"))
            Dim vars As IEdmEnumeratorVariable5 = drawing.File.GetEnumeratorVariable()
            vars.SetVar("CutOn", "@", "1")
            vars.SetVar("NotesOn", "@", "0")
            vars.CloseFile(True)
            Dim outDir = "pub005-" & Guid.NewGuid().ToString("N")
            Dim engine = Pub005.NewEngine(vault, Pub005.Options(Sub(c)
                                                                   c.blGenerateSW = True
                                                                   c.StListExportSW = "Dxf (*.dxf)"
                                                                   c.oOptionsSolidWorks.GenerateByLayer = True
                                                                   c.oOptionsSolidWorks.GenerateByVarePDM = True
                                                                   c.oOptionsSolidWorks.LayerMappingVar_Items = New List(Of String()) From {({"CutOn", "Cut"}), ({"NotesOn", "Notes"})}
                                                                   c.PDFDirectory = outDir
                                                                   c.PDFFileName = "|I#name|-|I#LayerName|"
                                                               End Sub))
            engine.TaskAction = True
            engine.DoWork(New List(Of ePDMFile) From {drawing}, "", New EdmTaskInstance(vault, "Publish"), Nothing)
            Dim written = Directory.GetFiles(outDir).Select(Function(f) Path.GetFileName(f)).ToArray()
            Directory.Delete(outDir, True)
            Assert.Equal({"plan-Cut.DXF"}, written)
        End Sub

        <Fact>
        Public Sub ADrawingIsPlottedSheetBySheetThroughAutoCad()
            Dim files = Pub005.ConvertAndList(Pub005.Dwg(), "plan.pdf", Pub005.Options(Sub(c)
                                                                                          c.blGenerateDrafsight = True
                                                                                          c.PDF_DWG_ToolsConvert = DocPublicationTaskConfigData.ConvertDWGType.AutoCAD
                                                                                          c.SeparateSheet = True
                                                                                          c.PDF_Drafsight_NoExportModel = True
                                                                                      End Sub))
            Assert.Equal({"plan-01.PDF", "plan-02.PDF"}, files)
        End Sub

        <Fact>
        Public Sub ADrawingIsExportedSheetBySheetInBlackAndWhiteThroughDraftSight()
            ' The engine finds the 2D CAD program through its ProgId, which Mono can't activate: the program is handed in.
            Dim mng As New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
            Dim convert = CType(FormatterServices.GetUninitializedObject(GetType(ClDraftSightConvert)), ClDraftSightConvert)
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            GetType(ClDraftSightConvert).GetField("myPDMstandard", flags).SetValue(convert, Part016.Std016.Create())
            GetType(ClDraftSightConvert).GetField("v_rtcmTaskConfigMng", flags).SetValue(convert, mng)
            GetType(ClDraftSightConvert).GetField("dsApp", flags).SetValue(convert, Activator.CreateInstance(Type.GetType("DraftSight.Interop.dsAutomation.Application, DraftSight.Interop.dsAutomation")))
            convert.intTypeExport = ClDraftSightConvert.TypeExport.AllSheetInSeparateFile
            convert.blNoExportModel = True
            convert.blExportMonochrome = True
            Dim outDir = Part016.Std016.NewFolder()
            Dim files As New List(Of GenerateDoc.GeneratedFile)
            Assert.True(convert.ConvertFile(Pub005.Dwg(), Path.Combine(outDir, "plan.pdf"), "", files, 0, 0, Nothing, "-"))
            Assert.Equal(2, files.Count)
            For Each f In files
                Assert.StartsWith("%PDF", IO.File.ReadAllText(f.TempPdfPath))
            Next
        End Sub

        <Fact>
        Public Sub ASheetSizedZeroByZeroIsExportedOnTheDefaultFormatTheRightWayRound()
            Dim mng As New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
            mng.Configuration.PDF_Drafsight_MappingFormatAutoDefault = "A3"
            Dim convert = CType(FormatterServices.GetUninitializedObject(GetType(ClDraftSightConvert)), ClDraftSightConvert)
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            GetType(ClDraftSightConvert).GetField("myPDMstandard", flags).SetValue(convert, Part016.Std016.Create())
            GetType(ClDraftSightConvert).GetField("v_rtcmTaskConfigMng", flags).SetValue(convert, mng)
            GetType(ClDraftSightConvert).GetField("dsApp", flags).SetValue(convert, Activator.CreateInstance(Type.GetType("DraftSight.Interop.dsAutomation.Application, DraftSight.Interop.dsAutomation")))
            convert.intTypeExport = ClDraftSightConvert.TypeExport.ActiveSheet
            Dim pdf = Path.Combine(Part016.Std016.NewFolder(), "plan.pdf")
            ' The card gives the active sheet 0 by 0, so the default format's size (A3, 420 wide, 297 high) applies.
            Dim sizes As New List(Of String()) From {({"Sheet1", "0", "0"})}
            Assert.True(convert.ConvertFile(Pub005.Dwg(), pdf, "", New List(Of GenerateDoc.GeneratedFile), 0, 0, sizes, "-"))
            Dim page = PdfSharp.Pdf.IO.PdfReader.Open(pdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).Pages(0)
            Assert.Equal(420.0, Math.Round(page.Width.Millimeter))
            Assert.Equal(297.0, Math.Round(page.Height.Millimeter))
        End Sub

        <Fact>
        Public Sub APdfIsPublishedIntoTheVaultWhenOldVersionsAreMovedByAnEmptyCommonName()
            Dim root = "pub005v-" & Guid.NewGuid().ToString("N")
            Directory.CreateDirectory(root)
            Dim vault As New EdmVault5
            vault.LoginAuto(Path.GetFullPath(root), 0)
            Dim part = Pub005.AddFile(vault, Part013.Cad013.Part())
            CType(vault.RootFolder, IEdmFolder5).AddFolder(0, "PDF")
            Dim settings = Pub005.Options(Sub(c)
                                              c.blGenerateSW = True
                                              c.lstExportPath = New List(Of DocPublicationTaskConfigData.SettingsExportPath) From {
                                                  New DocPublicationTaskConfigData.SettingsExportPath With {
                                                      .Path_Directory = root & "\PDF",
                                                      .OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Move,
                                                      .Move_Type = DocPublicationTaskConfigData.enmMoveSuffixe.None,
                                                      .Move_CommonName = ""}}
                                          End Sub)
            Dim engine = Pub005.NewEngine(vault, settings)
            engine.TaskAction = True
            engine.DoWork(New List(Of ePDMFile) From {part}, "", New EdmTaskInstance(vault, "Publish"), Nothing)
            Dim folder As IEdmFolder5 = Nothing
            Dim pdf = vault.GetFileFromPath(Path.Combine(vault.RootFolderPath, "PDF", "bracket.PDF"), folder)
            Assert.NotNull(pdf)
            Assert.False(pdf.IsLocked)
            Directory.Delete(root, True)
        End Sub

        <Fact>
        Public Sub APdfIsPublishedOutsideTheVaultWhenOldVersionsAreDeletedByAnEmptyCommonName()
            Dim vault = Part016.Vault016.NewVault()
            Dim part = Pub005.AddFile(vault, Part013.Cad013.Part())
            Dim outDir = "pub005-" & Guid.NewGuid().ToString("N")
            Dim settings = Pub005.Options(Sub(c)
                                              c.blGenerateSW = True
                                              c.lstExportPath = New List(Of DocPublicationTaskConfigData.SettingsExportPath) From {
                                                  New DocPublicationTaskConfigData.SettingsExportPath With {
                                                      .Path_Directory = outDir,
                                                      .OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Delete,
                                                      .Move_CommonName = ""}}
                                          End Sub)
            Dim engine = Pub005.NewEngine(vault, settings)
            engine.TaskAction = True
            engine.DoWork(New List(Of ePDMFile) From {part}, "", New EdmTaskInstance(vault, "Publish"), Nothing)
            Dim written = Directory.GetFiles(outDir).Select(Function(f) Path.GetFileName(f)).ToArray()
            Directory.Delete(outDir, True)
            Assert.Equal({"bracket.PDF"}, written)
        End Sub

        <Fact>
        Public Sub OutsideTheVaultTheSecondSheetsPdfDeletesOnlyOldVersionsAndNotTheFirstSheetsNewOne()
            Dim vault = Part016.Vault016.NewVault()
            Dim drawing = Pub005.AddFile(vault, Pub005.Dwg())
            Dim name = Path.GetFileNameWithoutExtension(drawing.File.Name)
            Dim outDir = "pub005-" & Guid.NewGuid().ToString("N")
            Directory.CreateDirectory(outDir)
            ' An old version; the common name is the drawing's name, as by default.
            IO.File.WriteAllText(Path.Combine(outDir, name & "-old.PDF"), "")
            Dim settings = Pub005.Options(Sub(c)
                                              c.blGenerateDrafsight = True
                                              c.PDF_DWG_ToolsConvert = DocPublicationTaskConfigData.ConvertDWGType.AutoCAD
                                              c.SeparateSheet = True
                                              c.PDF_Drafsight_NoExportModel = True
                                              c.lstExportPath = New List(Of DocPublicationTaskConfigData.SettingsExportPath) From {
                                                  New DocPublicationTaskConfigData.SettingsExportPath With {
                                                      .Path_Directory = outDir,
                                                      .OverWriteOldVersion = DocPublicationTaskConfigData.enmReplaceType.Delete}}
                                          End Sub)
            Dim engine = Pub005.NewEngine(vault, settings)
            engine.TaskAction = True
            engine.DoWork(New List(Of ePDMFile) From {drawing}, "", New EdmTaskInstance(vault, "Publish"), Nothing)
            Dim written = Directory.GetFiles(outDir).Select(Function(f) Path.GetFileName(f).Replace(name, "plan")).OrderBy(Function(f) f).ToArray()
            Directory.Delete(outDir, True)
            Assert.Equal({"plan-01.PDF", "plan-02.PDF"}, written)
        End Sub

        <Fact>
        Public Sub AWordDocumentIsExportedToPdf()
            Dim files = Pub005.ConvertAndList(Pub005.Docx("note.docx"), "note.pdf", Pub005.Options(Sub(c) c.blGenerateOffice = True))
            Assert.Equal({"note.PDF"}, files)
        End Sub

        <Fact>
        Public Sub APresentationAndADiagramAreExportedToPdf()
            Dim office = Pub005.Options(Sub(c) c.blGenerateOffice = True)
            Dim slides = Pub005.Package("talk.pptx", "ppt/slides/slide1.xml", "<p:sld xmlns:p=""p"" xmlns:a=""a""><a:p><a:r><a:t>Hello</a:t></a:r></a:p></p:sld>")
            Assert.Equal({"talk.PDF"}, Pub005.ConvertAndList(slides, "talk.pdf", office))
            Dim diagram = Pub005.Package("flow.vsdx", "visio/pages/page1.xml", "<PageContents><Shapes><Shape><Text>Start</Text></Shape></Shapes></PageContents>")
            Assert.Equal({"flow.PDF"}, Pub005.ConvertAndList(diagram, "flow.pdf", office))
        End Sub

        <Fact>
        Public Sub AWorkbookGivesOnePdfForEachVisibleSheet()
            Dim xlsx = Path.Combine(Part016.Std016.NewFolder(), "book.xlsx")
            Using pkg As New OfficeOpenXml.ExcelPackage(New FileInfo(xlsx))
                pkg.Workbook.Worksheets.Add("Costs").Cells("A1").Value = 1
                pkg.Workbook.Worksheets.Add("Hidden").Hidden = OfficeOpenXml.eWorkSheetHidden.Hidden
                pkg.Workbook.Worksheets.Add("Prices").Cells("A1").Value = 2
                pkg.Save()
            End Using
            Dim files = Pub005.ConvertAndList(xlsx, "book.pdf", Pub005.Options(Sub(c)
                                                                                  c.blGenerateOffice = True
                                                                                  c.PDF_MultipleSheets_Excel = eTaskGenerateMultiSheetMethodePDF.GeneratePDF_MultiSheet_MultipleFile
                                                                              End Sub))
            Assert.Equal({"book-Costs.PDF", "book-Prices.PDF"}, files)
        End Sub

        <Fact>
        Public Sub ASeparatorSheetKeptInTheVaultIsPrintedToPdf()
            Dim vault = Part016.Vault016.NewVault()
            Dim template = Pub005.AddFile(vault, Pub005.Docx("separator.docx"))
            Dim part = Pub005.AddFile(vault, Part013.Cad013.Part())
            Dim pdf = Path.Combine(Part016.Std016.NewFolder(), "separator.pdf")
            Dim engine = Pub005.NewEngine(vault, Pub005.Options(Sub(c) c.blGenerateOffice = True))
            Assert.True(engine.CreatePDFtabs(template.File.GetLocalPath(template.ParentFolder.ID), CType(part.File, IEdmFile10), part.ParentFolder, pdf))
            engine.Dispose()
            Assert.StartsWith("%PDF", IO.File.ReadAllText(pdf))
        End Sub

    End Class

End Namespace

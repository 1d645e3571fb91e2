Imports System.IO
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.Services
Imports EPDM.Interop.epdm
Imports Enterprise.Tests.Part016
Imports Xunit

Namespace Part003

    ''' <summary>A vault with a new bundle file made by the settings wizard, and a folder of documents.</summary>
    Friend Module Bundle003
        Function NewBundle(ByVal vault As EdmVault5, ByRef fileId As Integer, Optional ByVal asZippedFolder As Boolean = False) As IEdmFolder5
            Dim root As IEdmFolder5 = vault.RootFolder
            DocBundle._Shared.Standard = Std016.Create()
            ' The user id the program reads from its arguments.
            DocBundle._Shared.CURRENT_USER_ID = CType(vault, IEdmUserMgr5).GetLoggedInUser().ID
            Dim view As New DocBundle.Mock.SettingsMock With {.EdmVault = vault, .EdmFolderId = root.ID}
            view.LoadPresenter()
            ' The name typed once the wizard shows the new bundle's defaults.
            view.BundleName = "Plans"
            If asZippedFolder Then
                view.BundleCreationType = BundleCreationType.FOLDER
                view.Zip = True
            End If
            view.RaiseValidateCmd(True)
            fileId = view.EdmFileId
            Return root
        End Function

        Function NewDocFolder(ByVal vault As EdmVault5, ParamArray names() As String) As IEdmFolder5
            Dim folder As IEdmFolder5 = CType(vault.RootFolder, IEdmFolder5).AddFolder(0, "Docs")
            For Each name In names
                Dim src = Path.Combine(Std016.NewFolder(), name)
                Dim pdf As New PdfSharp.Pdf.PdfDocument()
                pdf.AddPage()
                pdf.Save(src)
                Dim f As IEdmFile5 = vault.GetObject(EdmObjectType.EdmObject_File, folder.AddFile(0, src))
                f.UnlockFile(0, "added")
            Next
            Return folder
        End Function
    End Module

    Public Class BundleTests

        <Fact>
        Public Sub FavouritesAreListedExportedAndImportedPerKind()
            Dim vault = Vault016.NewVault()
            Dim bundles As New BundleService()
            Dim conditions As New AdvancedAddService()
            bundles.AddFavoriteSerialized(vault, "Plans", "<bundle/>")
            conditions.AddFavoriteSerialized(vault, "Rules", "<rules/>")
            Assert.Equal({"Plans"}, bundles.LoadAllFavorites(vault))
            Assert.Equal({"Rules"}, conditions.LoadAllFavorites(vault))
            Assert.Equal("<bundle/>", bundles.GetSerializedString(vault, "Plans"))
            bundles.ClearFavorite(vault)
            Assert.Empty(bundles.LoadAllFavorites(vault))
            Assert.Equal({"Rules"}, conditions.LoadAllFavorites(vault))
        End Sub

        <Fact>
        Public Sub TaskAnalyseModeBuildsTheBundleFromAFolderAndMergesItIntoOnePdf()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf", "B.pdf")
            Dim favourite As New List(Of FavoriteItem) From {New FavoriteItem With {
                .Condition = New Condition With {.AllDocumentType = True},
                .Section = New Section With {.Name = "All", .BundleId = 1}, .SectionSettings = New SectionSettings()}}
            Dim xml = New myPDMStandard2013.PDMMessage.Common.Data.Serializer.SerializerMgr(Of List(Of FavoriteItem))().SerializeAsXmlToString(favourite)
            Call New AdvancedAddService().AddFavoriteSerialized(vault, "Everything", xml)
            Dim user As IEdmUser5 = CType(vault, IEdmUserMgr5).GetLoggedInUser()
            Call New BundleService().TaskGenerateBundle(vault, fileId, root.ID, "Everything", New List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile),
                New List(Of IEdmFolder5) From {docs}, user.ID, False, AnalyseMode.FOLDER, False, False, False, False, False)
            Dim service As New BundleService()
            service.LoadContext(vault, root.ID, fileId, True)
            Dim section = service.Context.Data.Sections.Single(Function(s) s.Name = "All")
            Assert.Equal({"A.pdf", "B.pdf"}, service.Context.Data.Documents.Where(Function(d) d.SectionId = section.Id).Select(Function(d) d.GetEdmFile(service.Context).Name).OrderBy(Function(n) n))
            ' The merged PDF, as the task's generation assembles it; the report's groups begin behind its password check.
            service.taskInstance = New EdmTaskInstance(vault, "DocBundle")
            DocBundle._Shared.ReportOk = New myPDMStandard2013.myPDMReport.MyReportGroup("", 0, "OK", Nothing)
            DocBundle._Shared.MessageReport = ""
            Dim outPath = Path.Combine(root.LocalPath, "Plans.pdf")
            Dim result = service.GetBundle().GenerateAsPdf(service.Context, outPath, True, service)
            Assert.Equal("", DocBundle._Shared.MessageReport)
            ' The summary page, then the two documents; the file is checked into the vault folder.
            Assert.Equal(3, PdfSharp.Pdf.IO.PdfReader.Open(result, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)
            Dim folder As IEdmFolder5 = Nothing
            Dim added As IEdmFile5 = vault.GetFileFromPath(outPath, folder)
            Assert.False(added.IsLocked)
        End Sub

        <Fact>
        Public Sub SettingsWizardCreatesAndRenamesTheBundleFileAndRefusesATakenName()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim f As IEdmFile5 = vault.GetObject(EdmObjectType.EdmObject_File, fileId)
            Assert.Equal("Plans.mptdb", f.Name)
            Assert.True(New FileInfo(f.GetLocalPath(root.ID)).Length > 0)
            ' A second new bundle under the same name.
            Dim other As New DocBundle.Mock.SettingsMock With {.EdmVault = vault, .EdmFolderId = root.ID}
            other.LoadPresenter()
            other.BundleName = "Plans"
            Dim ex = Assert.Throws(Of DocBundleException)(Sub() other.RaiseValidateCmd(True))
            Assert.Equal(DocBundleErrorCode.CVD_FILE_NAME_EXISTS, ex.Code)
            ' The existing bundle opened again and renamed.
            Dim view As New DocBundle.Mock.SettingsMock With {.EdmVault = vault, .EdmFolderId = root.ID, .EdmFileId = fileId}
            view.LoadPresenter()
            Assert.Equal("Plans", view.BundleName)
            view.BundleName = "Drawings"
            view.RaiseValidateCmd(True)
            f.Refresh()
            Assert.Equal("Drawings.mptdb", f.Name)
        End Sub

        <Fact>
        Public Sub EditorAddsRenamesAndDeletesSectionsAndRefusesATakenName()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim view As New DocBundle.Mock.MainMock With {.EdmVault = vault, .EdmFolderId = root.ID, .EdmFileId = fileId}
            ' The editor's presenter opens the bundle file; its service works on the same context.
            view.LoadPresenter(True)
            Dim service As New BundleService(view)
            service.LoadContext(vault, root.ID, fileId, False)
            service.AddSection("Zeta", 0)
            service.AddSection("Beta", 0)
            Dim ex = Assert.Throws(Of DocBundleException)(Sub() service.AddSection("beta", 0))
            Assert.Equal(DocBundleErrorCode.SECTION_NAME_EXIST, ex.Code)
            Dim names = Function() service.Context.Data.Sections.Where(Function(s) Not s.IsGenerated).Select(Function(s) s.Name).ToList()
            Assert.Equal({"Zeta", "Beta"}, names())
            service.Rename(service.Context.Data.Sections.First(Function(s) s.Name = "Zeta"), "Alpha")
            service.Delete(New List(Of Node) From {service.Context.Data.Sections.First(Function(s) s.Name = "Beta")}, False, False, False, False)
            Assert.Equal({"Alpha"}, names())
        End Sub

        <Fact>
        Public Sub ConditionsMatchFilesByExtensionOrByAWordInTheirPath()
            Dim vault = Vault016.NewVault()
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf")
            Dim pos = docs.GetFirstFilePosition()
            Dim file As IEdmFile5 = docs.GetNextFile(pos)
            Dim localPath = file.GetLocalPath(docs.ID)
            Dim matches = Function(c As Condition) c.Match(vault, file.ID, file, docs.ID, localPath, Nothing, Nothing)
            Assert.True(matches(New Condition With {.OnlyExtensions = True, .Extensions = "slddrw,pdf"}))
            Assert.True(matches(New Condition With {.OnlyExtensions = True, .Extensions = "slddrw, pdf"}))
            Assert.False(matches(New Condition With {.OnlyExtensions = True, .Extensions = "txt"}))
            ' A trailing star looks for the word anywhere in the path, here the folder's name.
            Assert.True(matches(New Condition With {.OnlyExtensions = True, .Extensions = "docs*"}))
            Assert.True(matches(New Condition With {.AllDocumentType = True, .OnlyExtensions = True, .Extensions = "txt"}))
        End Sub

        <Fact>
        Public Sub FolderBundleIsWrittenSectionBySectionAndZipped()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId, True)
            Dim docs = Bundle003.NewDocFolder(vault, "A.pdf", "B.pdf")
            Dim favourite As New List(Of FavoriteItem) From {New FavoriteItem With {
                .Condition = New Condition With {.AllDocumentType = True},
                .Section = New Section With {.Name = "All", .BundleId = 1}, .SectionSettings = New SectionSettings()}}
            Dim xml = New myPDMStandard2013.PDMMessage.Common.Data.Serializer.SerializerMgr(Of List(Of FavoriteItem))().SerializeAsXmlToString(favourite)
            Call New AdvancedAddService().AddFavoriteSerialized(vault, "Everything", xml)
            Dim user As IEdmUser5 = CType(vault, IEdmUserMgr5).GetLoggedInUser()
            Call New BundleService().TaskGenerateBundle(vault, fileId, root.ID, "Everything", New List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile),
                New List(Of IEdmFolder5) From {docs}, user.ID, False, AnalyseMode.FOLDER, False, False, False, False, False)
            Dim service As New BundleService()
            service.LoadContext(vault, root.ID, fileId, True)
            service.taskInstance = New EdmTaskInstance(vault, "DocBundle")
            DocBundle._Shared.ReportOk = New myPDMStandard2013.myPDMReport.MyReportGroup("", 0, "OK", Nothing)
            DocBundle._Shared.MessageReport = ""
            Dim outPath = Path.Combine(root.LocalPath, "Plans")
            service.GetBundle().GenerateAsFolder(service.Context, outPath, True, service, False)
            Assert.Equal("", DocBundle._Shared.MessageReport)
            ' The entry names stand plain in the archive's headers.
            Dim zipText = System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(outPath & ".zip"))
            Assert.Contains("Plans/All/A.PDF", zipText)
            Assert.Contains("Plans/All/B.PDF", zipText)
        End Sub

        <Fact>
        Public Sub AnImageLargerThanThePageIsScaledToFitItsWidthAndHeight()
            ' Each image is only a little longer one way than the other.
            For Each size In {New Drawing.Size(1000, 800), New Drawing.Size(800, 900)}
                Dim png = Path.Combine(Std016.NewFolder(), "photo.png"), pdf = png & ".pdf"
                Using bmp As New Drawing.Bitmap(size.Width, size.Height)
                    bmp.Save(png, Drawing.Imaging.ImageFormat.Png)
                End Using
                Assert.True(DocBundle._Shared.PDF_mgr.ConvertImagetoPDF(png, pdf, ""))
                Dim page = PdfSharp.Pdf.IO.PdfReader.Open(pdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).Pages(0)
                ' The image's matrix (width 0 0 height x y) stands before the operator that draws it.
                Dim ops = PdfSharp.Pdf.Content.ContentReader.ReadContent(page).OfType(Of PdfSharp.Pdf.Content.Objects.COperator)().ToList()
                Dim draw = ops.FindIndex(Function(o) o.OpCode.Name = "Do")
                Dim cm = ops.Take(draw).Last(Function(o) o.OpCode.Name = "cm").Operands.Select(Function(v) Math.Abs(CDbl(CObj(v).Value))).ToArray()
                ' 10 points of margin on each side.
                Assert.InRange(cm(0), 1, page.Width.Point - 20)
                Assert.InRange(cm(3), 1, page.Height.Point - 20)
            Next
        End Sub

    End Class
End Namespace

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

        Private Shared Function SectionOf(ByVal service As BundleService, ByVal name As String) As Section
            Return service.Context.Data.Sections.Single(Function(s) s.Name = name)
        End Function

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

    End Class
End Namespace

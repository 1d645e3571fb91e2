Imports System.Reflection
Imports DocBundle.Forms
Imports DocBundle.Services
Imports Enterprise.Tests.Part016
Imports Xunit

Namespace Part003

    ''' <summary>The editor's advanced add window and its condition window, built and opened as the editor opens them.</summary>
    Public Class WindowResourceTests

        <Fact>
        Public Sub AdvancedAddListsTheConditionItsConditionWindowValidates()
            Dim vault = Vault016.NewVault()
            Dim fileId As Integer
            Dim root = Bundle003.NewBundle(vault, fileId)
            Dim view As New DocBundle.Mock.MainMock With {.EdmVault = vault, .EdmFolderId = root.ID, .EdmFileId = fileId}
            view.LoadPresenter(True)
            Dim service As New BundleService(view)
            service.LoadContext(vault, root.ID, fileId, False)
            service.AddSection("Plans", 0)
            Const Flags = BindingFlags.NonPublic Or BindingFlags.Instance

            Using add As New AdvancedAddFrm With {.EdmVault = vault, .EdmFileId = fileId, .EdmFolderId = root.ID, .IsTaskMode = True}
                GetType(Form).GetMethod("OnLoad", Flags).Invoke(add, {EventArgs.Empty})
                ' Its add-condition button opens the condition window over it.
                GetType(AdvancedAddFrm).GetMethod("ShowConditionForm", Flags).Invoke(add, {Nothing})
                Using condition = CType(Assert.Single(add.OwnedForms), ConditionFrm)
                    ' The section, the file types and Apply, as the user gives them.
                    condition.SectionId = service.Context.Data.Sections.Single().Id
                    condition.AllDocumentType = False
                    condition.OnlyExtensions = True
                    condition.Extensions = "pdf"
                    GetType(ConditionFrm).GetMethod("swfbApply_Click", Flags).Invoke(condition, {condition, EventArgs.Empty})
                End Using
                Dim row = Assert.Single(CType(add.Controls.Find("swflvExportFormats", True)(0), ListView).Items.Cast(Of ListViewItem))
                Assert.Equal("Plans", row.Text)
                Assert.Equal("pdf", row.SubItems(1).Text)
            End Using
        End Sub

    End Class

End Namespace

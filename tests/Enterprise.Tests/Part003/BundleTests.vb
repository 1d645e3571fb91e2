Imports System.IO
Imports DocBundle.Core
Imports DocBundle.Services
Imports EPDM.Interop.epdm
Imports Enterprise.Tests.Part016
Imports Xunit

Namespace Part003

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
        Public Sub SettingsWizardCreatesTheBundleFileInTheVault()
            Dim vault = Vault016.NewVault()
            Dim root As IEdmFolder5 = vault.RootFolder
            DocBundle._Shared.Standard = Std016.Create()
            Dim view As New DocBundle.Mock.SettingsMock With {.EdmVault = vault, .EdmFolderId = root.ID}
            view.LoadPresenter()
            ' The name typed once the wizard shows the new bundle's defaults.
            view.BundleName = "Plans"
            view.RaiseValidateCmd(True)
            Assert.True(view.EdmFileId > 0)
            Dim pos = root.GetFirstFilePosition()
            Dim f As IEdmFile5 = root.GetNextFile(pos)
            Assert.Equal("Plans.mptdb", f.Name)
            Assert.True(New FileInfo(f.GetLocalPath(root.ID)).Length > 0)
        End Sub

    End Class
End Namespace

Imports System.IO
Imports telnoLia
Imports Xunit

Namespace Part015

    Public Class PickerTests

        <Fact>
        Public Sub ThePickerStopsAtTheLibrarysPasswordCheck()
            ' Its shared state makes the library's facade with the key the files hold, which it
            ' refuses; the connector's helpers read that state too.
            Dim ex = Assert.Throws(Of TypeInitializationException)(Function() New SelectFilesAndFolders())
            Assert.Contains("Invalid password", ex.InnerException.Message)
        End Sub

        <Fact>
        Public Sub AVaultFileIsCheckedOutAndBackIn()
            Dim vault = Part016.Vault016.NewVault()
            Dim f = Part016.Vault016.AddFile(vault, "plate.txt")
            Dim localPath = f.File.GetLocalPath(f.ParentFolder.ID)
            Dim file1 As New telnoLia.ePDMFile(localPath, vault)
            file1.Lock()
            Assert.True(file1.edmFile.IsLocked)
            File.WriteAllText(localPath, "changed")
            file1.Unlock()
            Assert.False(file1.edmFile.IsLocked)
            Assert.Equal(2, file1.edmFile.CurrentVersion)
        End Sub

        <Fact>
        Public Sub AVaultFileIsDeleted()
            Dim vault = Part016.Vault016.NewVault()
            Dim f = Part016.Vault016.AddFile(vault, "bolt.txt")
            Dim localPath = f.File.GetLocalPath(f.ParentFolder.ID)
            Dim file1 As New telnoLia.ePDMFile(localPath, vault)
            file1.Delete(True)
            Assert.Null(vault.GetFileFromPath(localPath))
            Assert.False(File.Exists(localPath))
        End Sub

    End Class

End Namespace

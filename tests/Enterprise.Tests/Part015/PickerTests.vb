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

        <Fact>
        Public Sub AMovedFileIsDeletedFromItsNewFolder()
            Dim vault = Part016.Vault016.NewVault()
            Dim f = Part016.Vault016.AddFile(vault, "nut.txt")
            vault.RootFolder.AddFolder(0, "sub")
            Dim moved = Path.Combine(vault.RootFolderPath, "sub", "nut.txt")
            Dim file1 As New telnoLia.ePDMFile(f.File.GetLocalPath(f.ParentFolder.ID), vault)
            file1.Move(moved)
            file1.Delete(True)
            Assert.Null(vault.GetFileFromPath(moved))
            Assert.False(File.Exists(moved))
        End Sub

        <Fact>
        Public Sub TheTextCipherGivesBackTheTextWithoutItsPadding()
            Dim cipher As Object = Activator.CreateInstance(GetType(telnoLia.ePDMFile).Assembly.GetType("telnoLia.Crypto"), {"CHANGEME", Nothing})
            Assert.Equal("Bolt M8", cipher.Decrypt(cipher.Encrypt("Bolt M8")))
            Assert.Equal("Washer16", cipher.Decrypt(cipher.Encrypt("Washer16")))
        End Sub

        <Fact>
        Public Sub EqualDatesSizesAndVersionsSortAsEqualBothWays()
            Dim x As New ListViewItem({"a.sldprt", "Part", "C:\v\a.sldprt", "2024-02-01", "12 KB", "3"})
            Dim y As New ListViewItem({"b.sldprt", "Part", "C:\v\b.sldprt", "2024-02-01", "12 KB", "3"})
            For col As Integer = 3 To 5
                For Each c As IComparer In {New telnoLia.SelectFilesAndFolders.ListViewItemComparerUp(col), New telnoLia.SelectFilesAndFolders.ListViewItemComparerDown(col)}
                    Assert.Equal(0, c.Compare(x, y))
                    Assert.Equal(0, c.Compare(y, x))
                Next
            Next
        End Sub

    End Class

End Namespace

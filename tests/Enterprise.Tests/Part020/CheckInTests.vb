' Checks a check-in service on a vault file that was checked out and edited locally: with
' keep-locked set, the file gets version 2 and stays checked out; without it, the file is
' released, and checking in the released file again fails with a message naming it.
Imports System.IO
Imports myPDMStandard2013
Imports myPDMStandard2013.ucCheckinOptions
Imports Xunit

Namespace Part020

    Public Class CheckInTests

        <Fact>
        Public Sub FilesAreCheckedInWithTheUsersCheckInOptions()
            Dim vault = Part016.Vault016.NewVault()
            Dim f = Part016.Vault016.AddFile(vault, "shaft.txt")
            Dim path1 = f.File.GetLocalPath(f.ParentFolder.ID)
            f.File.LockFile(f.ParentFolder.ID, 0)
            File.WriteAllText(path1, "v2")
            Dim keep As New clServiceCheckIn(New SettingCheckIn With {.CommentCheckIn = "values set", .KeepLocked = True}, vault, 1)
            Dim result As String = Nothing
            Assert.True(keep.CheckInFile(f.File, result))
            ' Refresh reloads the file's state, so IsLocked and CurrentVersion show what the
            ' check-in did.
            f.File.Refresh()
            Assert.True(f.File.IsLocked)
            Assert.Equal(2, f.File.CurrentVersion)

            Dim plain As New clServiceCheckIn(New SettingCheckIn With {.CommentCheckIn = "values set"}, vault, 1)
            Assert.True(plain.CheckInFile(f.File, result))
            f.File.Refresh()
            Assert.False(f.File.IsLocked)
            ' A file no longer checked out is refused, with the vault's reason.
            Assert.False(plain.CheckInFile(f.File, result))
            Assert.Contains("shaft.txt", result)
        End Sub

    End Class

End Namespace

' Holds two separate helpers: a symmetric string cipher and a wrapper around one vault file.
' Crypto turns text into bytes with its encoding, runs DES over them and carries the result as
' Base64, so Decrypt only accepts output of Encrypt made with the same key and encoding. ePDMFile
' finds a file and its containing folder from a path once. It then uses the stored folder ID for
' lock, unlock, delete and move, and keeps that folder current after a move.
Imports System.Security.Cryptography
Imports EPDM.Interop.epdm

Friend Class Crypto

    Private DES As New Security.Cryptography.DESCryptoServiceProvider
    Private Encoding As Text.Encoding
    Private Key As String

    ''' <summary>
    ''' With no encoding given, UTF-8 is used. The key string must encode to exactly eight bytes, or
    ''' assigning DES.Key in Encrypt or Decrypt throws, and the Catch rethrows it unchanged.
    ''' </summary>
    Sub New(Optional _Key As String = "CHANGEME",
            Optional _Encoding As Text.Encoding = Nothing)
        Key = _Key
        If _Encoding Is Nothing Then
            Encoding = Text.Encoding.UTF8
        Else
            Encoding = _Encoding
        End If
    End Sub

    Function Encrypt(stText As String) As String
        Try
            DES.Key = Encoding.GetBytes(Key)
            DES.Mode = Security.Cryptography.CipherMode.ECB
            DES.Padding = Security.Cryptography.PaddingMode.Zeros
            Dim DESEncrypter As Security.Cryptography.ICryptoTransform = DES.CreateEncryptor
            Dim Buffer As Byte() = Encoding.GetBytes(stText)
            ' Zero padding fills the last block up to eight bytes, so a 5-byte input gives 8
            ' cipher bytes and 12 Base64 characters.
            Encrypt = Convert.ToBase64String(DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Function Decrypt(stText As String) As String
        Try
            DES.Key = Encoding.GetBytes(Key)
            DES.Mode = Security.Cryptography.CipherMode.ECB
            DES.Padding = Security.Cryptography.PaddingMode.Zeros
            Dim DESDecrypter As Security.Cryptography.ICryptoTransform = DES.CreateDecryptor
            Dim Buffer As Byte() = Convert.FromBase64String(stText)
            ' The zeros that pad the last block to eight bytes are not part of the text.
            Return Encoding.GetString(DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length)).TrimEnd(ChrW(0))
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class

Public Class ePDMFile
    Dim _riemVault As EPDM.Interop.epdm.EdmVault5
    Dim _riedmFile As EPDM.Interop.epdm.IEdmFile6
    Dim _riedmParentFolder As EPDM.Interop.epdm.IEdmFolder6
    Public Sub New(ByVal vsFilePath As String, ByVal vriemVault As EPDM.Interop.epdm.EdmVault5)
        _riemVault = vriemVault
        ' The local starts as Nothing and is passed by reference, so GetFileFromPath fills it with
        ' the folder holding the file; that folder becomes the parent used by later calls.
        Dim parentFolder As EPDM.Interop.epdm.IEdmFolder5 = _riedmParentFolder
        _riedmFile = _riemVault.GetFileFromPath(vsFilePath, parentFolder)
        _riedmParentFolder = parentFolder
    End Sub

    Public ReadOnly Property edmFile As EPDM.Interop.epdm.IEdmFile6
        Get
            ' Each read refreshes the cached object before returning it.
            _riedmFile.Refresh()
            Return _riedmFile
        End Get
    End Property
    Public ReadOnly Property edmParentFolder As EPDM.Interop.epdm.IEdmFolder6
        Get
            _riedmParentFolder.Refresh()
            Return _riedmParentFolder
        End Get
    End Property
    Public Sub Lock()
        _riedmFile.LockFile(_riedmParentFolder.ID, 0, 0)
    End Sub
    Public Sub Unlock()
        _riedmFile.UnlockFile(_riedmParentFolder.ID, "", 32, Nothing)
    End Sub
    ''' <param name="vRemoveLocalCopy">If true ,delete both server file and local file. If false ,move    file to deleted file folder  in server,keep local file as before.If local copy is computed deleted file ,it is not deleted. </param>
    Public Sub Delete(ByVal vRemoveLocalCopy As Boolean)
        _riedmParentFolder.DeleteFile(0, _riedmFile.ID, vRemoveLocalCopy)
    End Sub
    ''' <summary>
    ''' The file will be moved across folders
    ''' </summary>
    ''' <param name="vNewPath">New file path</param>
    Public Sub Move(ByVal vNewPath As String)
        ' Only the directory part of vNewPath is used, so the file keeps its name: for
        ' C:\Vault\B\part.txt the target is the vault folder C:\Vault\B. When no folder is found
        ' there, the call does nothing.
        Dim lriedmVaultNewFolder As EPDM.Interop.epdm.IEdmFolder6 = _riemVault.GetFolderFromPath(IO.Path.GetDirectoryName(vNewPath))
        If lriedmVaultNewFolder IsNot Nothing Then
            _riedmFile.Move(0, _riedmParentFolder.ID, lriedmVaultNewFolder.ID, 0)
            ' The stored parent must follow the file, since Lock, Unlock and Delete pass its ID.
            _riedmParentFolder = lriedmVaultNewFolder
            _riedmFile.Refresh()
        End If
    End Sub

End Class

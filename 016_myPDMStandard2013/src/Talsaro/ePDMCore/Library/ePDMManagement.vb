' Turns a vault command notification into an ePDMFile wrapper for the object the command targets.
' The class keeps the vault passed to its constructor and uses it to resolve the numeric IDs
' carried in the command data into file and folder objects. Only a menu command produces a result;
' every other command type, listed or not, leaves the result Nothing, so callers must check for
' Nothing.
Imports EPDM.Interop.epdm

Namespace Talsaro.ePDMCore.Library
Public Class ePDMManagement
    ''' <summary>
    ''' Set only by the constructor; if it is Nothing, the GetObject calls in the menu branch throw.
    ''' </summary>
    Private _riedmVault As IEdmVault11
    Public Function GetePDMFileFromCommandData(ByVal CommandType As EdmCmdType, ByVal CommandData As EPDM.Interop.epdm.EdmCmdData) As ePDMFile
        Dim ePDMFile As ePDMFile = Nothing
        Dim FileId As Long = 0
        Dim FileFolderId As Long = 0
        Dim ParentFolderId As Long = 0

        Dim TargetedFile As IEdmFile5 = Nothing
        Dim FileFolder As IEdmFolder5 = Nothing
        Dim PArentFolder As IEdmFolder5 = Nothing

        Select Case CommandType
            Case EdmCmdType.EdmCmd_Menu
                ' For a menu command the three IDs are read as the file, the file's folder and a
                ' parent folder. An ID of 0 means there is no such object, so it is not looked up
                ' and that variable stays Nothing.
                FileId = CommandData.mlObjectID1
                FileFolderId = CommandData.mlObjectID2
                ParentFolderId = CommandData.mlObjectID3
                If Not FileId = 0 Then TargetedFile = _riedmVault.GetObject(EdmObjectType.EdmObject_File, FileId)
                If Not FileFolderId = 0 Then FileFolder = _riedmVault.GetObject(EdmObjectType.EdmObject_Folder, FileFolderId)
                If Not ParentFolderId = 0 Then
                    PArentFolder = _riedmVault.GetObject(EdmObjectType.EdmObject_Folder, ParentFolderId)
                End If

                ' The file's own folder wins, and the parent folder is used only when the file's
                ' folder is Nothing. For example, IDs 5, 0 and 12 give the file with ID 5 and the
                ' folder with ID 12.
                ePDMFile = New ePDMFile(_riedmVault, TargetedFile, If(FileFolder, PArentFolder))

            Case EdmCmdType.EdmCmd_CardButton

            Case EdmCmdType.EdmCmd_CardInput

            Case EdmCmdType.EdmCmd_CardListSrc

            Case EdmCmdType.EdmCmd_InstallAddIn

            Case EdmCmdType.EdmCmd_UninstallAddIn

            Case EdmCmdType.EdmCmd_PreState

            Case EdmCmdType.EdmCmd_PostState

            Case EdmCmdType.EdmCmd_PreAdd

            Case EdmCmdType.EdmCmd_PostAdd

            Case EdmCmdType.EdmCmd_PreLock

            Case EdmCmdType.EdmCmd_PostLock

            Case EdmCmdType.EdmCmd_PreUnlock

            Case EdmCmdType.EdmCmd_PostUnlock

            Case EdmCmdType.EdmCmd_PreDelete

            Case EdmCmdType.EdmCmd_PostDelete

            Case CType(17, EdmCmdType)

            Case CType(18, EdmCmdType)

            Case CType(19, EdmCmdType)

            Case CType(20, EdmCmdType)

            Case CType(21, EdmCmdType)

            Case CType(22, EdmCmdType)

            Case CType(23, EdmCmdType)

            Case CType(24, EdmCmdType)

            Case CType(25, EdmCmdType)

            Case CType(26, EdmCmdType)

            Case CType(27, EdmCmdType)

            Case CType(28, EdmCmdType)

            Case CType(29, EdmCmdType)

            Case CType(30, EdmCmdType)

            Case CType(31, EdmCmdType)

            Case CType(32, EdmCmdType)

            Case CType(33, EdmCmdType)

            Case CType(34, EdmCmdType)

            Case CType(35, EdmCmdType)

            Case CType(36, EdmCmdType)

            Case CType(37, EdmCmdType)

            Case CType(38, EdmCmdType)

            Case CType(39, EdmCmdType)

            Case CType(40, EdmCmdType)

            Case CType(41, EdmCmdType)

            Case CType(42, EdmCmdType)

            Case CType(43, EdmCmdType)

            Case CType(44, EdmCmdType)

            Case CType(45, EdmCmdType)

        End Select
        Return ePDMFile
    End Function
    Public Sub New(ByVal v_riedmOnCmdVault As IEdmVault11)
        _riedmVault = v_riedmOnCmdVault
    End Sub
End Class
End Namespace

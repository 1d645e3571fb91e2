' Extension methods resolve AdvancedAddSettings against a Context, using its vault for paths and
' file references and its data lists for related conditions and documents. The reference methods
' return lists of anonymous records with FileId, File, FolderId, FoundPath and RefConfiguration,
' typed as Object, so members are read by name. GetFileReferences gathers children and drawings of
' the reference file. GetFile yields only that file, and GetFolderReferences walks a folder tree.
Imports System.Runtime.CompilerServices
Imports DocBundle.Data
Imports DocBundle.Tools.PDM
Imports EPDM.Interop.epdm

Namespace Core.Extension
Public Module AdvancedAddSettingsExtension

    <Extension()>
    Public Function GetAsmPath(ByVal advancedAddSettings As AdvancedAddSettings, ByVal context As Context) As String
        Return PdmMgr.Instance.GetFilePath(context.EdmVault, advancedAddSettings.RefFileId, advancedAddSettings.RefFolderId)
    End Function

    <Extension()>
    Public Function GetConditions(ByVal advancedAddSettings As AdvancedAddSettings, ByVal context As Context) As List(Of Condition)
        ' Returns an empty list, not Nothing, when no condition carries this Id.
        Return (From condition In context.Data.Conditions
                Where condition.AdvancedAddSettingsId = advancedAddSettings.Id).ToList
    End Function


    <Extension()>
    Public Function GetFileReferences(ByVal advancedAddSettings As AdvancedAddSettings, ByVal context As Context) As List(Of Object)

        Dim usedInFileArr() As String = Nothing
        ' Splits only when AddUsedInFiles is set, so "a;b" becomes {"a","b"}; otherwise Nothing is
        ' passed on.
        If advancedAddSettings.AddUsedInFiles = True Then
            usedInFileArr = advancedAddSettings.UsedInFilesTypes.Split(";"c)
        End If

        Dim l As List(Of Object) = PdmMgr.Instance.GetChildrenAndDrawings(context.EdmVault,
                                  context.EdmVault.GetObject(EdmObjectType.EdmObject_File, advancedAddSettings.RefFileId),
                                  advancedAddSettings.RefFolderId, advancedAddSettings.ConfigName, usedInFileArr,
                                  advancedAddSettings.InsertHeadFile, advancedAddSettings.DrawSameNamed3D,
                                  advancedAddSettings.DrawSameFolder3D, advancedAddSettings.DrawSameReferencedConfiguration)

        If advancedAddSettings.InsertHeadFile = True Then
            ' The helper's result may be Nothing. The head file entry is appended after the
            ' returned references.
            If l Is Nothing Then
                l = New List(Of Object)
            End If

            ' File is left Nothing here, unlike in folder entries; FoundPath comes from
            ' GetAsmPath.
            l.Add(New With {.FileId = advancedAddSettings.RefFileId, .File = Nothing,
                            .FolderId = advancedAddSettings.RefFolderId,
                            .FoundPath = GetAsmPath(advancedAddSettings, context), .RefConfiguration = advancedAddSettings.ConfigName})
        End If

        Return l
    End Function

    <Extension()>
    Public Function GetFile(ByVal advancedAddSettings As AdvancedAddSettings, ByVal context As Context) As List(Of Object)
        Dim l As New List(Of Object) From {
            New With {.FileId = advancedAddSettings.RefFileId, .File = Nothing,
                      .FolderId = advancedAddSettings.RefFolderId,
                      .FoundPath = GetAsmPath(advancedAddSettings, context), .RefConfiguration = advancedAddSettings.ConfigName}
        }
        Return l
    End Function

    <Extension()>
    Public Function GetFolderReferences(ByVal adAddStg As AdvancedAddSettings, ByVal ctx As Context) As List(Of Object)
        ' The helper creates the list on its first call, so the result is never Nothing, even for
        ' an empty folder.
        Dim l As List(Of Object) = Nothing
        GetFolderReferences(adAddStg.FolderId, adAddStg.SubFolder, ctx, l)
        Return l
    End Function

    ''' <summary>
    ''' Walks depth-first, sharing one ByRef list across the recursion, so a folder's files are
    ''' added before those of its subfolders.
    ''' </summary>
    Private Sub GetFolderReferences(ByVal folderId As Integer, ByVal AddSubFolder As Boolean, ByVal ctx As Context, ByRef references As List(Of Object))

        Dim folder As IEdmFolder5 = ctx.EdmVault.GetObject(EdmObjectType.EdmObject_Folder, folderId)
        Dim filePos As IEdmPos5 = folder.GetFirstFilePosition()

        If references Is Nothing Then
            references = New List(Of Object)
        End If

        While Not filePos.IsNull
            ' GetNextFile advances filePos, which ends the loop once it becomes null.
            Dim file As IEdmFile5 = folder.GetNextFile(filePos)
            references.Add(New With {.FileId = file.ID, .File = file, .FolderId = folder.ID,
                                     .FoundPath = file.GetLocalPath(folder.ID), .RefConfiguration = Nothing})
        End While

        If AddSubFolder Then
            Dim subFolderPos As IEdmPos5 = folder.GetFirstSubFolderPosition()
            While Not subFolderPos.IsNull
                ' Recurses only when SubFolder was set at the top; the flag passes unchanged to
                ' every level.
                GetFolderReferences(folder.GetNextSubFolder(subFolderPos).ID, AddSubFolder, ctx, references)
            End While
        End If
    End Sub

    <Extension()>
    Public Function GetDocument(ByVal advancedAdd As AdvancedAddSettings, ByVal context As Context) As Document
        ' Returns Nothing when no document uses these settings; with several, the first in list
        ' order wins.
        Return (From d In context.Data.Documents
                Where d.AdvancedAddSettings = advancedAdd.Id).FirstOrDefault
    End Function

    <Extension()>
    Public Function GetLinkedDocuments(ByVal advancedAdd As AdvancedAddSettings, ByVal context As Context) As List(Of Document)
        Return (From d In context.Data.Documents
                Where d.LinkedToAdvancedAddId = advancedAdd.Id).ToList
    End Function

End Module
End Namespace

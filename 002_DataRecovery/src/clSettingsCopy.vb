' Holds in one serializable object the options of a copy run (extension, name and date filters,
' target folders, recursion) and its results: copied files, entries not found, and a stop flag.
Imports System.Windows.Forms

''' <summary>
''' Serialization covers every property, so clDeclare.CopyType and clDeclare.FolderEPDM must also be
''' serializable.
''' </summary>
<Serializable()> _
Public Class clSettingsCopy

    ''' <summary>
    ''' The lists start empty instead of Nothing on each new instance, so callers can add to them at
    ''' once.
    ''' </summary>
    Public Property lstFolderOrFileNotFound As New List(Of String)
    Public Property PathToCopy As String
    Public Property cbExclureExt As Boolean
    Public Property cbCopyOnlyExt As Boolean
    Public Property lstExclureExt As New List(Of String)
    Public Property lstCopyOnlyExt As New List(Of String)
    Public Property ReplaceCopy As Boolean
    Public Property cbNameFile As Boolean
    Public Property lstNamesFiles As New List(Of String)
    Public Property cbDateCreation As Boolean
    Public Property CreationDateBegin As Date
    Public Property CreationDateEnd As Date
    Public Property cbDateModify As Boolean
    Public Property ModifyDateBegin As Date
    Public Property ModifyDateEnd As Date

    Public Property stxtFolderEPDM As String
    Public Property blRecurcive As Boolean
    Public Property blAddFolderInPDM As Boolean
    Public Property FolderStartToCopyInPDM As String


    Public Property TypeCopy As clDeclare.CopyType
    Public Property sFilePathToCopy As String
    Public Property lstFoldersToCopy As List(Of clDeclare.FolderEPDM) = New List(Of clDeclare.FolderEPDM)
    Public Property lstFilesCopied As List(Of String) = New List(Of String)
    Public Property blStoppedProcess As Boolean
    Public Property cbNotCreateFolderIfEmpty As Boolean
End Class

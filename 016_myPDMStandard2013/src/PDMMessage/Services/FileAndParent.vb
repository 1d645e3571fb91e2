' Holds a vault file id and the id of the folder it sits in, alongside per-file message data:
' recipient addresses, user and group ids, a task result and comment, and a field converter. The
' file and folder objects are fetched from whatever vault the indexed properties receive and are
' then cached, so later calls reuse the first object even if another vault or a changed id is
' supplied. Path, CurrentVersion and ObjectType all resolve through the cached file lookup.
Imports System.Collections.Generic
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace PDMMessage.Services
Public Class FileAndParent
    Private _EdmFileId As Integer
    Private _EdmFolderId As Integer

    Private _EdmFile As IEdmFile5
    Private _EdmFolder As IEdmFolder5
    Private _Path As String
    Private _FieldConverter As FieldConverter2

    Private _Addresses As List(Of String)
    Private _EdmUsers As List(Of Integer)
    Private _EdmGroups As List(Of Integer)
    Private _TaskResult As String
    Private _TaskComment As String

    Public Property EdmFileId As Integer
        Get
            Return _EdmFileId
        End Get
        Set(value As Integer)
            _EdmFileId = value
        End Set
    End Property

    Public Property EdmFolderId As Integer
        Get
            Return _EdmFolderId
        End Get
        Set(value As Integer)
            _EdmFolderId = value
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property, so item(vault) yields the file; on a failed lookup the error is
    ''' traced and Nothing returned, leaving the cache empty so the next call retries.
    ''' </summary>
    Default Public ReadOnly Property EdmFile(vault As IEdmVault5) As IEdmFile5
        Get
            Try
                ' If() only calls GetObject while _EdmFile is Nothing, so changing EdmFileId after
                ' a successful lookup does not refresh the file.
                _EdmFile = If(_EdmFile, CType(vault.GetObject(EdmObjectType.EdmObject_File, EdmFileId), IEdmFile5))
                Return _EdmFile
            Catch ex As Exception
                System.Diagnostics.Trace.TraceError("EdmFile lookup failed for file id " & EdmFileId & ": " & ex.ToString())
                Return Nothing
            End Try

        End Get
    End Property

    Public ReadOnly Property EdmFolder(vault As IEdmVault5) As IEdmFolder5
        Get
            Try
                ' Same caching as the file lookup, but a failure here returns Nothing without any
                ' trace output.
                _EdmFolder = If(_EdmFolder, CType(vault.GetObject(EdmObjectType.EdmObject_Folder, EdmFolderId), IEdmFolder5))
                Return _EdmFolder
            Catch ex As Exception

                Return Nothing
            End Try

        End Get
    End Property

    Public ReadOnly Property Path(vault As IEdmVault5) As String
        Get
            ' Recomputed on every call from the folder id; the caller needs a resolvable file,
            ' since a Nothing file makes this line throw.
            _Path = EdmFile(vault).GetLocalPath(EdmFolderId)
            Return _Path
        End Get

    End Property

    Public Property FieldConverter As FieldConverter2
        Get
            Return _FieldConverter
        End Get
        Set(value As FieldConverter2)
            _FieldConverter = value
        End Set
    End Property

    Public Property Addresses As List(Of String)
        Get
            Return _Addresses
        End Get
        Set(value As List(Of String))
            _Addresses = value
        End Set
    End Property

    Public Property EdmUsers As List(Of Integer)
        Get
            Return _EdmUsers
        End Get
        Set(value As List(Of Integer))
            _EdmUsers = value
        End Set
    End Property

    Public Property EdmGroups As List(Of Integer)
        Get
            Return _EdmGroups
        End Get
        Set(value As List(Of Integer))
            _EdmGroups = value
        End Set
    End Property

    Public ReadOnly Property CurrentVersion(vault As IEdmVault5) As Object
        Get
            ' Unlike ObjectType, exceptions from the file lookup or the version read reach the
            ' caller.
            Return EdmFile(vault).CurrentVersion
        End Get
    End Property

    Public ReadOnly Property ObjectType(vault As IEdmVault5) As Object
        Get
            Try
                Return EdmFile(vault).ObjectType
            Catch ex As Exception

                ' On failure the Object result holds an empty string, so callers may receive
                ' either the file's object type or a String.
                Return ""
            End Try

        End Get
    End Property

    Public Property TaskResult As String
        Get
            Return _TaskResult
        End Get
        Set(value As String)
            _TaskResult = value
        End Set
    End Property

    Public Property TaskComment As String
        Get
            Return _TaskComment
        End Get
        Set(value As String)
            _TaskComment = value
        End Set
    End Property
End Class
End Namespace

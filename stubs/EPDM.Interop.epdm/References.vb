' Stand-in for the PDM vault's reference tree (IEdmReference5..10): the references of a file are
' kept in the vault's data file (what a file uses, with the configuration it uses); where-used
' is the other way round over the same data.
Namespace EPDM.Interop.epdm

    Partial Friend Class EdmReference
        Implements IEdmReference10

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _fileId As Integer
        Private ReadOnly _folderId As Integer
        Private ReadOnly _cfg As String
        Private ReadOnly _foundPath As String

        Public Sub New(vault As EdmVault5, fileId As Integer, folderId As Integer, cfg As String, foundPath As String)
            _vault = vault
            _fileId = fileId
            _folderId = folderId
            _cfg = cfg
            _foundPath = foundPath
        End Sub

        Public ReadOnly Property File As IEdmFile5 Implements IEdmReference5.File
            Get
                If _vault.Store.FileEl(_fileId) Is Nothing Then Return Nothing
                Return New EdmFile(_vault, _fileId)
            End Get
        End Property

        Public ReadOnly Property FileID As Integer Implements IEdmReference5.FileID
            Get
                Return _fileId
            End Get
        End Property

        Public ReadOnly Property Folder As IEdmFolder5 Implements IEdmReference5.Folder
            Get
                If _vault.Store.FolderEl(_folderId) Is Nothing Then Return Nothing
                Return New EdmFolder(_vault, _folderId)
            End Get
        End Property

        Public ReadOnly Property FolderID As Integer Implements IEdmReference5.FolderID
            Get
                Return _folderId
            End Get
        End Property

        Public ReadOnly Property FoundPath As String Implements IEdmReference5.FoundPath
            Get
                If Not String.IsNullOrEmpty(_foundPath) Then Return _foundPath
                Dim f As IEdmFile5 = File
                Return If(f Is Nothing, "", f.GetLocalPath(_folderId))
            End Get
        End Property

        Public ReadOnly Property RefConfiguration As String Implements IEdmReference5.RefConfiguration
            Get
                Return If(_cfg, "")
            End Get
        End Property

        ''' <summary>
        ''' Gives the file's current version, not the version the reference points to as PDM does,
        ''' and 0 when the file's entry is gone.
        ''' </summary>
        Public ReadOnly Property VersionRef As Integer Implements IEdmReference5.VersionRef
            Get
                Dim f As IEdmFile5 = File
                Return If(f Is Nothing, 0, f.CurrentVersion)
            End Get
        End Property

        Private Function Children() As IEnumerable(Of Object)
            Dim e As XElement = _vault.Store.FileEl(_fileId)
            If e Is Nothing Then Return New List(Of Object)
            Return e.Elements("ref").Select(Function(r) CObj(New EdmReference(_vault, CInt(r.Attribute("file")), CInt(r.Attribute("folder")), CStr(r.Attribute("cfg")), Nothing))).ToList()
        End Function

        Private Function Parents() As IEnumerable(Of Object)
            Return _vault.Store.Section("files").Elements("file").Where(Function(f) f.Attribute("deleted") Is Nothing AndAlso f.Elements("ref").Any(Function(r) CInt(r.Attribute("file")) = _fileId)).
                Select(Function(f) CObj(New EdmReference(_vault, CInt(f.Attribute("id")), VaultStore.FileFolders(f).FirstOrDefault(), "", Nothing))).ToList()
        End Function

        ''' <summary>
        ''' All arguments are ignored in the three overloads: the children are always the references
        ''' stored for the file now, unlike PDM, where version, configuration and flags choose which
        ''' references are listed.
        ''' </summary>
        Public Function GetFirstChildPosition(ByRef bsProjectName As String, bTop As Boolean, bIsTopLevel As Boolean, Optional lVersion As Integer = 0) As IEdmPos5 Implements IEdmReference5.GetFirstChildPosition
            Return New EdmPos(Children())
        End Function

        Public Function GetFirstChildPosition3(ByRef bsProjectName As String, bTop As Boolean, bIsTopLevel As Boolean, lEdmRefFlags As Integer, bsConfiguration As String, lVersion As Integer) As IEdmPos5 Implements IEdmReference5.GetFirstChildPosition3
            Return New EdmPos(Children())
        End Function

        Public Function GetFirstChildPosition4(ByRef bsProjectName As String, bTop As Boolean, bIsTopLevel As Boolean, bShowVirtual As Boolean, lEdmRefFlags As EdmRefFlags, Optional bsConfiguration As String = "", Optional lVersion As Integer = 0) As IEdmPos5 Implements IEdmReference5.GetFirstChildPosition4
            Return New EdmPos(Children())
        End Function

        Public Function GetNextChild(poPos As IEdmPos5) As IEdmReference5 Implements IEdmReference5.GetNextChild
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmReference5)
        End Function

        ''' <summary>
        ''' lVersion and bOnlyTop are ignored here, unlike PDM.
        ''' </summary>
        Public Function GetFirstParentPosition(Optional lVersion As Integer = 0, Optional bOnlyTop As Boolean = False) As IEdmPos5 Implements IEdmReference5.GetFirstParentPosition
            Return New EdmPos(Parents())
        End Function

        Public Function GetFirstParentPosition2(lVersion As Integer, bOnlyTop As Boolean, lEdmRefFlags As Integer) As IEdmPos5 Implements IEdmReference5.GetFirstParentPosition2
            Return New EdmPos(Parents())
        End Function

        Public Function GetNextParent(poPos As IEdmPos5) As IEdmReference5 Implements IEdmReference5.GetNextParent
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmReference5)
        End Function
    End Class

End Namespace

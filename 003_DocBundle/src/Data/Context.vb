' Loads a bundle description from the vault file selected in the PDM vault, keeps it in memory for
' editing, and writes it back to the same local file. The 4-argument Instance property caches one
' Context per vault, folder and file; building it deserializes the file, copies the result into
' Data through reflection, and adds generated sections for referenced files and advanced-add
' settings. SaveLastData keeps a clone so Saved can tell whether anything changed. Before each
' save, SetLastSavedPathForDocuments refreshes every document's vault-relative path. The vault,
' file and folder COM references are reacquired when they become stale.
Imports EPDM.Interop.epdm
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.Tools
Imports myPDMStandard2013.PDMMessage.Common.Data.Serializer
Imports DocBundle.Tools.PDM
Imports _Shared.Standard
Imports System.IO

Namespace Data
''' <summary>
''' Shared by the editing screens through Instance. The Raise* methods exist because a VB event can
''' only be raised from inside its declaring class, so other code calls these wrappers to drive the
''' progress bar and form enabling.
''' </summary>
Public Class Context
    Implements IContext

    Public Event ProgressStart As Action(Of Integer)
    Public Event ProgressEnd As Action
    Public Event ProgressStep As Action(Of String)
    Public Event Enable As Action(Of Boolean)

    Public Sub RaiseProgressStartEvent(count As Integer)
        RaiseEvent ProgressStart(count)
    End Sub

    Public Sub RaiseEnableStartEvent(EnableForm As Boolean)
        RaiseEvent Enable(EnableForm)
    End Sub

    Public Sub RaiseProgressStepEvent(Optional description As String = "")
        RaiseEvent ProgressStep(description)
    End Sub

    Public Sub RaiseProgressEndEvent()
        RaiseEvent ProgressEnd()
    End Sub


    ''' <summary>
    ''' Only SaveChanges sets this, and only after the file has been written.
    ''' </summary>
    Public Property SavedAtLeastOnce As Boolean

    ''' <summary>
    ''' Rebuilds the cached instance when the vault object, folder id or file id differs. For
    ''' example, a cache for folder 5 and file 12 asked for file 13 creates a new Context, which
    ''' reads file 13 from disk. isTaskMode is only used when a new instance is built.
    ''' </summary>
    Public Shared ReadOnly Property Instance(edmVault As EdmVault5, edmParentFolderId As Integer, edmFileId As Integer, isTaskMode As Boolean) As Context
        Get
            If _Instance Is Nothing OrElse _Instance.EdmVault IsNot edmVault OrElse _Instance.EdmParentFolderId <> edmParentFolderId OrElse _Instance.EdmFileId <> edmFileId Then
                _Instance = New Context(edmVault, edmParentFolderId, edmFileId, isTaskMode)
            End If
            Return _Instance
        End Get
    End Property
    Private Shared _Instance As Context
    ''' <summary>
    ''' Load runs here even when the cached instance is reused, so Data is re-read from the file.
    ''' LastSavedData is not re-snapshotted in that case.
    ''' </summary>
    Public Shared Function ForceLoadContext(edmVault As EdmVault5, edmParentFolderId As Integer, edmFileId As Integer, isTaskMode As Boolean) As Context
        _Instance = Instance(edmVault, edmParentFolderId, edmFileId, isTaskMode)
        _Instance.Load(isTaskMode)
        Return _Instance
    End Function
    ''' <summary>
    ''' Always replaces the cache with a Context holding empty lists and no file id, so EdmFile
    ''' returns Nothing for it.
    ''' </summary>
    Public Shared ReadOnly Property Instance(edmVault As EdmVault5, edmParentFolderId As Integer) As Context
        Get
            _Instance = New Context(edmVault, edmParentFolderId)
            Return _Instance
        End Get
    End Property

    Public Property Data As Data

    ''' <summary>
    ''' Snapshot taken by SaveLastData after loading and after each save.
    ''' </summary>
    Public Property LastSavedData As Data

    Public Property EdmVault As EdmVault5

    Public Property EdmFileId As Integer

    Public Property EdmParentFolderId As Integer

    Public Property VaultName As String

    Private _EdmFile As IEdmFile5

    Private _edmParentFolder As IEdmFolder5

    ''' <summary>
    ''' Depends on how Data implements Equals against the snapshot. Right after construction it
    ''' compares Data with its own clone.
    ''' </summary>
    Public ReadOnly Property Saved As Boolean
        Get
            Return Data.Equals(LastSavedData)
        End Get
    End Property

    ''' <summary>
    ''' Accepts only names ending in .mptdb or .mptdb.cvd, in any case; any other file raises
    ''' SELECTED_FILE_NOT_CVD. The vault is asked for the path on each read.
    ''' </summary>
    Public ReadOnly Property LocalPath As String
        Get
            Dim path As String = PdmMgr.Instance.GetFilePath(_EdmVault, EdmFile, _EdmParentFolderId)
            If Not path.EndsWith(".mptdb", StringComparison.OrdinalIgnoreCase) AndAlso
                Not path.EndsWith(".mptdb.cvd", StringComparison.OrdinalIgnoreCase) Then
                Throw New DocBundleException(DocBundleErrorCode.SELECTED_FILE_NOT_CVD, Nothing)
            End If
            Return path
        End Get
    End Property

    ''' <summary>
    ''' An id of zero or less yields Nothing. Otherwise the cached COM object is probed by reading
    ''' its ID. If that throws the filtered InvalidComObjectException, the file is fetched again and
    ''' FieldConverter is cleared.
    ''' </summary>
    Public ReadOnly Property EdmFile As IEdmFile5
        Get
            If _EdmFileId > 0 Then
                If _EdmFile Is Nothing Then
                    _EdmFile = _EdmVault.GetObject(EdmObjectType.EdmObject_File, _EdmFileId)
                Else
                    Try
                        Dim t As Integer = _EdmFile.ID
                    Catch ex As InvalidComObjectException When ex.HResult = &H80131527
                        FieldConverter = Nothing
                        _EdmFile = _EdmVault.GetObject(EdmObjectType.EdmObject_File, _EdmFileId)
                    End Try
                End If
                Return _EdmFile
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same probe-and-refetch pattern as EdmFile, but with no id guard.
    ''' </summary>
    Public ReadOnly Property EdmParentFolder As IEdmFolder5
        Get
            If _edmParentFolder Is Nothing Then
                _edmParentFolder = _EdmVault.GetObject(EdmObjectType.EdmObject_Folder, _EdmParentFolderId)
            Else
                Try
                    Dim t As Integer = _edmParentFolder.ID
                Catch ex As InvalidComObjectException When ex.HResult = &H80131527
                    FieldConverter = Nothing
                    _edmParentFolder = _EdmVault.GetObject(EdmObjectType.EdmObject_Folder, _EdmParentFolderId)
                End Try
            End If
            Return _edmParentFolder
        End Get
    End Property
    Public Property FieldConverter As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2

    ''' <summary>
    ''' When True, SaveChanges neither writes the file nor updates the snapshot.
    ''' </summary>
    Public Property NoSave As Boolean
    Public Property ForceRefresh As Boolean 'Pour forcer le rafraîchissement des treeview SectionView et Bundle editor

    ''' <summary>
    ''' Load must run before SaveLastData so that the snapshot matches the loaded content and Saved
    ''' starts out True.
    ''' </summary>
    Private Sub New(edmVault As EdmVault5, edmParentFolderId As Integer, edmFileId As Integer, isTaskMode As Boolean)
        _EdmVault = edmVault
        VaultName = _EdmVault.Name
        _EdmParentFolderId = edmParentFolderId
        _EdmFileId = edmFileId
        _Data = New Data
        Load(isTaskMode)
        SaveLastData()
    End Sub

    ''' <summary>
    ''' Used when no file exists yet. Every Data property gets an empty list instead of being read
    ''' from disk.
    ''' </summary>
    Private Sub New(edmVault As EdmVault5, edmParentFolderId As Integer)
        _EdmVault = edmVault
        VaultName = _EdmVault.Name
        _EdmParentFolderId = edmParentFolderId
        _Data = New Data
        Empty()
        SaveLastData()
    End Sub

    Public Sub SaveChanges() Implements IContext.SaveChanges
        If NoSave Then
            Exit Sub
        End If

        Dim serializer As New SerializerMgr(Of Data)
        SetLastSavedPathForDocuments()
        serializer.SerializeAsBinary(Data, Path.Combine(Environment.CurrentDirectory, LocalPath))
        SaveLastData()
        SavedAtLeastOnce = True
    End Sub

    ''' <summary>
    ''' Returns early when there are no documents. Resolution failures are absorbed per document: a
    ''' document whose file cannot be resolved keeps its previous LastSavedPath.
    ''' </summary>
    Public Sub SetLastSavedPathForDocuments()
        If Data Is Nothing OrElse Data.Documents Is Nothing OrElse Data.Documents.Count <= 0 Then
            Return
        End If

        Try
            ' Any failure fetching the parent folder is treated as a lost vault connection, and
            ' the vault is logged in again.
            _edmParentFolder = _EdmVault.GetObject(EdmObjectType.EdmObject_Folder, _EdmParentFolderId)
        Catch ex As Exception
            ReloadPDMObject()
        End Try

        For Each document As Document In Data.Documents.Where(Function(d) d.AdvancedAddSettings = 0) 'Les documents de réglages avancés sont pour le moment uniquement local au projet
            If document.EdmFile Is Nothing Then
                Try
                    ' First tries the stored id. If that throws, it rebuilds the full path from
                    ' the vault root plus LastSavedPath. GetFileFromPath also returns the folder
                    ' through document.EdmFolder, which is then used to update the ids.
                    document.EdmFile = EdmVault.GetObject(EdmObjectType.EdmObject_File, document.EdmId)
                Catch ex As Exception
                    Try
                        document.EdmFile = EdmVault.GetFileFromPath(EdmVault.RootFolderPath & document.LastSavedPath, document.EdmFolder)
                        If document.EdmFile IsNot Nothing Then
                            document.EdmParentFolderId = document.EdmFolder.ID
                            document.EdmId = document.EdmFile.ID
                        End If
                    Catch ex2 As Exception

                    End Try
                End Try
            Else
                Try
                    Dim t As Integer = document.EdmFile.ID
                Catch ex As InvalidComObjectException When ex.HResult = &H80131527 Or ex.HResult = &H80040267
                    ReloadPDMObject()
                    Try
                        document.EdmFile = EdmVault.GetObject(EdmObjectType.EdmObject_File, document.EdmId)
                    Catch ex2 As Exception
                        document.EdmFile = Nothing
                    End Try
                End Try
            End If
            If document.EdmFile IsNot Nothing Then
                Try
                    document.LastSavedPath = PdmMgr.Instance.GetFilePath(EdmVault, document.EdmFile, document.EdmParentFolderId).Remove(0, EdmVault.RootFolderPath.Count)
                Catch ex As Exception
                    ' Clearing the reference forces a fresh lookup on the next save.
                    document.EdmFile = Nothing
                End Try
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lock checks are skipped in task mode. A missing local file raises CVD_FILE_NOT_EXTRACTED.
    ''' Only SerializationException is turned into CVD_FILE_ERROR_FORMAT; other errors propagate.
    ''' </summary>
    Private Sub Load(isTaskMode As Boolean)
        If Not isTaskMode Then
            'on met cette vérification ici car le fichier vient d'être récupérer depuis le IDocumentViewer
            IoMgr.INSTANCE.CheckFileIsLockedByAnotherUser(EdmFile, EdmVault)
            IoMgr.INSTANCE.CheckFileIsLockedInAnotherComputer(EdmFile, EdmVault)
        End If
        Try
            Dim serializer As New SerializerMgr(Of Data)
            If Not PdmMgr.Instance.FileExists(EdmVault, LocalPath, True) Then
                Throw New DocBundleException(DocBundleErrorCode.CVD_FILE_NOT_EXTRACTED, Nothing)
            Else
                Dim loadedData As Data = serializer.DeserializeFromBinary(LocalPath)
                ' CopyToMe runs first so that Bundles, Sections and Documents are non-null lists
                ' before the two section loaders use them.
                CopyToMe(loadedData)
                LoadSectionForCopiedFilesAsReferences()
                LoadAdvancedAddSettingsSections()
            End If
        Catch ex As SerializationException
            Throw New DocBundleException(DocBundleErrorCode.CVD_FILE_ERROR_FORMAT, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uses only the first bundle. It reuses the first generated section that is not an
    ''' advanced-add-settings section, or creates one. Nothing happens when there are no references
    ''' or no bundles.
    ''' </summary>
    Private Sub LoadSectionForCopiedFilesAsReferences()
        Dim referencedFiles As List(Of Object) = PdmMgr.Instance.GetReferencedFiles(EdmVault, EdmFileId, EdmParentFolderId, "", "", True, Nothing)
        If referencedFiles Is Nothing OrElse referencedFiles.Count <= 0 OrElse Data.Bundles Is Nothing OrElse Data.Bundles.Count <= 0 Then
            Exit Sub
        End If
        Dim bundle As Bundle = Data.Bundles(0)
        Dim sectionGenerated As Section = Data.Sections.FirstOrDefault(Function(s) s.IsGenerated AndAlso Not s.IsAdvancedAddSettings)
        If sectionGenerated Is Nothing Then
            sectionGenerated = AddASectionForCopiedFilesAsReferences(bundle.Id)
            If sectionGenerated Is Nothing Then
                Exit Sub
            End If
        End If
        AddDocumentsInSectionForCopiedFilesAsReferences(bundle, referencedFiles, sectionGenerated)
    End Sub

    Private Function AddASectionForCopiedFilesAsReferences(bundleId As Integer) As Section
        Dim section As New Section With {
            .Id = GetSectionId(),
            .BundleId = bundleId,
            .IsGenerated = True,
            .Name = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg003", "", "", "", "", "", "")
        }
        Data.Sections.Add(section)
        Return section
    End Function

    ''' <summary>
    ''' referencedFile is untyped, so FileId and FolderId are resolved by late binding. The
    ''' duplicate check on file id, folder id and section makes repeated loads idempotent. A
    ''' Document and its id are built even when it is then discarded.
    ''' </summary>
    Private Sub AddDocumentsInSectionForCopiedFilesAsReferences(bundle As Bundle, referencedFiles As List(Of Object), section As Section)
        Dim document As Document = Nothing
        For Each referencedFile In referencedFiles
            document = New Document With {
                .Id = GetDocumentId,
                .EdmId = referencedFile.FileId,
                .EdmParentFolderId = referencedFile.FolderId,
                .SectionId = section.Id
            }
            If Not Data.Documents.Exists(Function(d) d.EdmId = referencedFile.FileId AndAlso d.EdmParentFolderId = referencedFile.FolderId AndAlso d.SectionId = section.Id) Then
                Data.Documents.Add(document)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the smallest positive id not in use. For example, ids 1, 2 and 4 give 3. The scan
    ''' repeats for each candidate.
    ''' </summary>
    Private Function GetSectionId() As Integer
        Dim id As Integer = 1
        While Data.Sections.Exists(Function(s) s.Id = id)
            id += 1
        End While
        Return id
    End Function

    Private Function GetDocumentId() As Integer
        Dim id As Integer = 1
        While Data.Documents.Exists(Function(s) s.Id = id)
            id += 1
        End While
        Return id
    End Function

    ''' <summary>
    ''' Keeps one section flagged IsAdvancedAddSettings under the first bundle. Its name is set
    ''' again on every load. One document is added per setting that has no document with that
    ''' setting id in the section, and the document's Name is the setting id.
    ''' </summary>
    Private Sub LoadAdvancedAddSettingsSections()
        If Data.Bundles Is Nothing OrElse Data.Bundles.Count <= 0 Then
            Return
        End If
        Dim bundle As Bundle = Data.Bundles(0)
        Dim advSettings As IEnumerable(Of AdvancedAddSettings) = bundle.GetAdvanceAddSettings(Me)
        If Not advSettings.Any Then
            Exit Sub
        End If
        Dim s As Section = Data.Sections.FirstOrDefault(Function(d) d.IsAdvancedAddSettings)
        If s Is Nothing Then
            s = New Section With {
                        .Id = GetSectionId(),
                        .BundleId = bundle.Id,
                        .IsAdvancedAddSettings = True,
                        .IsGenerated = True
                    }
            Data.Sections.Add(s)
        End If
        s.Name = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg112", "", "", "", "", "", "")
        Dim nbAdvancedDocument As Integer = 0
        Dim document As Document = Nothing
        For Each adv In advSettings
            nbAdvancedDocument += 1
            If Not Me.Data.Documents.Exists(Function(d) d.AdvancedAddSettings = adv.Id AndAlso d.SectionId = s.Id) Then
                document = New Document With {
                    .Id = GetDocumentId,
                    .SectionId = s.Id,
                    .Name = adv.Id,
                    .AdvancedAddSettings = adv.Id
                }
                Data.Documents.Add(document)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies each public property of the deserialized object into the existing Data instance by
    ''' reflection, so references to Data stay valid. Null values are replaced with the empty list
    ''' GenericListMgr builds for that property.
    ''' </summary>
    Private Sub CopyToMe(sourceData As Data)
        Dim propertyName As String
        Dim obj As Object

        Dim genericListMgr As New GenericListMgr
        For Each property_ In GetType(Data).GetProperties
            propertyName = property_.Name
            obj = GetType(Data).GetProperty(propertyName).GetValue(sourceData, Nothing)
            If obj Is Nothing Then
                obj = genericListMgr.GetEmptyGenericList(property_)
            End If
            GetType(Data).GetProperty(propertyName).SetValue(Me.Data, obj, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' Same reflection loop as CopyToMe, but every property receives an empty list.
    ''' </summary>
    Private Sub Empty()
        Dim propertyName As String
        Dim obj As Object

        Dim genericListMgr As New GenericListMgr
        For Each property_ In GetType(Data).GetProperties
            propertyName = property_.Name
            obj = genericListMgr.GetEmptyGenericList(property_)
            GetType(Data).GetProperty(propertyName).SetValue(Me.Data, obj, Nothing)
        Next
    End Sub

    Private Sub SaveLastData()
        LastSavedData = CType(Data.Clone, Data)
    End Sub

    ''' <summary>
    ''' Drops the cached folder and FieldConverter and creates a new vault object logged in under
    ''' the remembered VaultName. EdmFile is left to notice staleness through its own probe.
    ''' </summary>
    Public Sub ReloadPDMObject()
        _edmParentFolder = Nothing
        FieldConverter = Nothing
        Dim savedVaultName As String = VaultName
        _EdmVault = Nothing
        _EdmVault = New EdmVault5Class()
        _EdmVault.LoginAuto(savedVaultName, 0)
        EdmVault = _EdmVault
    End Sub

End Class
End Namespace

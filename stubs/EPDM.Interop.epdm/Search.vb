' Stand-in for the PDM vault's search (IEdmSearch5..8, IEdmSearchResult5): it walks the folders
' and files of the vault's data file by name (with % and * as wildcards), folder, check-out
' state and variable values.
Imports System.Text.RegularExpressions

Namespace EPDM.Interop.epdm

    Partial Friend Class EdmSearch
        Implements IEdmSearch8

        Private ReadOnly _vault As EdmVault5
        Private _results As List(Of IEdmSearchResult5)
        Private _index As Integer
        Private ReadOnly _vars As New List(Of KeyValuePair(Of String, String))

        Public Sub New(vault As EdmVault5)
            _vault = vault
            Clear()
        End Sub

        Public Property FileName As String Implements IEdmSearch5.FileName
        Public Property StartFolderID As Integer Implements IEdmSearch5.StartFolderID
        Public Property Recursive As Boolean Implements IEdmSearch5.Recursive
        Public Property FindFiles As Boolean Implements IEdmSearch5.FindFiles
        Public Property FindFolders As Boolean Implements IEdmSearch5.FindFolders
        Public Property FindLockedFiles As Boolean Implements IEdmSearch5.FindLockedFiles
        Public Property FindUnlockedFiles As Boolean Implements IEdmSearch5.FindUnlockedFiles

        Public Sub Clear() Implements IEdmSearch5.Clear
            FileName = ""
            StartFolderID = 0
            Recursive = True
            FindFiles = True
            FindFolders = False
            FindLockedFiles = True
            FindUnlockedFiles = True
            _vars.Clear()
            _results = Nothing
        End Sub

        ''' <summary>
        ''' Only these four tokens take effect and any other token is silently ignored here, whereas
        ''' PDM applies each token as its own search condition.
        ''' </summary>
        Public Sub SetToken(eToken As EdmSearchToken, oValue As Object) Implements IEdmSearch5.SetToken
            Select Case eToken
                Case EdmSearchToken.Edmstok_Name : FileName = CStr(oValue)
                Case EdmSearchToken.Edmstok_FindFiles : FindFiles = CBool(oValue)
                Case EdmSearchToken.Edmstok_FindFolders : FindFolders = CBool(oValue)
                Case EdmSearchToken.Edmstok_Recursive : Recursive = CBool(oValue)
            End Select
        End Sub

        ''' <summary>
        ''' BeginAND and EndAND do nothing here, and every condition is combined with AND anyway,
        ''' unlike PDM, where these calls group conditions.
        ''' </summary>
        Public Sub BeginAND() Implements IEdmSearch5.BeginAND
        End Sub

        Public Sub EndAND() Implements IEdmSearch5.EndAND
        End Sub

        ''' <summary>
        ''' lEdmVarOp is ignored here: a variable condition matches when the stored value fits the
        ''' given value as a wildcard pattern or contains it, whatever comparison PDM would make for
        ''' that operator.
        ''' </summary>
        Public Sub AddVariable2(oVarNameOrID As Object, oValue As Object, Optional lEdmVarOp As Integer = 0) Implements IEdmSearch5.AddVariable2
            Dim name As String = CStr(oVarNameOrID)
            If Not TypeOf oVarNameOrID Is String Then
                Dim def As XElement = _vault.Store.VariableEl(oVarNameOrID)
                If def IsNot Nothing Then name = CStr(def.Attribute("name"))
            End If
            _vars.Add(New KeyValuePair(Of String, String)(name, CStr(oValue)))
        End Sub

        Private Shared Function Pattern(name As String) As Regex
            If String.IsNullOrEmpty(name) Then Return Nothing
            Dim p As String = "^" & Regex.Escape(name).Replace("%", ".*").Replace("\*", ".*").Replace("\?", ".") & "$"
            Return New Regex(p, RegexOptions.IgnoreCase)
        End Function

        Private Sub Run()
            _vault.CheckLoggedIn()
            Dim st As VaultStore = _vault.Store
            Dim startId As Integer = If(StartFolderID = 0, _vault.RootFolderID, StartFolderID)
            Dim startEl As XElement = st.FolderEl(startId)
            If startEl Is Nothing Then Throw EdmVault5.NotFound("folder", startId)
            Dim startRel As String = CStr(startEl.Attribute("path"))
            Dim folders As List(Of XElement) = st.Section("folders").Elements("folder").Where(Function(f)
                                                                                                  Dim p As String = CStr(f.Attribute("path"))
                                                                                                  If CInt(f.Attribute("id")) = startId Then Return True
                                                                                                  If Not Recursive Then Return False
                                                                                                  Return startRel = "" OrElse p.StartsWith(startRel & "\", StringComparison.OrdinalIgnoreCase)
                                                                                              End Function).ToList()
            Dim ids As New HashSet(Of Integer)(folders.Select(Function(f) CInt(f.Attribute("id"))))
            Dim rx As Regex = Pattern(FileName)
            _results = New List(Of IEdmSearchResult5)
            If FindFolders Then
                For Each f As XElement In folders
                    Dim fo As New EdmFolder(_vault, CInt(f.Attribute("id")))
                    If CInt(f.Attribute("id")) <> startId AndAlso (rx Is Nothing OrElse rx.IsMatch(fo.Name)) Then _results.Add(New EdmSearchResult(_vault, fo.ID, EdmObjectType.EdmObject_Folder, fo.LocalPath, If(fo.ParentFolder Is Nothing, 0, fo.ParentFolder.ID), Nothing))
                Next
            End If
            If FindFiles Then
                For Each e As XElement In st.Section("files").Elements("file").Where(Function(x) x.Attribute("deleted") Is Nothing)
                    Dim folderId As Integer = VaultStore.FileFolders(e).FirstOrDefault(Function(x) ids.Contains(x))
                    If folderId = 0 Then Continue For
                    If rx IsNot Nothing AndAlso Not rx.IsMatch(CStr(e.Attribute("name"))) Then Continue For
                    Dim locked As Boolean = e.Attribute("lockedBy") IsNot Nothing
                    If locked AndAlso Not FindLockedFiles Then Continue For
                    If Not locked AndAlso Not FindUnlockedFiles Then Continue For
                    Dim fileEl As XElement = e
                    If Not _vars.All(Function(v)
                                         Dim val As XElement = VarValues.Read(fileEl, v.Key, "@", 0)
                                         If val Is Nothing Then val = fileEl.Elements("var").Where(Function(x) String.Equals(CStr(x.Attribute("name")), v.Key, StringComparison.OrdinalIgnoreCase)).LastOrDefault()
                                         Return val IsNot Nothing AndAlso (Pattern(v.Value) Is Nothing OrElse Pattern(v.Value).IsMatch(val.Value) OrElse val.Value.IndexOf(v.Value, StringComparison.OrdinalIgnoreCase) >= 0)
                                     End Function) Then Continue For
                    Dim file As New EdmFile(_vault, CInt(e.Attribute("id")))
                    _results.Add(New EdmSearchResult(_vault, file.ID, EdmObjectType.EdmObject_File, file.GetLocalPath(folderId), folderId, e))
                Next
            End If
            _index = 0
        End Sub

        Public Function GetFirstResult() As IEdmSearchResult5 Implements IEdmSearch5.GetFirstResult
            Run()
            Return GetNextResult()
        End Function

        Public Function GetNextResult() As IEdmSearchResult5 Implements IEdmSearch5.GetNextResult
            If _results Is Nothing OrElse _index >= _results.Count Then Return Nothing
            _index += 1
            Return _results(_index - 1)
        End Function
    End Class

    Partial Friend Class EdmSearchResult
        Inherits EdmVaultObject
        Implements IEdmSearchResult5

        Private ReadOnly _type As EdmObjectType
        Private ReadOnly _path As String
        Private ReadOnly _parent As Integer
        Private ReadOnly _fileEl As XElement

        Public Sub New(vault As EdmVault5, id As Integer, type As EdmObjectType, path As String, parent As Integer, fileEl As XElement)
            MyBase.New(vault, id)
            _type = type
            _path = path
            _parent = parent
            _fileEl = fileEl
        End Sub

        Public Overrides ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(_path)
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectType As EdmObjectType
            Get
                Return _type
            End Get
        End Property

        Public ReadOnly Property Path As String Implements IEdmSearchResult5.Path
            Get
                Return _path
            End Get
        End Property

        Public ReadOnly Property ParentFolderID As Integer Implements IEdmSearchResult5.ParentFolderID
            Get
                Return _parent
            End Get
        End Property

        Public ReadOnly Property LockedByUserID As Integer Implements IEdmSearchResult5.LockedByUserID
            Get
                If _fileEl Is Nothing OrElse _fileEl.Attribute("lockedBy") Is Nothing Then Return 0
                Return CInt(_fileEl.Attribute("lockedBy"))
            End Get
        End Property

        Public ReadOnly Property LockedByUserName As String Implements IEdmSearchResult5.LockedByUserName
            Get
                Dim u As XElement = _vault.Store.UserEl(LockedByUserID)
                Return If(u Is Nothing, "", CStr(u.Attribute("name")))
            End Get
        End Property

        Public ReadOnly Property LockedOnComputer As String Implements IEdmSearchResult5.LockedOnComputer
            Get
                If _fileEl Is Nothing Then Return ""
                Return If(CStr(_fileEl.Attribute("lockedOn")), "")
            End Get
        End Property
    End Class

End Namespace

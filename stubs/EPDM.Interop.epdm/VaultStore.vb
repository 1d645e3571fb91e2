' Stand-in for the PDM vault's database: one XML data file at the root of the vault folder
' (vault.pdm.xml) holds the ids of the folders and files on disk, versions, check-outs,
' variable values per file/configuration/version, workflows and states, users and groups,
' dictionaries, references, cards, tasks and messages. Every change is written back at once.
'
' <vault name="" nextId="" defaultUser="Admin" [language="9"]>
'   <users><user id name fullName initials email password [data]/></users>
'   <groups><group id name><member id/></group></groups>
'   <workflows><workflow id name><state id name/><transition id name from to/></workflow></workflows>
'   <variables><variable id name type="1 text|2 int|3 float|4 date" flags/></variables>
'   <cards><card id name extensions="txt;sldprt|.|*"><control id name type variable/></card></cards>
'   <folders><folder id path="sub\folder"/></folders>
'   <files><file id name state version revision [lockedBy lockedIn lockedOn] [deleted]>
'     <in folder/> <version no user date comment/> <event type="state" .../>
'     <var name cfg="@|configuration" ver>value</var> <ref file folder cfg [custom]/> <configuration name/>
'   </file></files>
'   <dictionaries><dictionary id name><entry key>value</entry></dictionary></dictionaries>
'   <tasks><task id name flags><val name>..</val><menu/><run id status user>..</run></task></tasks>
'   <messages/> <permissions><permission owner folder rights/></permissions>
'   <revisions><scheme id name format="%1"><component id name data flags/></scheme></revisions>
'   <boms><layout id name><column caption variable type/></layout></boms>
'   <templates><template name><folder path/></template></templates>
' </vault>
Imports System.Xml

Namespace EPDM.Interop.epdm

    Partial Friend NotInheritable Class VaultStore
        Public Const DataFileName As String = "vault.pdm.xml"
        Private Shared ReadOnly _stores As New Dictionary(Of String, VaultStore)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Root As String
        Public Doc As XDocument
        Private _stamp As DateTime

        Private Sub New(root As String)
            Me.Root = root
        End Sub

        ''' <summary>The store of the vault whose root is this folder, created with its data file when missing.</summary>
        Public Shared Function Open(root As String) As VaultStore
            root = NormalizePath(root)
            SyncLock _stores
                Dim st As VaultStore = Nothing
                If Not _stores.TryGetValue(root, st) Then
                    st = New VaultStore(root)
                    st.Load()
                    _stores(root) = st
                ElseIf Not IO.File.Exists(st.DataFile) Then
                    st.Load()
                Else
                    st.ReloadIfChanged()
                End If
                Return st
            End SyncLock
        End Function

        Public Shared Function NormalizePath(p As String) As String
            If p Is Nothing Then Return ""
            p = p.Replace("\"c, IO.Path.DirectorySeparatorChar).Replace("/"c, IO.Path.DirectorySeparatorChar)
            p = IO.Path.GetFullPath(p)
            Return p.TrimEnd(IO.Path.DirectorySeparatorChar)
        End Function

        ''' <summary>The vault root that holds this path (a folder with the data file), or Nothing.</summary>
        Public Shared Function FindRoot(path As String) As String
            If String.IsNullOrEmpty(path) Then Return Nothing
            Dim p As String = NormalizePath(path)
            While Not String.IsNullOrEmpty(p)
                If IO.File.Exists(IO.Path.Combine(p, DataFileName)) Then Return p
                p = IO.Path.GetDirectoryName(p)
            End While
            Return Nothing
        End Function

        Public ReadOnly Property DataFile As String
            Get
                Return IO.Path.Combine(Root, DataFileName)
            End Get
        End Property

        Public ReadOnly Property VaultEl As XElement
            Get
                Return Doc.Root
            End Get
        End Property

        Private Sub Load()
            If Not IO.Directory.Exists(Root) Then IO.Directory.CreateDirectory(Root)
            If IO.File.Exists(DataFile) Then
                Doc = XDocument.Load(DataFile)
                _stamp = IO.File.GetLastWriteTimeUtc(DataFile)
            Else
                Doc = NewVaultData(IO.Path.GetFileName(Root))
                Save()
            End If
            Sync()
        End Sub

        Public Sub ReloadIfChanged()
            If IO.File.Exists(DataFile) AndAlso IO.File.GetLastWriteTimeUtc(DataFile) <> _stamp Then
                Doc = XDocument.Load(DataFile)
                _stamp = IO.File.GetLastWriteTimeUtc(DataFile)
            End If
        End Sub

        Public Sub Save()
            Doc.Save(DataFile)
            _stamp = IO.File.GetLastWriteTimeUtc(DataFile)
        End Sub

        ''' <summary>The data of a new vault: the user Admin, one workflow with two states, no licence.</summary>
        Private Shared Function NewVaultData(name As String) As XDocument
            Return New XDocument(
                New XElement("vault", New XAttribute("name", name), New XAttribute("nextId", 10), New XAttribute("defaultUser", "Admin"),
                    New XElement("users", New XElement("user", New XAttribute("id", 1), New XAttribute("name", "Admin"), New XAttribute("fullName", "Administrator"), New XAttribute("initials", "AD"), New XAttribute("email", ""), New XAttribute("password", ""))),
                    New XElement("groups", New XElement("group", New XAttribute("id", 2), New XAttribute("name", "Admins"), New XElement("member", New XAttribute("id", 1)))),
                    New XElement("workflows",
                        New XElement("workflow", New XAttribute("id", 3), New XAttribute("name", "Default Workflow"),
                            New XElement("state", New XAttribute("id", 4), New XAttribute("name", "Work in progress")),
                            New XElement("state", New XAttribute("id", 5), New XAttribute("name", "Approved")),
                            New XElement("transition", New XAttribute("id", 6), New XAttribute("name", "Approve"), New XAttribute("from", 4), New XAttribute("to", 5)),
                            New XElement("transition", New XAttribute("id", 7), New XAttribute("name", "Change"), New XAttribute("from", 5), New XAttribute("to", 4)))),
                    New XElement("variables"),
                    New XElement("cards"),
                    New XElement("folders", New XElement("folder", New XAttribute("id", 1), New XAttribute("path", ""))),
                    New XElement("files"),
                    New XElement("dictionaries"),
                    New XElement("tasks"),
                    New XElement("messages")))
        End Function

        Public Function Section(name As String) As XElement
            Dim s As XElement = VaultEl.Element(name)
            If s Is Nothing Then
                s = New XElement(name)
                VaultEl.Add(s)
            End If
            Return s
        End Function

        ''' <summary>The entry of a section with this tag and id, or Nothing.</summary>
        Public Function ElById(sectionName As String, tag As String, id As Integer) As XElement
            Return Section(sectionName).Elements(tag).FirstOrDefault(Function(e) CInt(e.Attribute("id")) = id)
        End Function

        Public Function NextId() As Integer
            Dim n As Integer = CInt(VaultEl.Attribute("nextId"))
            VaultEl.SetAttributeValue("nextId", n + 1)
            Return n
        End Function

        '------------------------------------------------------------ folders and files on disk
        Public Function RelPath(fullPath As String) As String
            Dim p As String = NormalizePath(fullPath)
            If String.Equals(p, Root, StringComparison.OrdinalIgnoreCase) Then Return ""
            If p.StartsWith(Root & IO.Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then Return p.Substring(Root.Length + 1).Replace(IO.Path.DirectorySeparatorChar, "\"c)
            Return Nothing
        End Function

        Public Function FullPath(rel As String) As String
            If String.IsNullOrEmpty(rel) Then Return Root
            Return IO.Path.Combine(Root, rel.Replace("\"c, IO.Path.DirectorySeparatorChar))
        End Function

        Public Function FolderEl(id As Integer) As XElement
            Return ElById("folders", "folder", id)
        End Function

        Public Function FolderElByRel(rel As String) As XElement
            Return Section("folders").Elements("folder").FirstOrDefault(Function(e) e.Attribute("deleted") Is Nothing AndAlso String.Equals(CStr(e.Attribute("path")), rel, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function FileEl(id As Integer) As XElement
            Return ElById("files", "file", id)
        End Function

        ''' <summary>The file of this name in this folder (a file may stand in several folders).</summary>
        Public Function FileElIn(folderId As Integer, name As String, Optional includeDeleted As Boolean = False) As XElement
            Return Section("files").Elements("file").FirstOrDefault(Function(e) (includeDeleted OrElse e.Attribute("deleted") Is Nothing) AndAlso String.Equals(CStr(e.Attribute("name")), name, StringComparison.OrdinalIgnoreCase) AndAlso FileFolders(e).Contains(folderId))
        End Function

        Public Shared Function FileFolders(fileEl As XElement) As List(Of Integer)
            Return fileEl.Elements("in").Select(Function(x) CInt(x.Attribute("folder"))).ToList()
        End Function

        Public Function AddFolderRecord(rel As String) As XElement
            Dim e As XElement = FolderElByRel(rel)
            If e IsNot Nothing Then Return e
            e = New XElement("folder", New XAttribute("id", NextId()), New XAttribute("path", rel))
            Section("folders").Add(e)
            Return e
        End Function

        Public Function AddFileRecord(folderId As Integer, name As String, user As XElement) As XElement
            Dim e As XElement = FileElIn(folderId, name)
            If e IsNot Nothing Then Return e
            Dim wf As XElement = Section("workflows").Elements("workflow").FirstOrDefault()
            Dim firstState As XElement = If(wf Is Nothing, Nothing, wf.Elements("state").FirstOrDefault())
            e = New XElement("file", New XAttribute("id", NextId()), New XAttribute("name", name),
                             New XAttribute("state", If(firstState Is Nothing, 0, CInt(firstState.Attribute("id")))),
                             New XAttribute("version", 1), New XAttribute("revision", ""),
                             New XElement("in", New XAttribute("folder", folderId)),
                             New XElement("version", New XAttribute("no", 1), New XAttribute("user", If(user Is Nothing, "", CStr(user.Attribute("name")))),
                                          New XAttribute("date", DateTime.Now.ToString("s")), New XAttribute("comment", "")))
            Section("files").Add(e)
            Return e
        End Function

        ''' <summary>
        ''' Reads what the vault keeps of a CAD document when it is added or checked in: its
        ''' configurations, the files of the vault it references and the values of its mapped
        ''' custom properties (the CAD stand-in's XML file).
        ''' User-defined references stay. Other files are left as they are.
        ''' </summary>
        Public Sub ReadCadData(fileEl As XElement, fullPath As String)
            Select Case IO.Path.GetExtension(fullPath).ToLowerInvariant()
                Case ".sldprt", ".sldasm", ".slddrw", ".dwg", ".dxf"
                Case Else
                    Return
            End Select
            Dim doc As XDocument
            Try
                doc = XDocument.Load(fullPath)
            Catch ex As Exception
                Return
            End Try
            If doc.Root Is Nothing OrElse doc.Root.Name.LocalName <> "CadDocument" Then Return
            fileEl.Elements("configuration").Remove()
            For Each c As XElement In doc.Root.Elements("Configuration")
                fileEl.Add(New XElement("configuration", New XAttribute("name", If(CStr(c.Attribute("name")), ""))))
                ReadProperties(fileEl, c, CStr(c.Attribute("name")))
            Next
            ReadProperties(fileEl, doc.Root.Element("Properties"), "@")
            fileEl.Elements("ref").Where(Function(r) r.Attribute("custom") Is Nothing).Remove()
            Dim dir As String = IO.Path.GetDirectoryName(fullPath)
            For Each r As XElement In doc.Root.Elements("Reference")
                Dim p As String = If(CStr(r.Attribute("path")), "").Replace("\"c, IO.Path.DirectorySeparatorChar).Replace("/"c, IO.Path.DirectorySeparatorChar)
                If p = "" Then Continue For
                If Not IO.Path.IsPathRooted(p) Then p = IO.Path.Combine(dir, p)
                Dim rel As String = RelPath(IO.Path.GetDirectoryName(p))
                Dim folder As XElement = If(rel Is Nothing, Nothing, FolderElByRel(rel))
                If folder Is Nothing Then Continue For
                Dim child As XElement = FileElIn(CInt(folder.Attribute("id")), IO.Path.GetFileName(p))
                If child Is Nothing Then Continue For
                fileEl.Add(New XElement("ref", New XAttribute("file", CInt(child.Attribute("id"))), New XAttribute("folder", CInt(folder.Attribute("id"))), New XAttribute("cfg", If(CStr(r.Attribute("configuration")), ""))))
            Next
        End Sub

        ''' <summary>A custom property whose name is a variable of the vault sets that variable (the vault's mapping).</summary>
        Private Sub ReadProperties(fileEl As XElement, holder As XElement, cfg As String)
            If holder Is Nothing Then Return
            For Each prop As XElement In holder.Elements("Property")
                Dim name As String = CStr(prop.Attribute("name"))
                If String.IsNullOrEmpty(name) OrElse VariableEl(name) Is Nothing Then Continue For
                Try
                    VarValues.Write(Me, fileEl, name, cfg, If(CStr(prop.Attribute("value")), ""))
                Catch ex As COMException
                End Try
            Next
        End Sub

        ''' <summary>Brings folders and files that are on disk but not in the data into it (a plain folder becomes a vault).</summary>
        Public Sub Sync()
            Dim changed As Boolean = False
            Dim added As New List(Of KeyValuePair(Of XElement, String))
            If FolderElByRel("") Is Nothing Then Section("folders").Add(New XElement("folder", New XAttribute("id", NextId()), New XAttribute("path", ""))) : changed = True
            For Each d As String In IO.Directory.GetDirectories(Root, "*", IO.SearchOption.AllDirectories)
                Dim rel As String = RelPath(d)
                If FolderElByRel(rel) Is Nothing Then AddFolderRecord(rel) : changed = True
            Next
            For Each f As String In IO.Directory.GetFiles(Root, "*", IO.SearchOption.AllDirectories)
                If IO.Path.GetFileName(f).Equals(DataFileName, StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim folder As XElement = FolderElByRel(RelPath(IO.Path.GetDirectoryName(f)))
                If folder Is Nothing Then Continue For
                If FileElIn(CInt(folder.Attribute("id")), IO.Path.GetFileName(f)) Is Nothing Then
                    added.Add(New KeyValuePair(Of XElement, String)(AddFileRecord(CInt(folder.Attribute("id")), IO.Path.GetFileName(f), Nothing), f))
                    changed = True
                End If
            Next
            For Each a As KeyValuePair(Of XElement, String) In added
                ReadCadData(a.Key, a.Value)
            Next
            If changed Then Save()
        End Sub

        '------------------------------------------------------------ users
        Public Function UserEl(id As Integer) As XElement
            Return ElById("users", "user", id)
        End Function

        Public Function UserElByName(name As String) As XElement
            Return Section("users").Elements("user").FirstOrDefault(Function(e) String.Equals(CStr(e.Attribute("name")), name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function GroupEl(id As Integer) As XElement
            Return ElById("groups", "group", id)
        End Function

        Public Function StateEl(id As Integer) As XElement
            Return Section("workflows").Descendants("state").FirstOrDefault(Function(e) CInt(e.Attribute("id")) = id)
        End Function

        Public Function VariableEl(nameOrId As Object) As XElement
            Dim vars As IEnumerable(Of XElement) = Section("variables").Elements("variable")
            If TypeOf nameOrId Is String Then
                Dim n As String = CStr(nameOrId)
                Return vars.FirstOrDefault(Function(e) String.Equals(CStr(e.Attribute("name")), n, StringComparison.OrdinalIgnoreCase))
            End If
            Dim id As Integer = CInt(nameOrId)
            Return vars.FirstOrDefault(Function(e) CInt(e.Attribute("id")) = id)
        End Function

        ''' <summary>The variable of this name, defined as text when the vault does not know it yet.</summary>
        Public Function VariableElOrNew(name As String) As XElement
            Dim e As XElement = VariableEl(name)
            If e Is Nothing Then
                e = New XElement("variable", New XAttribute("id", NextId()), New XAttribute("name", name), New XAttribute("type", CInt(EdmVariableType.EdmVarType_Text)), New XAttribute("flags", 0))
                Section("variables").Add(e)
            End If
            Return e
        End Function
    End Class

End Namespace

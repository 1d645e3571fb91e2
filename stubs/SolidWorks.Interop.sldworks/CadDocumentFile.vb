' Stand-in for the CAD program's document format: a CAD document (.sldprt, .sldasm, .slddrw,
' .dwg, .dxf) is a small XML text file. It holds the summary information, the custom properties
' of the file and of each configuration, the configurations, the references to other documents,
' the features, and for a drawing its sheets (format, paper size, views, tables, revision table).
' The CAD program stand-in and the document manager stand-in both read and write this file.
'
' <CadDocument version="2015">
'   <Summary Author="" Title="" Subject="" Comments="" Keywords="" SavedBy="" CreateDate="" SaveDate=""/>
'   <Properties><Property name="" type="text" value=""/></Properties>
'   <Configuration name="Default" description="" active="true"><Property .../></Configuration>
'   <Reference path="" configuration=""/>
'   <Feature name="" type="" suppressed="false"/>
'   <Sheet name="Sheet1" format="" paper="6" width="0.297" height="0.21">
'     <View name="" document="" configuration=""/>
'     <Table name="" type="BOM"><Row><Cell>...</Cell></Row></Table>
'     <RevisionTable><Revision id="1" label="A"/></RevisionTable>
'   </Sheet>
' </CadDocument>
Imports System.IO
Imports System.Xml.Linq

Friend NotInheritable Class CadDocumentFile

    Public ReadOnly Path As String
    Public ReadOnly Root As XElement

    Private Sub New(path As String, root As XElement)
        Me.Path = path
        Me.Root = root
    End Sub

    ''' <summary>Reads the document; Nothing when the file does not exist. A file that is not
    ''' such XML opens as an empty document of its type.</summary>
    Public Shared Function Load(path As String) As CadDocumentFile
        If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then Return Nothing
        Dim root As XElement = Nothing
        Try
            Dim x = XDocument.Load(path)
            If x.Root IsNot Nothing AndAlso x.Root.Name.LocalName = "CadDocument" Then root = x.Root
        Catch ex As Exception
        End Try
        If root Is Nothing Then root = NewRoot()
        Return New CadDocumentFile(path, root)
    End Function

    Public Shared Function Create(path As String) As CadDocumentFile
        Return New CadDocumentFile(path, NewRoot())
    End Function

    Private Shared Function NewRoot() As XElement
        Return New XElement("CadDocument", New XAttribute("version", "2015"), New XElement("Summary"),
                            New XElement("Properties"))
    End Function

    Public Sub Save()
        SaveTo(Path)
    End Sub

    Public Sub SaveTo(target As String)
        Summary.SetAttributeValue("SaveDate", DateTime.Now.ToString("s"))
        Summary.SetAttributeValue("SavedBy", Environment.UserName)
        If Summary.Attribute("CreateDate") Is Nothing Then Summary.SetAttributeValue("CreateDate", DateTime.Now.ToString("s"))
        EnsureFolder(target)
        Root.Save(target)
    End Sub

    ''' <summary>The folder part of a path, written with '\' or '/' as the path is.</summary>
    Public Shared Function Folder(path As String) As String
        Dim i = path.LastIndexOfAny({"\"c, "/"c})
        Return If(i < 0, "", path.Substring(0, i))
    End Function

    ''' <summary>The file name of a path written with '\' or '/'.</summary>
    Public Shared Function FileNameOf(path As String) As String
        Dim i = If(path, "").LastIndexOfAny({"\"c, "/"c})
        Return If(path, "").Substring(i + 1)
    End Function

    Public Shared Sub EnsureFolder(target As String)
        Dim dir = Folder(target)
        If dir <> "" AndAlso Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
    End Sub

    ''' <summary>1 part, 2 assembly, 3 drawing, 0 unknown, by the file's extension.</summary>
    ''' <summary>True when the file on disk is marked read-only.</summary>
    Public Shared Function IsReadOnlyOnDisk(path As String) As Boolean
        Return (File.GetAttributes(path) And FileAttributes.ReadOnly) <> 0
    End Function

    Public Shared Function TypeOfName(path As String) As Integer
        Select Case System.IO.Path.GetExtension(If(path, "")).ToUpperInvariant()
            Case ".SLDPRT", ".PRTDOT", ".SLDLFP", ".PRT", ".EPRT"
                Return 1
            Case ".SLDASM", ".ASMDOT", ".ASM", ".EASM"
                Return 2
            Case ".SLDDRW", ".DRWDOT", ".DRW", ".EDRW", ".DWG", ".DXF"
                Return 3
        End Select
        Return 0
    End Function

    Public ReadOnly Property DocumentType As Integer
        Get
            Return TypeOfName(Path)
        End Get
    End Property

    Public ReadOnly Property Version As Integer
        Get
            Return CInt(Val(If(CStr(Root.Attribute("version")), "0")))
        End Get
    End Property

    ' ---- summary information ----
    Public ReadOnly Property Summary As XElement
        Get
            Dim s = Root.Element("Summary")
            If s Is Nothing Then s = New XElement("Summary") : Root.AddFirst(s)
            Return s
        End Get
    End Property

    Public Function SummaryValue(name As String) As String
        Return If(CStr(Summary.Attribute(name)), "")
    End Function

    ' ---- custom properties: configuration "" is the file itself ----
    Public Function PropertyHolder(configuration As String, create As Boolean) As XElement
        If String.IsNullOrEmpty(configuration) Then
            Dim p = Root.Element("Properties")
            If p Is Nothing AndAlso create Then p = New XElement("Properties") : Root.Add(p)
            Return p
        End If
        Dim c = FindConfiguration(configuration)
        If c Is Nothing AndAlso create Then c = AddConfiguration(configuration)
        Return c
    End Function

    Public Function PropertyNames(configuration As String) As String()
        Dim h = PropertyHolder(configuration, False)
        If h Is Nothing Then Return New String() {}
        Return h.Elements("Property").Select(Function(e) CStr(e.Attribute("name"))).ToArray()
    End Function

    Public Function FindProperty(configuration As String, name As String) As XElement
        Dim h = PropertyHolder(configuration, False)
        If h Is Nothing Then Return Nothing
        Return h.Elements("Property").FirstOrDefault(Function(e) String.Equals(CStr(e.Attribute("name")), name, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function PropertyValue(configuration As String, name As String) As String
        Dim p = FindProperty(configuration, name)
        Return If(p Is Nothing, "", If(CStr(p.Attribute("value")), ""))
    End Function

    ''' <summary>The value with $PRP:"name" links to other properties of the same holder (then of
    ''' the file) replaced by their values.</summary>
    Public Function ResolvedValue(configuration As String, name As String) As String
        Dim v = PropertyValue(configuration, name)
        Return System.Text.RegularExpressions.Regex.Replace(v, "\$PRP:""([^""]*)""",
            Function(m)
                Dim r = PropertyValue(configuration, m.Groups(1).Value)
                If r = "" AndAlso configuration <> "" Then r = PropertyValue("", m.Groups(1).Value)
                Return r
            End Function)
    End Function

    Public Function PropertyType(configuration As String, name As String) As String
        Dim p = FindProperty(configuration, name)
        Return If(p Is Nothing, "", If(CStr(p.Attribute("type")), "text"))
    End Function

    ''' <summary>Adds a property; False when it already exists.</summary>
    Public Function AddProperty(configuration As String, name As String, type As String, value As String) As Boolean
        If String.IsNullOrEmpty(name) OrElse FindProperty(configuration, name) IsNot Nothing Then Return False
        PropertyHolder(configuration, True).Add(New XElement("Property", New XAttribute("name", name),
            New XAttribute("type", If(type, "text")), New XAttribute("value", If(value, ""))))
        Return True
    End Function

    ''' <summary>Sets an existing property; False when it does not exist.</summary>
    Public Function SetProperty(configuration As String, name As String, value As String) As Boolean
        Dim p = FindProperty(configuration, name)
        If p Is Nothing Then Return False
        p.SetAttributeValue("value", If(value, ""))
        Return True
    End Function

    Public Function DeleteProperty(configuration As String, name As String) As Boolean
        Dim p = FindProperty(configuration, name)
        If p Is Nothing Then Return False
        p.Remove()
        Return True
    End Function

    ' ---- configurations ----
    Public Function ConfigurationNames() As String()
        Return Root.Elements("Configuration").Select(Function(e) CStr(e.Attribute("name"))).ToArray()
    End Function

    Public Function FindConfiguration(name As String) As XElement
        Return Root.Elements("Configuration").FirstOrDefault(Function(e) String.Equals(CStr(e.Attribute("name")), name, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function AddConfiguration(name As String) As XElement
        Dim c = New XElement("Configuration", New XAttribute("name", name))
        Root.Add(c)
        Return c
    End Function

    Public Property ActiveConfigurationName As String
        Get
            Dim a = Root.Elements("Configuration").FirstOrDefault(Function(e) CStr(e.Attribute("active")) = "true")
            If a Is Nothing Then a = Root.Elements("Configuration").FirstOrDefault()
            Return If(a Is Nothing, "", CStr(a.Attribute("name")))
        End Get
        Set(value As String)
            If FindConfiguration(value) Is Nothing Then Return
            For Each c In Root.Elements("Configuration")
                c.SetAttributeValue("active", If(String.Equals(CStr(c.Attribute("name")), value, StringComparison.OrdinalIgnoreCase), "true", Nothing))
            Next
        End Set
    End Property

    ' ---- references ----
    ''' <summary>Full paths of the referenced documents; a relative path is taken from this
    ''' document's folder, written with the separator of this document's path.</summary>
    Public Function References() As String()
        Return Root.Elements("Reference").Select(Function(e) FullReference(CStr(e.Attribute("path")))).ToArray()
    End Function

    Public Function FullReference(reference As String) As String
        If String.IsNullOrEmpty(reference) Then Return ""
        If reference.StartsWith("/") OrElse reference.StartsWith("\") OrElse reference.Contains(":") Then Return reference
        Dim dir = Folder(Path)
        If dir = "" Then Return reference
        Dim separator = If(Path.Contains("\"), "\", "/")
        Return dir & separator & reference.Replace(If(separator = "\", "/", "\"), separator)
    End Function

    ''' <summary>Points the references whose file name or path is oldReference at newReference.</summary>
    Public Function ReplaceReference(oldReference As String, newReference As String) As Boolean
        Dim done = False
        For Each r In Root.Elements("Reference")
            Dim p = CStr(r.Attribute("path"))
            If String.Equals(p, oldReference, StringComparison.OrdinalIgnoreCase) OrElse
               String.Equals(FullReference(p), oldReference, StringComparison.OrdinalIgnoreCase) OrElse
               String.Equals(FileNameOf(p), FileNameOf(oldReference), StringComparison.OrdinalIgnoreCase) Then
                r.SetAttributeValue("path", newReference)
                done = True
            End If
        Next
        Return done
    End Function

    ''' <summary>Referenced documents, and with traverse theirs too, each once.</summary>
    Public Function AllReferences(traverse As Boolean) As List(Of String)
        Dim result As New List(Of String)
        Collect(Me, traverse, result)
        Return result
    End Function

    Private Shared Sub Collect(doc As CadDocumentFile, traverse As Boolean, result As List(Of String))
        For Each r In doc.References()
            If result.Contains(r, StringComparer.OrdinalIgnoreCase) Then Continue For
            result.Add(r)
            If traverse Then
                Dim child = Load(r)
                If child IsNot Nothing Then Collect(child, True, result)
            End If
        Next
    End Sub

    ' ---- features ----
    Public Function Features() As List(Of XElement)
        Return Root.Elements("Feature").ToList()
    End Function

    ' ---- drawing sheets ----
    Public Function Sheets() As List(Of XElement)
        Return Root.Elements("Sheet").ToList()
    End Function

    Public Function SheetNames() As String()
        Return Sheets().Select(Function(s) CStr(s.Attribute("name"))).ToArray()
    End Function

    Public Function FindSheet(name As String) As XElement
        Return Root.Elements("Sheet").FirstOrDefault(Function(e) String.Equals(CStr(e.Attribute("name")), name, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Property ActiveSheetName As String
        Get
            Dim a = Root.Elements("Sheet").FirstOrDefault(Function(e) CStr(e.Attribute("active")) = "true")
            If a Is Nothing Then a = Root.Elements("Sheet").FirstOrDefault()
            Return If(a Is Nothing, "", CStr(a.Attribute("name")))
        End Get
        Set(value As String)
            For Each s In Root.Elements("Sheet")
                s.SetAttributeValue("active", If(String.Equals(CStr(s.Attribute("name")), value, StringComparison.OrdinalIgnoreCase), "true", Nothing))
            Next
        End Set
    End Property

    Public Shared Function Number(e As XElement, attribute As String, Optional defaultValue As Double = 0) As Double
        Dim a = e?.Attribute(attribute)
        If a Is Nothing Then Return defaultValue
        Return Double.Parse(a.Value, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Table rows of a sheet's table element, as text cells.</summary>
    Public Shared Function TableCells(table As XElement) As List(Of String())
        Return table.Elements("Row").Select(Function(r) r.Elements("Cell").Select(Function(c) c.Value).ToArray()).ToList()
    End Function

End Class

' Stand-in for the 2D CAD program (a host program that can't be had here): opens a .dwg/.dxf
' stand-in document (a small XML text file, see CadDocumentFile.vb), selects and recolours its
' entities, inserts pictures, and exports sheets to PDF through PDFsharp. Only the members the
' project's code calls.
Imports System.Runtime.InteropServices
Imports System.Xml.Linq

Namespace DraftSight.Interop.dsAutomation

    Public Enum dsDocumentOpenOption_e
        dsDocumentOpen_Default
        dsDocumentOpen_ReadOnly
    End Enum

    Public Enum dsEncoding_e
        dsEncoding_Default
    End Enum

    Public Enum dsLanguage_e
        dsLanguage_English
        dsLanguage_French
        dsLanguage_German
        dsLanguage_Italian
        dsLanguage_Spanish
    End Enum

    Public Enum dsRebuildType_e
        dsRebuildType_ActiveViewport
        dsRebuildType_AllViewports
    End Enum

    Public Enum dsSelectionSetType_e
        dsSelectionSetType_Previous
        dsSelectionSetType_Current
    End Enum

    <ProgId("DraftSight.Application")>
    <ComVisible(True)>
    Public Class Application
        Private ReadOnly documents As New List(Of Document)

        Public Property Visible As Boolean

        ''' <summary>Major.minor version of this stand-in.</summary>
        Public Function GetVersion() As String
            ' A fixed text here, where DraftSight reports the version of the running program.
            Return "19.0"
        End Function

        Public Function GetLanguage() As dsLanguage_e
            ' Always English here, whatever language the program would report.
            Return dsLanguage_e.dsLanguage_English
        End Function

        Friend ReadOnly Property ActiveDocument As Document
            Get
                Return documents.LastOrDefault()
            End Get
        End Property

        ''' <summary>Opens a .dwg/.dxf document; Nothing when the file is missing or of another kind.</summary>
        Public Function OpenDocument2(FileName As String, Options As dsDocumentOpenOption_e, Encoding As dsEncoding_e) As Document
            Dim ext = IO.Path.GetExtension(If(FileName, "")).ToLowerInvariant()
            ' Options and Encoding are ignored, so a read-only open is not enforced, unlike
            ' DraftSight, which applies them.
            If ext <> ".dwg" AndAlso ext <> ".dxf" Then Return Nothing
            Dim file = CadDocumentFile.Load(FileName)
            If file Is Nothing Then Return Nothing
            Dim doc As New Document(Me, file)
            documents.Add(doc)
            Return doc
        End Function

        ''' <summary>Closes the document, saving it when asked.</summary>
        Public Sub CloseDocument(FileName As String, SaveChanges As Boolean)
            Dim doc = documents.FirstOrDefault(Function(d) String.Equals(d.File.Path, FileName, StringComparison.OrdinalIgnoreCase))
            If doc Is Nothing Then Return
            If SaveChanges Then doc.File.Save()
            documents.Remove(doc)
        End Sub

        ''' <summary>Runs a command on the active document: _SELECTALL selects the entities of the
        ''' active sheet; _EXPLODE, _U and the others change nothing in a stand-in drawing.</summary>
        Public Function RunCommand(Command As String, EchoOn As Boolean) As Boolean
            Dim doc = ActiveDocument
            If doc Is Nothing Then Return False
            If String.Equals(Command, "_SELECTALL", StringComparison.OrdinalIgnoreCase) Then doc.Selection.SelectAll()
            Return True
        End Function

        Public Sub AbortRunningCommand()
        End Sub

        Public Sub ExitApplication()
            ' Only forgets the open documents without saving them, whereas DraftSight closes the
            ' program.
            documents.Clear()
        End Sub
    End Class

    Public Interface ISheet
        ReadOnly Property Name As String
        ReadOnly Property IsActive As Boolean
        Sub Activate()
    End Interface

    ''' <summary>A sheet of the drawing; "Model" is the model space, before the sheets.</summary>
    Public Class Sheet
        Implements ISheet
        Private ReadOnly doc As Document
        Friend ReadOnly Element As XElement

        Friend Sub New(doc As Document, element As XElement)
            Me.doc = doc
            Me.Element = element
        End Sub

        Public ReadOnly Property Name As String Implements ISheet.Name
            Get
                Return CStr(Element.Attribute("name"))
            End Get
        End Property

        Public ReadOnly Property IsActive As Boolean Implements ISheet.IsActive
            Get
                Return String.Equals(doc.ActiveSheetName, Name, StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        Public Sub Activate() Implements ISheet.Activate
            doc.ActiveSheetName = Name
        End Sub
    End Class

    Public Class Document
        Friend ReadOnly App As Application
        Friend ReadOnly File As CadDocumentFile
        Friend ReadOnly Selection As SelectionManager
        Private ReadOnly model As XElement

        Friend Sub New(app As Application, file As CadDocumentFile)
            Me.App = app
            Me.File = file
            model = file.Root.Elements("Model").FirstOrDefault()
            If model Is Nothing Then model = New XElement("Model", New XAttribute("name", "Model")) : file.Root.AddFirst(model)
            Selection = New SelectionManager(Me)
        End Sub

        Friend Property ActiveSheetName As String
            Get
                Dim a = File.ActiveSheetName
                Return If(a = "", "Model", a)
            End Get
            Set(value As String)
                File.ActiveSheetName = If(String.Equals(value, "Model", StringComparison.OrdinalIgnoreCase), "", value)
            End Set
        End Property

        Friend Function SheetElements() As List(Of XElement)
            Dim all As New List(Of XElement) From {model}
            all.AddRange(File.Sheets())
            Return all
        End Function

        Friend Function ActiveSheetElement() As XElement
            Return SheetElements().First(Function(s) String.Equals(CStr(s.Attribute("name")), ActiveSheetName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function GetSheets() As Object
            Return SheetElements().Select(Function(s) CObj(New Sheet(Me, s))).ToArray()
        End Function

        Public Function GetDocumentExporter() As DocumentExporter
            Return New DocumentExporter(Me)
        End Function

        Public Function GetSelectionManager() As SelectionManager
            Return Selection
        End Function

        Public Function GetModel() As Model
            Return New Model(Me)
        End Function

        ''' <summary>
        ''' Does nothing in this stub, whereas DraftSight regenerates the drawing's viewports.
        ''' </summary>
        Public Sub Rebuild(Type As dsRebuildType_e)
        End Sub
    End Class

    Public Class SelectionManager
        Private ReadOnly doc As Document
        Private selected As New List(Of Entity)

        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub

        Friend Sub SelectAll()
            selected = doc.ActiveSheetElement().Elements("Entity").Select(Function(e) New Entity(e)).ToList()
        End Sub

        ''' <summary>The selected entities, their types in ObjectTypes; Nothing when none.</summary>
        Public Function GetSelectedObjects(SetType As dsSelectionSetType_e, ByRef ObjectTypes As dsObjectType_e()) As Object
            ObjectTypes = selected.Select(Function(e) e.Type).ToArray()
            If selected.Count = 0 Then Return Nothing
            Return selected.Cast(Of Object)().ToArray()
        End Function
    End Class

    Public Class Model
        Private ReadOnly doc As Document

        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub

        Public Function GetSketchManager() As SketchManager
            Return New SketchManager(doc)
        End Function
    End Class

    Public Class SketchManager
        Private ReadOnly doc As Document

        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub

        ''' <summary>Places the picture on the active sheet; Nothing when the file is missing.</summary>
        Public Function InsertPicture(FileName As String, X As Double, Y As Double, Z As Double, Scale As Double, Rotation As Double) As ReferenceImage
            If Not IO.File.Exists(FileName) Then Return Nothing
            Dim e = New XElement("Image", New XAttribute("path", FileName), New XAttribute("x", X), New XAttribute("y", Y),
                                 New XAttribute("scale", Scale), New XAttribute("rotation", Rotation))
            doc.ActiveSheetElement().Add(e)
            Return New ReferenceImage(e)
        End Function
    End Class

    Public Class ReferenceImage
        Private ReadOnly element As XElement

        Friend Sub New(element As XElement)
            Me.element = element
        End Sub

        Private Property Flag(name As String) As Boolean
            Get
                Return CStr(element.Attribute(name)) = "true"
            End Get
            Set(value As Boolean)
                element.SetAttributeValue(name, If(value, "true", "false"))
            End Set
        End Property

        Public Property ShowImage As Boolean
            Get
                Return Flag("show")
            End Get
            Set(value As Boolean)
                Flag("show") = value
            End Set
        End Property

        Public Property Transparency As Boolean
            Get
                Return Flag("transparent")
            End Get
            Set(value As Boolean)
                Flag("transparent") = value
            End Set
        End Property

        Public Property ShowClipped As Boolean
            Get
                Return Flag("clipped")
            End Get
            Set(value As Boolean)
                Flag("clipped") = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Flag("visible")
            End Get
            Set(value As Boolean)
                Flag("visible") = value
            End Set
        End Property
    End Class

    Public Class ExportSettings
        Private paper As String = ""
        Public Property Sheets As Object
        Public Property PrintStyleTable As String
        Public Property EnableCustomBitmapResolution As Boolean
        Public Property CustomBitmapResolution As Integer
        Public Property EnableLayersInPDFFile As Boolean
        Friend Margins As Double() = {0, 0, 0, 0}

        Friend Shared ReadOnly Sizes As String() = BuildSizes()

        Private Shared Function BuildSizes() As String()
            Dim iso = {Tuple.Create("A0", 1189, 841), Tuple.Create("A1", 841, 594), Tuple.Create("A2", 594, 420), Tuple.Create("A3", 420, 297), Tuple.Create("A4", 297, 210)}
            Dim names As New List(Of String)
            For Each s In iso
                For Each expand In {"", "expand_"}
                    names.Add(String.Format("ISO_{0}{1}_({2}.00_x_{3}.00_MM)", expand, s.Item1, s.Item2, s.Item3))
                    names.Add(String.Format("ISO_{0}{1}_({3}.00_x_{2}.00_MM)", expand, s.Item1, s.Item2, s.Item3))
                Next
            Next
            Return names.ToArray()
        End Function

        ''' <summary>One of the available paper sizes; another name leaves the size unchanged.</summary>
        Public Property PaperSize As String
            Get
                Return paper
            End Get
            Set(value As String)
                If Sizes.Contains(value) Then paper = value
            End Set
        End Property

        Public Sub GetAvailablePaperSizes(ByRef PaperSizes As Object)
            PaperSizes = Sizes.Clone()
        End Sub

        Public Sub SetPrintMargins(Top As Double, Bottom As Double, Left As Double, Right As Double)
            Margins = {Top, Bottom, Left, Right}
        End Sub

        ''' <summary>Width and height in millimetres of the chosen paper size (0 when none).</summary>
        Friend Function PaperMillimetres() As Double()
            Dim m = Text.RegularExpressions.Regex.Match(paper, "\(([\d.]+)_x_([\d.]+)_MM\)")
            If Not m.Success Then Return {0, 0}
            Return {Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), Double.Parse(m.Groups(2).Value, Globalization.CultureInfo.InvariantCulture)}
        End Function
    End Class

    Public Class DocumentExporter
        Private ReadOnly doc As Document

        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub

        Public Function CreateExportSettings() As ExportSettings
            Return New ExportSettings()
        End Function

        ''' <summary>Writes the named sheets as pages of one PDF of Width x Height millimetres.</summary>
        Public Sub ExportToPdf(FileName As String, Sheets As Object, Width As Double, Height As Double, ByRef Result As Boolean)
            Result = Export(FileName, Sheets, Width, Height)
        End Sub

        Public Function ExportToPdf2(FileName As String, Settings As ExportSettings) As Boolean
            ' Only the sheets and the paper size reach the PDF here. Margins, print style table,
            ' bitmap resolution and layer settings are ignored, unlike DraftSight, which applies
            ' them.
            Dim size = Settings.PaperMillimetres()
            Return Export(FileName, Settings.Sheets, size(0), size(1))
        End Function

        Private Function Export(fileName As String, sheets As Object, width As Double, height As Double) As Boolean
            Dim names = If(TryCast(sheets, IEnumerable), New String() {}).Cast(Of Object)().Select(Function(o) CStr(o)).ToList()
            Dim known = doc.SheetElements().Select(Function(s) CStr(s.Attribute("name"))).ToList()
            If names.Count = 0 OrElse names.Any(Function(n) Not known.Contains(n, StringComparer.OrdinalIgnoreCase)) Then Return False
            Dim notes = doc.SheetElements().Where(Function(s) names.Contains(CStr(s.Attribute("name")), StringComparer.OrdinalIgnoreCase)) _
                           .SelectMany(Function(s) s.Elements("Entity")).Select(Function(e) CStr(e.Attribute("text"))).Where(Function(t) Not String.IsNullOrEmpty(t))
            Try
                CadPdf.WritePages(fileName, CadDocumentFile.FileNameOf(doc.File.Path), names, width, height, notes.ToList())
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

End Namespace

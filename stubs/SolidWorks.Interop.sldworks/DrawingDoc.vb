' Stand-in for the CAD program's drawing objects: sheets (name, format, paper size), their views,
' tables and revision table, all kept in the drawing's XML text file (see CadDocumentFile.vb).
Imports System.Xml.Linq
Imports SolidWorks.Interop.swconst

Namespace SolidWorks.Interop.sldworks

    Public Class DrawingDoc
        Inherits ModelDoc2

        Friend Function SheetAt(e As XElement) As Sheet
            Return If(e Is Nothing, Nothing, New Sheet(Me, e))
        End Function

        Public Function GetSheetCount() As Integer
            Return File.Sheets().Count
        End Function

        Public Function GetSheetNames() As Object
            Return File.SheetNames()
        End Function

        Public Function GetCurrentSheet() As Object
            Return SheetAt(File.FindSheet(File.ActiveSheetName))
        End Function

        Public Function ActivateSheet(Name As String) As Boolean
            If File.FindSheet(Name) Is Nothing Then Return False
            File.ActiveSheetName = Name
            Return True
        End Function

        Public Sub SheetNext()
            Move(1)
        End Sub

        Public Sub SheetPrevious()
            Move(-1)
        End Sub

        Private Sub Move(delta As Integer)
            Dim all = File.Sheets()
            If all.Count = 0 Then Return
            Dim i = all.FindIndex(Function(s) String.Equals(CStr(s.Attribute("name")), File.ActiveSheetName, StringComparison.OrdinalIgnoreCase))
            ' The first and the last sheet are ends: the move stops there.
            File.ActiveSheetName = CStr(all(Math.Max(0, Math.Min(all.Count - 1, i + delta))).Attribute("name"))
        End Sub

        ''' <summary>The active sheet's own view; the sheet's drawing views follow it.</summary>
        Public Function GetFirstView() As Object
            Dim s = File.FindSheet(File.ActiveSheetName)
            If s Is Nothing Then Return Nothing
            Return New View(Me, s, Nothing)
        End Function

        ''' <summary>The last picked point {x, y, z} on the sheet, in metres.</summary>
        Public Function GetInsertionPoint() As Object
            Dim s = File.FindSheet(File.ActiveSheetName)
            Return New Double() {CadDocumentFile.Number(s, "pickX"), CadDocumentFile.Number(s, "pickY"), 0}
        End Function

        ''' <summary>Pastes the copied sheet before the selected (or active) sheet, under a new
        ''' unique name, and makes it the active sheet.</summary>
        Public Function PasteSheet(InsertOption As Integer, RenameOption As Integer) As Boolean
            Dim copied = TryCast(Clipboard, Sheet)
            If copied Is Nothing Then Return False
            Dim copy = New XElement(copied.Element)
            ' RenameOption is ignored here: the pasted sheet is always renamed with a "(n)" suffix
            ' (the first free "(2)", "(3)" and so on). SolidWorks uses this argument to choose how
            ' a name clash is handled.
            Dim baseName = CStr(copy.Attribute("name")), n = 2, name = baseName & "(2)"
            While File.FindSheet(name) IsNot Nothing
                n += 1 : name = baseName & "(" & n & ")"
            End While
            copy.SetAttributeValue("name", name)
            Dim selected = Selection.Items.OfType(Of Sheet)().FirstOrDefault()
            Dim before = If(selected IsNot Nothing AndAlso selected.Element.Parent IsNot Nothing, selected.Element, File.FindSheet(File.ActiveSheetName))
            If InsertOption = swInsertOptions_e.swInsertOption_BeforeSelectedSheet AndAlso before IsNot Nothing Then
                before.AddBeforeSelf(copy)
            Else
                File.Root.Add(copy)
            End If
            File.ActiveSheetName = name
            Return True
        End Function

    End Class

    Public Class Sheet
        Friend ReadOnly Drawing As DrawingDoc
        Friend ReadOnly Element As XElement

        Friend Sub New(drawing As DrawingDoc, element As XElement)
            Me.Drawing = drawing
            Me.Element = element
        End Sub

        Public Function GetName() As String
            Return CStr(Element.Attribute("name"))
        End Function

        Public Function SetName(Name As String) As Boolean
            Dim wasActive = String.Equals(Drawing.File.ActiveSheetName, GetName(), StringComparison.OrdinalIgnoreCase)
            Element.SetAttributeValue("name", Name)
            If wasActive Then Drawing.File.ActiveSheetName = Name
            Return True
        End Function

        ''' <summary>{paper size, template, scale numerator, scale denominator, first angle,
        ''' width, height} with width and height in metres.</summary>
        Public Function GetProperties() As Object
            Return New Double() {CadDocumentFile.Number(Element, "paper", swDwgPaperSizes_e.swDwgPaperA4size), 0,
                                 CadDocumentFile.Number(Element, "scale1", 1), CadDocumentFile.Number(Element, "scale2", 1),
                                 If(CStr(Element.Attribute("firstAngle")) = "true", 1, 0),
                                 CadDocumentFile.Number(Element, "width", 0.297), CadDocumentFile.Number(Element, "height", 0.21)}
        End Function

        Public Function GetTemplateName() As String
            Return If(CStr(Element.Attribute("format")), "")
        End Function

        Public ReadOnly Property RevisionTable As RevisionTableAnnotation
            Get
                Dim t = Element.Elements("Table").FirstOrDefault(Function(e) CStr(e.Attribute("type")) = "Revision")
                Return If(t Is Nothing, Nothing, New RevisionTableAnnotation(t))
            End Get
        End Property

        ''' <summary>Adds an empty revision table (zone, revision, description, date, approved)
        ''' to the sheet; Nothing when it already has one.</summary>
        Public Function InsertRevisionTable2(UseAnchorPoint As Boolean, X As Double, Y As Double, AnchorType As Integer,
                                             TableTemplate As String, Style As Integer, AutoUpdate As Boolean) As RevisionTableAnnotation
            If RevisionTable IsNot Nothing Then Return Nothing
            ' UseAnchorPoint, X, Y, AnchorType, Style and AutoUpdate are ignored in this stub, so
            ' the table has no position or anchor. SolidWorks places the table at the anchor point
            ' or at X, Y.
            Dim t = New XElement("Table", New XAttribute("type", "Revision"), New XAttribute("template", If(TableTemplate, "")),
                New XElement("Column", New XAttribute("type", 0)), New XElement("Column", New XAttribute("type", RevisionTableAnnotation.RevisionColumn)),
                New XElement("Column", New XAttribute("type", 0)), New XElement("Column", New XAttribute("type", 0)), New XElement("Column", New XAttribute("type", 0)),
                New XElement("Row", New XElement("Cell", "ZONE"), New XElement("Cell", "REV."), New XElement("Cell", "DESCRIPTION"),
                             New XElement("Cell", "DATE"), New XElement("Cell", "APPROVED")))
            Element.Add(t)
            Return New RevisionTableAnnotation(t)
        End Function
    End Class

    Public Class View
        Private ReadOnly drawing As DrawingDoc
        Private ReadOnly sheet As XElement
        Private ReadOnly element As XElement

        ''' <summary>element Nothing is the sheet's own view.</summary>
        Friend Sub New(drawing As DrawingDoc, sheet As XElement, element As XElement)
            Me.drawing = drawing
            Me.sheet = sheet
            Me.element = element
        End Sub

        Public Function GetNextView() As Object
            Dim views = sheet.Elements("View").ToList()
            Dim i = If(element Is Nothing, -1, views.IndexOf(element))
            If i + 1 >= views.Count Then Return Nothing
            Return New View(drawing, sheet, views(i + 1))
        End Function

        Public Function GetName2() As String
            Return If(element Is Nothing, CStr(sheet.Attribute("name")), CStr(element.Attribute("name")))
        End Function

        ''' <summary>{xmin, ymin, xmax, ymax} in metres.</summary>
        Public Function GetOutline() As Object
            Dim e = If(element, sheet)
            If element Is Nothing Then Return New Double() {0, 0, CadDocumentFile.Number(sheet, "width", 0.297), CadDocumentFile.Number(sheet, "height", 0.21)}
            Return New Double() {CadDocumentFile.Number(e, "x1"), CadDocumentFile.Number(e, "y1"), CadDocumentFile.Number(e, "x2"), CadDocumentFile.Number(e, "y2")}
        End Function

        Public Function GetReferencedModelName() As String
            If element Is Nothing Then Return ""
            Return drawing.File.FullReference(CStr(element.Attribute("document")))
        End Function

        Public ReadOnly Property ReferencedConfiguration As String
            Get
                Return If(CStr(element?.Attribute("configuration")), "")
            End Get
        End Property

        ''' <summary>The shown model when it is open in the application, else Nothing.</summary>
        Public ReadOnly Property ReferencedDocument As ModelDoc2
            Get
                Dim name = GetReferencedModelName()
                If name = "" Then Return Nothing
                Return drawing.App?.Find(name)
            End Get
        End Property

        ''' <summary>True when the shown model's file was written after the drawing's.</summary>
        Public Function IsModelOutOfDate() As Boolean
            Dim name = GetReferencedModelName()
            If name = "" OrElse Not IO.File.Exists(name) OrElse Not IO.File.Exists(drawing.File.Path) Then Return False
            Return IO.File.GetLastWriteTimeUtc(name) > IO.File.GetLastWriteTimeUtc(drawing.File.Path)
        End Function

        Private Function Setting(name As String) As Integer
            Return CInt(CadDocumentFile.Number(element, name))
        End Function

        Public Function GetDisplayMode2() As Integer
            Return Setting("displayMode")
        End Function

        Public Function GetFacettedHlrDisplay() As Boolean
            Return Setting("facetted") <> 0
        End Function

        Public Function GetDisplayEdgesInShadedMode() As Boolean
            Return Setting("shadedEdges") <> 0
        End Function

        ''' <summary>Sets the view's display mode, facetted hidden-line display and shaded edges.</summary>
        Public Function SetDisplayMode3(UseParent As Boolean, Mode As Integer, Facetted As Boolean, Edges As Boolean) As Boolean
            ' UseParent is ignored here, and the given mode is always written to this view. In
            ' SolidWorks, True makes the view take its display style from its parent view.
            If element Is Nothing Then Return False
            element.SetAttributeValue("displayMode", Mode)
            element.SetAttributeValue("facetted", If(Facetted, 1, 0))
            element.SetAttributeValue("shadedEdges", If(Edges, 1, 0))
            Return True
        End Function

        ''' <summary>Tables placed in this view (the sheet's own view holds the sheet's tables);
        ''' Nothing when there are none.</summary>
        Public Function GetTableAnnotations() As Object
            Dim holder = If(element, sheet)
            Dim tables = holder.Elements("Table").Select(Function(t) If(CStr(t.Attribute("type")) = "Revision", New RevisionTableAnnotation(t), New TableAnnotation(t))).ToArray()
            If tables.Length = 0 Then Return Nothing
            Return tables
        End Function
    End Class

    Public Class TableAnnotation
        Friend ReadOnly Element As XElement

        Friend Sub New(element As XElement)
            Me.Element = element
        End Sub

        Protected Function Rows() As List(Of XElement)
            Return Element.Elements("Row").ToList()
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                Return Rows().Count
            End Get
        End Property

        Public ReadOnly Property ColumnCount As Integer
            Get
                Dim c = Element.Elements("Column").Count()
                If c = 0 AndAlso RowCount > 0 Then c = Rows().Max(Function(r) r.Elements("Cell").Count())
                Return c
            End Get
        End Property

        Public Property Anchored As Boolean
            Get
                Return CStr(Element.Attribute("anchored")) = "true"
            End Get
            Set(value As Boolean)
                Element.SetAttributeValue("anchored", If(value, "true", "false"))
            End Set
        End Property

        Public Property AnchorType As Integer
            Get
                Return CInt(CadDocumentFile.Number(Element, "anchorType"))
            End Get
            Set(value As Integer)
                Element.SetAttributeValue("anchorType", value)
            End Set
        End Property

        Public Function SetHeader(HeaderPosition As Integer, HeaderCount As Integer) As Boolean
            ' Only the header position is stored. HeaderCount, the number of header rows in
            ' SolidWorks, is ignored.
            Element.SetAttributeValue("header", HeaderPosition)
            Return True
        End Function

        Public Function GetColumnType(Index As Integer) As Integer
            Dim c = Element.Elements("Column").ElementAtOrDefault(Index)
            Return CInt(CadDocumentFile.Number(c, "type"))
        End Function

        Public Function GetColumnWidth(Index As Integer) As Double
            Return CadDocumentFile.Number(Element.Elements("Column").ElementAtOrDefault(Index), "width", 0.02)
        End Function

        Public Function GetRowHeight(Index As Integer) As Double
            Return CadDocumentFile.Number(Rows().ElementAtOrDefault(Index), "height", 0.005)
        End Function

        Public Function SetRowHeight(Index As Integer, Height As Double, Options As Integer) As Boolean
            Dim r = Rows().ElementAtOrDefault(Index)
            If r Is Nothing Then Return False
            r.SetAttributeValue("height", Height.ToString(Globalization.CultureInfo.InvariantCulture))
            Return True
        End Function

        Public Property Text(Row As Integer, Column As Integer) As String
            Get
                Dim r = Rows().ElementAtOrDefault(Row)
                Return If(r?.Elements("Cell").ElementAtOrDefault(Column)?.Value, "")
            End Get
            Set(value As String)
                Dim r = Rows().ElementAtOrDefault(Row)
                If r Is Nothing Then Return
                While r.Elements("Cell").Count() <= Column
                    r.Add(New XElement("Cell"))
                End While
                r.Elements("Cell").ElementAt(Column).Value = If(value, "")
            End Set
        End Property

        ''' <summary>Moves row Index to row Destination.</summary>
        Public Function MoveRow(Index As Integer, Where As Integer, Destination As Integer) As Boolean
            Dim all = Rows()
            ' Where is ignored in this stub. The row is taken out, then put before the row now at
            ' Destination, or after the last row when Destination is past the shortened list.
            ' SolidWorks uses Where to choose the insert position relative to Destination.
            If Index < 0 OrElse Index >= all.Count OrElse Destination < 0 OrElse Destination >= all.Count OrElse Index = Destination Then Return False
            Dim r = all(Index)
            r.Remove()
            all.RemoveAt(Index)
            If Destination >= all.Count Then all(all.Count - 1).AddAfterSelf(r) Else all(Destination).AddBeforeSelf(r)
            Return True
        End Function

        ''' <summary>Writes the table as text, one row a line, cells joined by Separator.</summary>
        Public Function SaveAsText(FileName As String, Separator As String) As Boolean
            IO.File.WriteAllLines(FileName, CadDocumentFile.TableCells(Element).Select(Function(c) String.Join(Separator, c)))
            Return True
        End Function
    End Class

    Public Class RevisionTableAnnotation
        Inherits TableAnnotation

        ''' <summary>Column type of the revision label.</summary>
        Friend Const RevisionColumn As Integer = 302

        Friend Sub New(element As XElement)
            MyBase.New(element)
        End Sub

        ''' <summary>Adds a row for a new revision labelled Label; returns its id.</summary>
        Public Function AddRevision(Label As String) As Integer
            Dim id = If(Rows().Any(Function(r) r.Attribute("id") IsNot Nothing), Rows().Max(Function(r) CInt(CadDocumentFile.Number(r, "id"))), 0) + 1
            Dim row = New XElement("Row", New XAttribute("id", id))
            For i = 0 To ColumnCount - 1
                row.Add(New XElement("Cell", If(GetColumnType(i) = RevisionColumn, Label, "")))
            Next
            Element.Add(row)
            Return id
        End Function

        Public Function GetRowNumberForId(Id As Integer) As Integer
            Return Rows().FindIndex(Function(r) CStr(r.Attribute("id")) = CStr(Id))
        End Function

        Public Function DeleteRevision(Id As Integer, UpdateRevision As Boolean) As Boolean
            Dim r = Rows().FirstOrDefault(Function(e) CStr(e.Attribute("id")) = CStr(Id))
            If r Is Nothing Then Return False
            r.Remove()
            Return True
        End Function
    End Class

    Public Class SelectionMgr
        Friend ReadOnly Items As New List(Of Object)

        Public Function GetSelectedObjectCount2(Mark As Integer) As Integer
            ' Mark is ignored, so every selected item is counted. In SolidWorks, -1 counts all
            ' selections and any other value counts only items selected with that mark.
            Return Items.Count
        End Function

        ''' <summary>1-based, as the callers count.</summary>
        Public Function GetSelectedObject6(Index As Integer, Mark As Integer) As Object
            ' Mark is ignored here as well: the item is picked by its position among all selected
            ' items, whatever its mark.
            If Index < 1 OrElse Index > Items.Count Then Return Nothing
            Return Items(Index - 1)
        End Function
    End Class

End Namespace

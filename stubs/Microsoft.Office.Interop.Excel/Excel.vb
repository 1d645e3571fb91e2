' Stand-in for the spreadsheet program's COM interop (Microsoft.Office.Interop.Excel). The program
' itself can't be had: Application is found by CreateObject("Excel.Application") through its ProgId,
' and its workbooks are real .xlsx files read and written through the EPPlus package (a workbook
' saved under an .xls name still holds .xlsx content). Export to PDF writes the used cells of the
' sheets as text pages. Only the members this project calls are here.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports OfficeOpenXml
Imports OfficeOpenXml.Style

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlFileFormat
        xlExcel5 = 39
        xlWorkbookNormal = -4143
        xlOpenXMLWorkbook = 51
        xlCSV = 6
    End Enum
    Public Enum XlSummaryRow
        xlSummaryAbove = 0
        xlSummaryBelow = 1
    End Enum
    Public Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum
    Public Enum Constants
        xlAutomatic = -4105
        xlNone = -4142
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
    End Enum
    Public Enum XlBorderWeight
        xlHairline = 1
        xlThin = 2
        xlMedium = -4138
        xlThick = 4
    End Enum
    Public Enum XlFixedFormatType
        xlTypePDF = 0
        xlTypeXPS = 1
    End Enum
    Public Enum XlFixedFormatQuality
        xlQualityStandard = 0
        xlQualityMinimum = 1
    End Enum
    Public Enum XlSheetVisibility
        xlSheetVisible = -1
        xlSheetHidden = 0
        xlSheetVeryHidden = 2
    End Enum

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub
        Public Property Visible As Boolean
        ''' <summary>
        ''' ScreenUpdating, Interactive and DisplayAlerts are only stored in this stub and nothing
        ''' reads them. No dialog is ever shown or suppressed, whereas in Excel these settings
        ''' change what the program shows and asks.
        ''' </summary>
        Public Property ScreenUpdating As Boolean = True
        Public Property Interactive As Boolean = True
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As Workbooks
        Public Property ActiveWorkbook As Workbook

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return ActiveWorkbook?.ActiveSheet
            End Get
        End Property

        ''' <summary>A range of the active sheet, by A1 address.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return ActiveSheet.Range(Cell1, Cell2)
            End Get
        End Property

        ''' <summary>Macros need the program's script engine, which is not here.</summary>
        Public Function Run(Macro As Object, ParamArray Args() As Object) As Object
            ' Run always throws in this stub, whereas Excel runs the named macro with the given
            ' arguments and returns its result.
            Throw New NotSupportedException("Macros can't be run: the spreadsheet program is not installed (" & CStr(Macro) & ").")
        End Function

        Public Sub Quit()
            ' Quit closes every workbook without saving or asking. Excel, with DisplayAlerts on,
            ' asks whether to save each changed workbook.
            Workbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly _app As Application
        Private ReadOnly _items As New List(Of Workbook)
        Friend Sub New(app As Application)
            _app = app
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                ' In this stub an unknown name makes First throw InvalidOperationException, and a
                ' number out of range throws ArgumentOutOfRangeException, where Excel raises a COM
                ' error.
                If TypeOf Index Is String Then Return _items.First(Function(w) String.Equals(w.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return _items(CInt(Index) - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function

        ''' <summary>A new workbook with one sheet; it becomes the active one.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            ' The Template argument is ignored, so the new workbook always has the single sheet
            ' Sheet1. Excel can base it on a template file or a sheet type, and otherwise uses the
            ' application's default number of sheets.
            Dim wb As New Workbook(_app, New ExcelPackage(), Nothing, False)
            wb.Package.Workbook.Worksheets.Add("Sheet1")
            Return Register(wb)
        End Function

        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing,
                             Optional IgnoreReadOnlyRecommended As Object = Nothing, Optional Origin As Object = Nothing, Optional Delimiter As Object = Nothing,
                             Optional Editable As Object = Nothing, Optional Notify As Object = Nothing, Optional Converter As Object = Nothing,
                             Optional AddToMru As Object = Nothing, Optional Local As Object = Nothing, Optional CorruptLoad As Object = Nothing) As Workbook
            ' Only Filename and ReadOnly are used; a password, format, delimiter or link option is
            ' ignored. The file must hold .xlsx content, while Excel also opens older binary and
            ' text formats.
            Dim package As New ExcelPackage()
            Using s As New FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                package.Load(s)
            End Using
            Dim ro As Boolean = [ReadOnly] IsNot Nothing AndAlso Not TypeOf [ReadOnly] Is System.Reflection.Missing AndAlso CBool([ReadOnly])
            Return Register(New Workbook(_app, package, Path.GetFullPath(Filename), ro))
        End Function

        Private Function Register(wb As Workbook) As Workbook
            _items.Add(wb)
            _app.ActiveWorkbook = wb
            Return wb
        End Function

        Friend Sub Remove(wb As Workbook)
            _items.Remove(wb)
            If _app.ActiveWorkbook Is wb Then _app.ActiveWorkbook = _items.LastOrDefault()
        End Sub

        ''' <summary>Closes every workbook without saving.</summary>
        Public Sub Close()
            For Each wb In _items.ToList()
                wb.Close(False)
            Next
        End Sub
    End Class

    Public Class _Workbook
        Private ReadOnly _app As Application
        Private _path As String
        Private ReadOnly _readOnly As Boolean
        Private ReadOnly _sheets As New Dictionary(Of ExcelWorksheet, Worksheet)
        Private _active As Worksheet
        Friend ReadOnly Property Package As ExcelPackage
        Friend SelectedSheets As List(Of Worksheet)

        Friend Sub New(app As Application, package As ExcelPackage, path As String, [readOnly] As Boolean)
            _app = app
            Me.Package = package
            _path = path
            _readOnly = [readOnly]
        End Sub

        Public ReadOnly Property Name As String
            Get
                ' An unsaved workbook is named just "Book" in this stub, while Excel numbers new
                ' workbooks ("Book1", "Book2").
                Return If(_path Is Nothing, "Book", IO.Path.GetFileName(_path))
            End Get
        End Property
        Public ReadOnly Property FullName As String
            Get
                Return If(_path, Name)
            End Get
        End Property
        Public Property UpdateRemoteReferences As Boolean

        Friend Function Wrap(ws As ExcelWorksheet) As Worksheet
            Dim w As Worksheet = Nothing
            If Not _sheets.TryGetValue(ws, w) Then
                w = New Worksheet(Me, ws)
                _sheets(ws) = w
            End If
            Return w
        End Function

        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me, Package.Workbook.Worksheets.Select(Function(ws) Wrap(ws)).ToList())
            End Get
        End Property
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return Sheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                If _active Is Nothing AndAlso Package.Workbook.Worksheets.Count > 0 Then _active = Wrap(Package.Workbook.Worksheets.First())
                Return _active
            End Get
        End Property
        Friend Sub Activate(ws As Worksheet)
            _active = ws
        End Sub

        Public ReadOnly Property CustomDocumentProperties As DocumentProperties
            Get
                ' Each read builds a new collection from the package's custom properties, with
                ' every value as its text. Adding or changing a property here never reaches the
                ' file, while Excel's collection is live and keeps each value's type.
                Dim props As New DocumentProperties()
                Dim custom = Package.Workbook.Properties.CustomPropertiesXml
                Dim ns As New Xml.XmlNamespaceManager(custom.NameTable)
                For Each node As Xml.XmlNode In custom.DocumentElement.ChildNodes
                    If node.Attributes?("name") IsNot Nothing Then props.Items.Add(New DocumentProperty(node.Attributes("name").Value, node.InnerText))
                Next
                Return props
            End Get
        End Property

        Public ReadOnly Property BuiltinDocumentProperties As DocumentProperties
            Get
                Dim p = Package.Workbook.Properties
                ' Only these eleven built-in properties are given, while Excel's collection holds
                ' more.
                Dim props As New DocumentProperties()
                props.Items.Add(New DocumentProperty("Title", p.Title))
                props.Items.Add(New DocumentProperty("Subject", p.Subject))
                props.Items.Add(New DocumentProperty("Author", p.Author))
                props.Items.Add(New DocumentProperty("Keywords", p.Keywords))
                props.Items.Add(New DocumentProperty("Comments", p.Comments))
                props.Items.Add(New DocumentProperty("Last Author", p.LastModifiedBy))
                props.Items.Add(New DocumentProperty("Category", p.Category))
                props.Items.Add(New DocumentProperty("Company", p.Company))
                props.Items.Add(New DocumentProperty("Manager", p.Manager))
                props.Items.Add(New DocumentProperty("Creation Date", p.Created))
                props.Items.Add(New DocumentProperty("Last Save Time", p.Modified))
                Return props
            End Get
        End Property

        Public Sub Save()
            If _path Is Nothing Then Throw New InvalidOperationException("The workbook has no file yet: use SaveAs.")
            If _readOnly Then Throw New IOException(Name & " is read-only.")
            SaveAs(_path)
        End Sub

        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing,
                          Optional AccessMode As Object = Nothing, Optional ConflictResolution As Object = Nothing, Optional AddToMru As Object = Nothing,
                          Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing, Optional Local As Object = Nothing)
            ' FileFormat, passwords and the other options are ignored. The bytes written are
            ' always an .xlsx package, whatever the extension of the name, while Excel writes the
            ' format that is asked for.
            Dim target As String = Path.GetFullPath(CStr(Filename))
            Dim bytes = Package.GetAsByteArray()
            ' GetAsByteArray leaves the package closed: it is read again from those bytes, before
            ' the write, so that a workbook whose save failed can still be saved elsewhere.
            Dim reopened As New ExcelPackage(New MemoryStream(bytes))
            Reload(reopened)
            File.WriteAllBytes(target, bytes)
            _path = target
        End Sub

        Private Sub Reload(package As ExcelPackage)
            Dim names = _sheets.ToDictionary(Function(k) k.Key.Name, Function(k) k.Value)
            Dim activeName = _active?.Name
            _Package = package
            _sheets.Clear()
            For Each ws In package.Workbook.Worksheets
                Dim w As Worksheet = Nothing
                If names.TryGetValue(ws.Name, w) Then
                    w.Sheet = ws
                    _sheets(ws) = w
                End If
            Next
            _active = If(activeName Is Nothing, Nothing, Wrap(package.Workbook.Worksheets(activeName)))
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            ' With SaveChanges omitted, the workbook closes without saving. Excel in that case
            ' asks the user when there are unsaved changes.
            If SaveChanges IsNot Nothing AndAlso Not TypeOf SaveChanges Is System.Reflection.Missing AndAlso CBool(SaveChanges) Then
                If Filename IsNot Nothing AndAlso Not TypeOf Filename Is System.Reflection.Missing Then SaveAs(Filename) Else Save()
            End If
            _app.Workbooks.Remove(CType(Me, Workbook))
        End Sub

        ''' <summary>Writes the selected sheets (all visible ones when none is selected) to a PDF.</summary>
        Public Sub ExportAsFixedFormat(Type As XlFixedFormatType, Optional Filename As Object = Nothing, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional OpenAfterPublish As Object = Nothing,
                                       Optional FixedFormatExtClassPtr As Object = Nothing)
            ' Type, Quality, the page range and print areas are ignored, and an XPS request gives
            ' the same output. The file holds each sheet's used cells as plain text lines, not the
            ' printed layout that Excel renders.
            Dim list = If(SelectedSheets, Sheets.Items.Where(Function(s) s.Visible <> XlSheetVisibility.xlSheetHidden).ToList())
            Worksheet.WritePdf(CStr(Filename), list)
        End Sub
    End Class

    Public Class Workbook
        Inherits _Workbook
        Friend Sub New(app As Application, package As ExcelPackage, path As String, [readOnly] As Boolean)
            MyBase.New(app, package, path, [readOnly])
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly _book As _Workbook
        Friend ReadOnly Items As List(Of Worksheet)
        Friend Sub New(book As _Workbook, items As List(Of Worksheet))
            _book = book
            Me.Items = items
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>A sheet by 1-based index or name; an array of names gives those sheets together.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                If TypeOf Index Is Array Then
                    Return New Sheets(_book, CType(Index, IEnumerable).Cast(Of Object)().Select(Function(i) CType(Item(i), Worksheet)).ToList())
                End If
                If TypeOf Index Is String Then
                    Dim w = Items.FirstOrDefault(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If w Is Nothing Then Throw New COMException("No sheet named " & CStr(Index) & ".")
                    Return w
                End If
                Return Items(CInt(Index) - 1)
            End Get
        End Property

        Public Function Add() As Worksheet
            Dim n = 1
            ' The new sheet takes the lowest free "SheetN" name and is added after the last sheet,
            ' while Excel inserts it before the active sheet.
            While Items.Any(Function(s) s.Name = "Sheet" & n)
                n += 1
            End While
            Dim w = _book.Wrap(_book.Package.Workbook.Worksheets.Add("Sheet" & n))
            _book.Activate(w)
            Return w
        End Function

        ''' <summary>Selects these sheets, for the workbook's export.</summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            ' Replace is ignored, so selecting always replaces the earlier selection; in Excel,
            ' Replace set to False extends it. Worksheet.Select behaves the same way.
            _book.SelectedSheets = Items.ToList()
            If Items.Count > 0 Then _book.Activate(Items(0))
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class Outline
        Private ReadOnly _sheet As Worksheet
        Friend Sub New(sheet As Worksheet)
            _sheet = sheet
        End Sub
        Public Property SummaryRow As XlSummaryRow
            Get
                Return If(_sheet.Sheet.OutLineSummaryBelow, XlSummaryRow.xlSummaryBelow, XlSummaryRow.xlSummaryAbove)
            End Get
            Set(value As XlSummaryRow)
                _sheet.Sheet.OutLineSummaryBelow = (value = XlSummaryRow.xlSummaryBelow)
            End Set
        End Property
    End Class

    Public Class Worksheet
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxColumns As Integer = 16384
        Private ReadOnly _book As _Workbook
        Friend Property Sheet As ExcelWorksheet

        Friend Sub New(book As _Workbook, sheet As ExcelWorksheet)
            _book = book
            Me.Sheet = sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.Name
            End Get
            Set(value As String)
                Sheet.Name = value
            End Set
        End Property

        Public Property Visible As XlSheetVisibility
            Get
                Select Case Sheet.Hidden
                    Case eWorkSheetHidden.Hidden : Return XlSheetVisibility.xlSheetHidden
                    Case eWorkSheetHidden.VeryHidden : Return XlSheetVisibility.xlSheetVeryHidden
                    Case Else : Return XlSheetVisibility.xlSheetVisible
                End Select
            End Get
            Set(value As XlSheetVisibility)
                Sheet.Hidden = If(value = XlSheetVisibility.xlSheetVisible, eWorkSheetHidden.Visible, If(value = XlSheetVisibility.xlSheetHidden, eWorkSheetHidden.Hidden, eWorkSheetHidden.VeryHidden))
            End Set
        End Property

        Public ReadOnly Property Outline As Outline
            Get
                Return New Outline(Me)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxColumns, RangeKind.Cells)
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxColumns, RangeKind.Rows)
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxColumns, RangeKind.Columns)
            End Get
        End Property

        ''' <summary>The cells from the first used one to the last, or A1 on an empty sheet.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim d = Sheet.Dimension
                If d Is Nothing Then Return New Range(Me, 1, 1, 1, 1, RangeKind.Cells)
                Return New Range(Me, d.Start.Row, d.Start.Column, d.End.Row, d.End.Column, RangeKind.Cells)
            End Get
        End Property

        ''' <summary>A range by address ("A1", "A1:C3") or between two cells or addresses.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a = ToRange(Cell1)
                If Cell2 Is Nothing OrElse TypeOf Cell2 Is System.Reflection.Missing Then Return a
                Dim b = ToRange(Cell2)
                Return New Range(Me, Math.Min(a.Row1, b.Row1), Math.Min(a.Col1, b.Col1), Math.Max(a.Row2, b.Row2), Math.Max(a.Col2, b.Col2), RangeKind.Cells)
            End Get
        End Property

        Private Function ToRange(cell As Object) As Range
            If TypeOf cell Is Range Then Return CType(cell, Range)
            Dim addr As New ExcelAddress(CStr(cell))
            Return New Range(Me, addr.Start.Row, addr.Start.Column, addr.End.Row, addr.End.Column, RangeKind.Cells)
        End Function

        Public Sub [Select](Optional Replace As Object = Nothing)
            _book.SelectedSheets = New List(Of Worksheet) From {Me}
            _book.Activate(Me)
        End Sub

        Public Sub Activate()
            _book.Activate(Me)
        End Sub

        Public Sub ExportAsFixedFormat(Type As XlFixedFormatType, Optional Filename As Object = Nothing, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional OpenAfterPublish As Object = Nothing,
                                       Optional FixedFormatExtClassPtr As Object = Nothing)
            WritePdf(CStr(Filename), New List(Of Worksheet) From {Me})
        End Sub

        ''' <summary>One page run per sheet: its used rows, cells shown as their text, tab-separated.</summary>
        Friend Shared Sub WritePdf(path As String, sheets As List(Of Worksheet))
            Dim pages As New List(Of IList(Of String))
            For Each s In sheets
                Dim lines As New List(Of String)
                Dim d = s.Sheet.Dimension
                If d IsNot Nothing Then
                    For r = d.Start.Row To d.End.Row
                        Dim row As Integer = r
                        lines.Add(String.Join(vbTab, Enumerable.Range(d.Start.Column, d.End.Column - d.Start.Column + 1).Select(Function(c) s.Sheet.Cells(row, c).Text)))
                    Next
                End If
                pages.Add(lines)
            Next
            PdfText.Write(path, pages)
        End Sub
    End Class

    Friend Enum RangeKind
        Cells
        Rows
        Columns
    End Enum

    Public Class Font
        Private ReadOnly _range As Range
        Friend Sub New(range As Range)
            _range = range
        End Sub
        Public Property Bold As Boolean
            Get
                Return _range.Cells0.Style.Font.Bold
            End Get
            Set(value As Boolean)
                _range.Cells0.Style.Font.Bold = value
            End Set
        End Property
        Public Property Italic As Boolean
            Get
                Return _range.Cells0.Style.Font.Italic
            End Get
            Set(value As Boolean)
                _range.Cells0.Style.Font.Italic = value
            End Set
        End Property
        Public Property Size As Single
            Get
                Return _range.Cells0.Style.Font.Size
            End Get
            Set(value As Single)
                _range.Cells0.Style.Font.Size = value
            End Set
        End Property
    End Class

    ''' <summary>One edge (or the inside lines) of a range's cells.</summary>
    Public Class Border
        Private ReadOnly _range As Range
        Private ReadOnly _index As XlBordersIndex
        Private _style As Object = XlLineStyle.xlContinuous
        Private _weight As XlBorderWeight = XlBorderWeight.xlThin
        Friend Sub New(range As Range, index As XlBordersIndex)
            _range = range
            _index = index
        End Sub
        Public Property LineStyle As Object
            Get
                ' LineStyle returns the value last set on this object, which is xlContinuous on a
                ' new one, not the style the cells have. Borders makes a new object on each
                ' access, so a fresh read always gives xlContinuous, while Excel reads the style
                ' from the cells.
                Return _style
            End Get
            Set(value As Object)
                _style = value
                Apply()
            End Set
        End Property
        Public Property Weight As Object
            Get
                Return _weight
            End Get
            Set(value As Object)
                _weight = CType(CInt(value), XlBorderWeight)
                Apply()
            End Set
        End Property
        ''' <summary>
        ''' ColorIndex is only stored and never applied to the cells, while Excel colours the
        ''' border.
        ''' </summary>
        Public Property ColorIndex As Object

        Private Sub Apply()
            Dim style As ExcelBorderStyle
            If CInt(_style) = Constants.xlNone Then
                style = ExcelBorderStyle.None
            ElseIf CInt(_style) = XlLineStyle.xlDash Then
                style = ExcelBorderStyle.Dashed
            ElseIf CInt(_style) = XlLineStyle.xlDot Then
                style = ExcelBorderStyle.Dotted
            ElseIf CInt(_style) = XlLineStyle.xlDouble Then
                style = ExcelBorderStyle.Double
            Else
                style = If(_weight = XlBorderWeight.xlMedium, ExcelBorderStyle.Medium, If(_weight = XlBorderWeight.xlThick, ExcelBorderStyle.Thick, If(_weight = XlBorderWeight.xlHairline, ExcelBorderStyle.Hair, ExcelBorderStyle.Thin)))
            End If
            Dim r = _range
            Dim ws = r.Sheet.Sheet
            Select Case _index
                Case XlBordersIndex.xlEdgeLeft : ws.Cells(r.Row1, r.Col1, r.Row2, r.Col1).Style.Border.Left.Style = style
                Case XlBordersIndex.xlEdgeRight : ws.Cells(r.Row1, r.Col2, r.Row2, r.Col2).Style.Border.Right.Style = style
                Case XlBordersIndex.xlEdgeTop : ws.Cells(r.Row1, r.Col1, r.Row1, r.Col2).Style.Border.Top.Style = style
                Case XlBordersIndex.xlEdgeBottom : ws.Cells(r.Row2, r.Col1, r.Row2, r.Col2).Style.Border.Bottom.Style = style
                Case XlBordersIndex.xlInsideVertical
                    If r.Col2 > r.Col1 Then ws.Cells(r.Row1, r.Col1 + 1, r.Row2, r.Col2).Style.Border.Left.Style = style
                Case XlBordersIndex.xlInsideHorizontal
                    If r.Row2 > r.Row1 Then ws.Cells(r.Row1 + 1, r.Col1, r.Row2, r.Col2).Style.Border.Top.Style = style
                Case XlBordersIndex.xlDiagonalUp
                    ws.Cells(r.Row1, r.Col1, r.Row2, r.Col2).Style.Border.DiagonalUp = (style <> ExcelBorderStyle.None)
                Case XlBordersIndex.xlDiagonalDown
                    ws.Cells(r.Row1, r.Col1, r.Row2, r.Col2).Style.Border.DiagonalDown = (style <> ExcelBorderStyle.None)
            End Select
        End Sub
    End Class

    Public Class Borders
        Private ReadOnly _range As Range
        Friend Sub New(range As Range)
            _range = range
        End Sub
        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Return New Border(_range, Index)
            End Get
        End Property
    End Class

    ''' <summary>A block of cells (or whole rows or columns) of a sheet, 1-based.</summary>
    Public Class Range
        Implements IEnumerable
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer
        Private ReadOnly _kind As RangeKind

        Friend Sub New(sheet As Worksheet, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, kind As RangeKind)
            Me.Sheet = sheet
            Me.Row1 = row1 : Me.Col1 = col1 : Me.Row2 = row2 : Me.Col2 = col2
            _kind = kind
        End Sub

        ''' <summary>The cells, cut to the used part of the sheet where the range is whole rows or columns.</summary>
        Friend ReadOnly Property Cells0 As ExcelRange
            Get
                Dim d = Sheet.Sheet.Dimension
                Dim r2 = Row2, c2 = Col2
                If r2 = Worksheet.MaxRows Then r2 = Math.Max(Row1, If(d Is Nothing, Row1, d.End.Row))
                If c2 = Worksheet.MaxColumns Then c2 = Math.Max(Col1, If(d Is Nothing, Col1, d.End.Column))
                Return Sheet.Sheet.Cells(Row1, Col1, r2, c2)
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return Row1
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Return Col1
            End Get
        End Property

        ''' <summary>A cell relative to the range's top left; on whole rows (columns), a row (column)
        ''' by number or a "3:5" span.</summary>
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Dim noColumn = ColumnIndex Is Nothing OrElse TypeOf ColumnIndex Is System.Reflection.Missing
                If _kind = RangeKind.Rows AndAlso noColumn Then
                    Dim a = Span(RowIndex)
                    Return New Range(Sheet, Row1 + a.Item1 - 1, Col1, Row1 + a.Item2 - 1, Col2, RangeKind.Rows)
                End If
                If _kind = RangeKind.Columns AndAlso noColumn Then
                    Dim a = Span(RowIndex)
                    Return New Range(Sheet, Row1, Col1 + a.Item1 - 1, Row2, Col1 + a.Item2 - 1, RangeKind.Columns)
                End If
                If noColumn Then
                    Dim n = CInt(RowIndex) - 1, width = Col2 - Col1 + 1
                    Return New Range(Sheet, Row1 + n \ width, Col1 + n Mod width, Row1 + n \ width, Col1 + n Mod width, RangeKind.Cells)
                End If
                Dim r = Row1 + CInt(RowIndex) - 1, c = Col1 + CInt(ColumnIndex) - 1
                Return New Range(Sheet, r, c, r, c, RangeKind.Cells)
            End Get
            Set(value As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Private Shared Function Span(index As Object) As Tuple(Of Integer, Integer)
            Dim s = CStr(index)
            If s.Contains(":") Then
                Dim parts = s.Split(":"c)
                Return Tuple.Create(CInt(parts(0)), CInt(parts(1)))
            End If
            Return Tuple.Create(CInt(index), CInt(index))
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Select Case _kind
                    Case RangeKind.Rows : Return Row2 - Row1 + 1
                    Case RangeKind.Columns : Return Col2 - Col1 + 1
                    Case Else : Return (Row2 - Row1 + 1) * (Col2 - Col1 + 1)
                End Select
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Sheet, Row1, Col1, Row2, Col2, RangeKind.Rows)
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet, Row1, Col1, Row2, Col2, RangeKind.Columns)
            End Get
        End Property
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Sheet, Row1, Col1, Row2, Col2, RangeKind.Cells)
            End Get
        End Property
        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(Sheet, 1, Col1, Worksheet.MaxRows, Col2, RangeKind.Columns)
            End Get
        End Property
        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(Sheet, Row1, 1, Row2, Worksheet.MaxColumns, RangeKind.Rows)
            End Get
        End Property

        ''' <summary>One cell's value; for several, a 1-based two-dimensional array. Setting it from
        ''' such an array fills the cells it covers; any other value goes in every cell.</summary>
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                If Row1 = Row2 AndAlso Col1 = Col2 Then Return Sheet.Sheet.Cells(Row1, Col1).Value
                ' For whole rows or columns the array is cut to the used part of the sheet, while
                ' Excel returns an array the size of the full range.
                Dim c = Cells0
                Dim rows = c.End.Row - c.Start.Row + 1, cols = c.End.Column - c.Start.Column + 1
                Dim result = Array.CreateInstance(GetType(Object), New Integer() {rows, cols}, New Integer() {1, 1})
                For r = 1 To rows
                    For k = 1 To cols
                        result.SetValue(Sheet.Sheet.Cells(c.Start.Row + r - 1, c.Start.Column + k - 1).Value, r, k)
                    Next
                Next
                Return result
            End Get
            Set(value As Object)
                Dim arr = TryCast(value, Array)
                If arr IsNot Nothing AndAlso arr.Rank = 2 Then
                    Dim rows = Math.Min(arr.GetLength(0), Row2 - Row1 + 1), cols = Math.Min(arr.GetLength(1), Col2 - Col1 + 1)
                    For r = 0 To rows - 1
                        For k = 0 To cols - 1
                            SetCell(Row1 + r, Col1 + k, arr.GetValue(arr.GetLowerBound(0) + r, arr.GetLowerBound(1) + k))
                        Next
                    Next
                Else
                    Dim c = Cells0
                    For r = c.Start.Row To c.End.Row
                        For k = c.Start.Column To c.End.Column
                            SetCell(r, k, value)
                        Next
                    Next
                End If
            End Set
        End Property

        Private Sub SetCell(row As Integer, col As Integer, value As Object)
            Dim cell = Sheet.Sheet.Cells(row, col)
            Dim f = FormulaIn(value)
            If f IsNot Nothing Then
                cell.Formula = f
            Else
                cell.Value = value
            End If
        End Sub

        ''' <summary>The formula that a value written to a cell stands for ("=" and more), else Nothing.</summary>
        Private Shared Function FormulaIn(value As Object) As String
            Dim s = TryCast(value, String)
            If s IsNot Nothing AndAlso s.StartsWith("=") AndAlso s.Length > 1 Then Return s.Substring(1)
            Return Nothing
        End Function

        Public Property Value2 As Object
            Get
                Dim v = Value
                If TypeOf v Is Date Then Return CDate(v).ToOADate()
                Return v
            End Get
            Set(value As Object)
                Me.Value = value
            End Set
        End Property

        Public ReadOnly Property Text As Object
            Get
                Return Sheet.Sheet.Cells(Row1, Col1).Text
            End Get
        End Property

        Public Property Formula As Object
            Get
                Dim c = Sheet.Sheet.Cells(Row1, Col1)
                Return If(String.IsNullOrEmpty(c.Formula), c.Value, "=" & c.Formula)
            End Get
            Set(value As Object)
                Me.Value = value
            End Set
        End Property

        Public Property FormulaR1C1 As Object
            Get
                Dim c = Sheet.Sheet.Cells(Row1, Col1)
                Return If(String.IsNullOrEmpty(c.FormulaR1C1), c.Value, "=" & c.FormulaR1C1)
            End Get
            Set(value As Object)
                Dim f = FormulaIn(value)
                If f IsNot Nothing Then
                    Cells0.FormulaR1C1 = f
                Else
                    Me.Value = value
                End If
            End Set
        End Property

        Public Property NumberFormat As Object
            Get
                Return Sheet.Sheet.Cells(Row1, Col1).Style.Numberformat.Format
            End Get
            Set(value As Object)
                Cells0.Style.Numberformat.Format = CStr(value)
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        ''' <summary>Sizes the columns (rows) to their used cells' content.</summary>
        Public Function AutoFit() As Object
            ' For rows, AutoFit only clears the custom height of each used row and leaves the
            ' height to be worked out when the file is opened. Excel measures the content and sets
            ' the height at once.
            If _kind = RangeKind.Rows Then
                For r = Row1 To Math.Min(Row2, If(Sheet.Sheet.Dimension?.End.Row, Row1))
                    Sheet.Sheet.Row(r).CustomHeight = False
                Next
            Else
                Cells0.AutoFitColumns()
            End If
            Return True
        End Function

        ''' <summary>Adds one outline level to the rows (columns) of the range.</summary>
        Public Function Group(Optional Start As Object = Nothing, Optional [End] As Object = Nothing, Optional By As Object = Nothing, Optional Periods As Object = Nothing) As Object
            If _kind = RangeKind.Columns Then
                For c = Col1 To Col2
                    Sheet.Sheet.Column(c).OutlineLevel += 1
                Next
            Else
                For r = Row1 To Row2
                    Sheet.Sheet.Row(r).OutlineLevel += 1
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' Enumeration always yields single cells, even for a range taken from Rows or Columns,
        ''' where Excel yields one range per row or column. Whole rows or columns are also cut to
        ''' the used part of the sheet.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim c = Cells0
            Dim list As New List(Of Range)
            For r = c.Start.Row To c.End.Row
                For k = c.Start.Column To c.End.Column
                    list.Add(New Range(Sheet, r, k, r, k, RangeKind.Cells))
                Next
            Next
            Return list.GetEnumerator()
        End Function
    End Class
End Namespace

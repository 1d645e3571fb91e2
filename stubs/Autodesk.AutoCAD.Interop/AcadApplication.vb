' Stand-in for the 2D CAD program AutoCAD (a host program that can't be had here): opens a
' .dwg/.dxf stand-in document (a small XML text file, see CadDocumentFile.vb), lists its
' layouts (Model and the sheets) and plots the active layout to a PDF through PDFsharp.
' Only the members the project's code calls.
Imports System.Runtime.InteropServices

Namespace Autodesk.AutoCAD.Interop

    <ProgId("AutoCAD.Application")>
    Public Class AcadApplication
        Public Property Visible As Boolean
        Public ReadOnly Property Documents As New AcadDocuments()

        Public Sub Quit()
            For Each d In Documents.Items.ToList()
                d.Close(False)
            Next
        End Sub
    End Class

    Public Class AcadDocuments
        Friend ReadOnly Items As New List(Of AcadDocument)

        ''' <summary>
        ''' Reads an XML text file in the stub's own format and ignores ReadOnly and Password,
        ''' unlike AutoCAD, which opens a real drawing.
        ''' </summary>
        Public Function Open(Name As String, Optional [ReadOnly] As Object = Nothing, Optional Password As Object = Nothing) As AcadDocument
            If Not IO.File.Exists(Name) Then Throw New COMException("File not found: " & Name)
            Dim d As New AcadDocument(Me, CadDocumentFile.Load(Name))
            Items.Add(d)
            Return d
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    Public Class AcadDocument
        Private ReadOnly owner As AcadDocuments
        Friend ReadOnly File As CadDocumentFile
        Public ReadOnly Property Plot As AcadPlot
        Public ReadOnly Property Layouts As New List(Of AcadLayout)
        Public Property ActiveLayout As AcadLayout

        Friend Sub New(owner As AcadDocuments, file As CadDocumentFile)
            Me.owner = owner
            Me.File = file
            Layouts.Add(New AcadLayout("Model", True, Nothing))
            For Each s In file.Sheets()
                Layouts.Add(New AcadLayout(CStr(s.Attribute("name")), False, s))
            Next
            ActiveLayout = Layouts.FirstOrDefault(Function(l) l.Name = file.ActiveSheetName AndAlso Not l.ModelType)
            If ActiveLayout Is Nothing Then ActiveLayout = Layouts(0)
            Plot = New AcadPlot(Me)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(File.Path)
            End Get
        End Property

        ''' <summary>
        ''' Does nothing in this stub, unlike AutoCAD, which sets the named system variable.
        ''' </summary>
        Public Sub SetVariable(Name As String, Value As Object)
        End Sub

        ''' <summary>
        ''' Never saves, because SaveChanges and FileName are ignored, unlike AutoCAD, which saves
        ''' the drawing when SaveChanges is True.
        ''' </summary>
        Public Sub Close(Optional SaveChanges As Boolean = False, Optional FileName As String = Nothing)
            owner.Items.Remove(Me)
        End Sub
    End Class

    Public Class AcadLayout
        Friend ReadOnly Sheet As Xml.Linq.XElement
        Public ReadOnly Property Name As String
        Public ReadOnly Property ModelType As Boolean
        Public Property ConfigName As String
        Public Property StyleSheet As String

        Friend Sub New(name As String, model As Boolean, sheet As Xml.Linq.XElement)
            Me.Name = name
            ModelType = model
            Me.Sheet = sheet
        End Sub
    End Class

    Public Class AcadPlot
        Private ReadOnly doc As AcadDocument
        Private layouts As List(Of String)

        Friend Sub New(doc As AcadDocument)
            Me.doc = doc
        End Sub

        ''' <summary>The next PlotToFile puts these layouts, by name, in one file.</summary>
        Public Sub SetLayoutsToPlot(Layouts As Object)
            layouts = CType(Layouts, IEnumerable).Cast(Of Object)().Select(Function(o) CStr(o)).ToList()
        End Sub

        ''' <summary>Plots the active layout (or those SetLayoutsToPlot named) to PlotFile through the plotter PlotConfig; only a
        ''' PDF plotter (its name holds "PDF") writes a file.</summary>
        Public Function PlotToFile(PlotFile As String, Optional PlotConfig As Object = Nothing) As Boolean
            Dim plotter = If(CStr(PlotConfig), doc.ActiveLayout.ConfigName)
            If plotter Is Nothing OrElse plotter.IndexOf("PDF", StringComparison.OrdinalIgnoreCase) < 0 Then Return False
            Dim l = doc.ActiveLayout
            If layouts IsNot Nothing Then
                Dim names = layouts
                layouts = Nothing
                Dim chosen = doc.Layouts.Where(Function(x) names.Contains(x.Name, StringComparer.OrdinalIgnoreCase)).ToList()
                If chosen.Count = 0 Then Return False
                CadPdf.WritePages(PlotFile, CadDocumentFile.FileNameOf(doc.File.Path), chosen.Select(Function(x) x.Name),
                                  CadDocumentFile.Number(chosen(0).Sheet, "width") * 1000, CadDocumentFile.Number(chosen(0).Sheet, "height") * 1000, Nothing)
                Return True
            End If
            Dim notes = If(l.Sheet Is Nothing, New List(Of String), l.Sheet.Elements("Entity").Select(Function(e) CStr(e.Attribute("text"))).Where(Function(t) Not String.IsNullOrEmpty(t)).ToList())
            CadPdf.Write(PlotFile, CadDocumentFile.FileNameOf(doc.File.Path), l.Name,
                         CadDocumentFile.Number(l.Sheet, "width") * 1000, CadDocumentFile.Number(l.Sheet, "height") * 1000, notes)
            Return True
        End Function
    End Class

End Namespace

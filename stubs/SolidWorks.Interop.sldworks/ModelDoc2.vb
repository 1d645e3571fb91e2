' Stand-in for the CAD program's document objects: a part, an assembly or a drawing open in the
' stand-in application, read from and saved to its XML text file (see CadDocumentFile.vb).
Imports System.IO.Compression
Imports SolidWorks.Interop.swconst

Namespace SolidWorks.Interop.sldworks

    ''' <summary>The document's earlier interface; a ModelDoc2 is one.</summary>
    Public MustInherit Class ModelDoc
    End Class

    Public Class ModelDoc2
        Inherits ModelDoc

        Friend App As SldWorks
        Friend File As CadDocumentFile
        Friend ReadOnlyState As Boolean
        Friend ReadOnly Selection As New SelectionMgr()
        Friend Clipboard As Object
        Private ext As ModelDocExtension
        Private ReadOnly setup As New PageSetup()
        Private ReadOnly sketches As New SketchManager()
        Private ReadOnly toggles As New PreferenceValues(Of Integer, Boolean)()
        Private ReadOnly doubles As New PreferenceValues(Of Integer, Double)()

        Friend Shared Function Create(app As SldWorks, file As CadDocumentFile) As ModelDoc2
            Dim doc As ModelDoc2
            Select Case file.DocumentType
                Case 2 : doc = New AssemblyDoc()
                Case 3 : doc = New DrawingDoc()
                Case Else : doc = New PartDoc()
            End Select
            doc.App = app
            doc.File = file
            Return doc
        End Function

        Public Property Printer As String = ""

        Public Function GetPathName() As String
            Return File.Path
        End Function

        Public Function GetTitle() As String
            Return CadDocumentFile.FileNameOf(File.Path)
        End Function

        ''' <summary>swDocPART, swDocASSEMBLY or swDocDRAWING.</summary>
        Public Shadows Function [GetType]() As Integer
            Return File.DocumentType
        End Function

        Public ReadOnly Property Extension As ModelDocExtension
            Get
                If ext Is Nothing Then ext = New ModelDocExtension(Me)
                Return ext
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return setup
            End Get
        End Property

        Public ReadOnly Property SelectionManager As SelectionMgr
            Get
                Return Selection
            End Get
        End Property

        Public ReadOnly Property SketchManager As SketchManager
            Get
                Return sketches
            End Get
        End Property

        Private Shared ReadOnly SummaryFields As String() = {"Title", "Subject", "Author", "Keywords", "Comments", "SavedBy", "CreateDate", "SaveDate", "CreateDate", "SaveDate"}

        ''' <summary>Summary information by field: 0 title, 1 subject, 2 author, 3 keywords,
        ''' 4 comments, 5 saved by, 6 and 8 creation date, 7 and 9 date saved.</summary>
        Default Public Property SummaryInfo(FieldId As Integer) As String
            Get
                If FieldId < 0 OrElse FieldId >= SummaryFields.Length Then Return ""
                Return File.SummaryValue(SummaryFields(FieldId))
            End Get
            Set(value As String)
                If FieldId >= 0 AndAlso FieldId < 5 Then File.Summary.SetAttributeValue(SummaryFields(FieldId), value)
            End Set
        End Property

        ' ---- custom properties; configuration "" is the file's own ----
        Public Property CustomInfo2(Configuration As String, FieldName As String) As String
            Get
                Return File.PropertyValue(Configuration, FieldName)
            End Get
            Set(value As String)
                If Not File.SetProperty(Configuration, FieldName, value) Then File.AddProperty(Configuration, FieldName, "text", value)
            End Set
        End Property

        Public Function AddCustomInfo3(Configuration As String, FieldName As String, FieldType As Integer, FieldValue As String) As Boolean
            Dim type = If(FieldType = swCustomInfoType_e.swCustomInfoDate, "date", If(FieldType = swCustomInfoType_e.swCustomInfoNumber, "number",
                       If(FieldType = swCustomInfoType_e.swCustomInfoYesOrNo, "yesorno", "text")))
            Return File.AddProperty(Configuration, FieldName, type, FieldValue)
        End Function

        ' ---- configurations ----
        Public Function GetActiveConfiguration() As Object
            Dim name = File.ActiveConfigurationName
            If name = "" Then Return Nothing
            Return New Configuration(Me, name)
        End Function

        Public Function ShowConfiguration2(ConfigurationName As String) As Boolean
            If File.FindConfiguration(ConfigurationName) Is Nothing Then Return False
            File.ActiveConfigurationName = ConfigurationName
            Return True
        End Function

        ' ---- saving and rebuilding ----
        ''' <summary>Writes the document back to its file; swReadOnlySaveError when it is open
        ''' read-only.</summary>
        Public Function Save3(Options As Integer, ByRef Errors As Integer, ByRef Warnings As Integer) As Boolean
            Errors = 0 : Warnings = 0
            If ReadOnlyState Then Errors = swFileSaveError_e.swReadOnlySaveError : Return False
            File.Save()
            Return True
        End Function

        Public Sub SetReadOnlyState(SetReadOnly As Boolean)
            ReadOnlyState = SetReadOnly
        End Sub

        ''' <summary>Drops unsaved changes by reading the file again.</summary>
        Public Function ReloadOrReplace([ReadOnly] As Boolean, ReplaceFileName As String, DiscardChanges As Boolean) As Integer
            Dim again = CadDocumentFile.Load(If(String.IsNullOrEmpty(ReplaceFileName), File.Path, ReplaceFileName))
            If again Is Nothing Then Return 1
            File = again
            ReadOnlyState = [ReadOnly]
            Return 0
        End Function

        ''' <summary>
        ''' Does nothing here. In SolidWorks it releases the document's file locks.
        ''' </summary>
        Public Sub ForceReleaseLocks()
        End Sub

        ''' <summary>A document without geometry rebuilds at once.</summary>
        Public Function EditRebuild3() As Boolean
            ' Returns True without recalculating anything, where SolidWorks rebuilds the model's
            ' changed features.
            Return True
        End Function

        Public Function ForceRebuild3(TopOnly As Boolean) As Boolean
            ' TopOnly is ignored and nothing is rebuilt. SolidWorks rebuilds every feature, and
            ' only the top-level assembly when TopOnly is True.
            Return True
        End Function

        ''' <summary>
        ''' This is empty here, like the zoom and feature-manager-width calls below it. In
        ''' SolidWorks these change the document's window.
        ''' </summary>
        Public Sub GraphicsRedraw2()
        End Sub

        Public Sub ViewZoomtofit2()
        End Sub

        Public Sub SetFeatureManagerWidth(Width As Integer)
        End Sub

        Public Function GetFirstModelView() As ModelView
            ' A new ModelView comes back on each call, so a setting such as HlrQuality made on one
            ' is not seen on the next. SolidWorks returns the document's existing first view.
            Return New ModelView()
        End Function

        ''' <summary>Prints the active sheet (or the document) to the current printer.</summary>
        Public Sub PrintDirect()
            Extension.PrintOut2(Nothing, 1, False, Printer, "")
        End Sub

        Public Function SetUserPreferenceToggle(UserPreferenceValue As Integer, OnFlag As Boolean) As Boolean
            Return toggles.Set(UserPreferenceValue, OnFlag)
        End Function

        Public Function SetUserPreferenceDoubleValue(UserPreferenceValue As Integer, Value As Double) As Boolean
            Return doubles.Set(UserPreferenceValue, Value)
        End Function

        Friend Function Toggle(key As Integer) As Boolean
            Return toggles.Get(key)
        End Function

        Friend Function DoubleValue(key As Integer) As Double
            Return doubles.Get(key)
        End Function

        ' ---- selection and clipboard ----
        Public Sub ClearSelection2(All As Boolean)
            ' All is ignored, and the whole selection is always cleared.
            Selection.Items.Clear()
        End Sub

        Public Function EditCopy() As Boolean
            If Selection.Items.Count = 0 Then Return False
            ' Only the first selected item is kept, and it goes into this document's own Clipboard
            ' field. SolidWorks copies every selected item to the system clipboard instead.
            Clipboard = Selection.Items(0)
            Return True
        End Function

        ''' <summary>Deletes the selected sheets or sketch segments.</summary>
        Public Function EditDelete() As Boolean
            For Each item In Selection.Items
                If TypeOf item Is Sheet Then CType(item, Sheet).Element.Remove()
                If TypeOf item Is SketchSegment Then
                    Dim s = CType(item, SketchSegment)
                    s.GetSketch()?.Segments.Remove(s)
                End If
            Next
            Selection.Items.Clear()
            Return True
        End Function

        ' ---- features ----
        Public Function GetFeatureCount() As Integer
            Return File.Features().Count
        End Function

        ''' <summary>The feature at position Count from the end (0 is the last).</summary>
        Public Function FeatureByPositionReverse(Count As Integer) As Object
            Dim all = File.Features()
            If Count < 0 OrElse Count >= all.Count Then Return Nothing
            Return New Feature(Me, all(all.Count - 1 - Count))
        End Function

        Public Function GetBendState() As Integer
            Return If(File.Features().Any(Function(f) CStr(f.Attribute("type")) = "FlatPattern"),
                      swSMBendState_e.swSMBendStateFolded, swSMBendState_e.swSMBendStateNone)
        End Function

        ' ---- sketching ----
        Public Function CreateLine2(X1 As Double, Y1 As Double, Z1 As Double, X2 As Double, Y2 As Double, Z2 As Double) As SketchSegment
            Return sketches.Add(New SketchLine(New SketchPoint(X1, Y1, Z1), New SketchPoint(X2, Y2, Z2)))
        End Function

        Public Function CreateArc2(XC As Double, YC As Double, Zc As Double, Xp1 As Double, Yp1 As Double, Zp1 As Double,
                                   Xp2 As Double, Yp2 As Double, Zp2 As Double, Direction As Short) As SketchSegment
            Return sketches.Add(New SketchArc(New SketchPoint(XC, YC, Zc), New SketchPoint(Xp1, Yp1, Zp1), New SketchPoint(Xp2, Yp2, Zp2), Direction))
        End Function

    End Class

    Public Class PartDoc
        Inherits ModelDoc2

        ''' <summary>Colour and optical values (r, g, b, ambient, diffuse, specular, shininess,
        ''' transparency, emission), kept in the document.</summary>
        Public Property MaterialPropertyValues As Object
            Get
                Return Materials(File.Root)
            End Get
            Set(value As Object)
                SetMaterials(File.Root, value)
            End Set
        End Property

        Friend Shared Function Materials(e As Xml.Linq.XElement) As Double()
            Dim a = CStr(e.Attribute("material"))
            If String.IsNullOrEmpty(a) Then Return New Double() {0.8, 0.8, 0.8, 1, 1, 0.5, 0.4, 0, 0}
            Return a.Split(";"c).Select(Function(s) Double.Parse(s, Globalization.CultureInfo.InvariantCulture)).ToArray()
        End Function

        Friend Shared Sub SetMaterials(e As Xml.Linq.XElement, value As Object)
            Dim d = CType(value, Double())
            e.SetAttributeValue("material", String.Join(";", d.Select(Function(x) x.ToString(Globalization.CultureInfo.InvariantCulture))))
        End Sub
    End Class

    Public Class AssemblyDoc
        Inherits ModelDoc2

        ''' <summary>The components of the assembly (with TopOnly False, theirs too).</summary>
        Public Function GetComponents(TopOnly As Boolean) As Object
            Dim result As New List(Of Object)
            Dim level = CType(CType(GetActiveConfiguration(), Configuration)?.GetRootComponent().GetChildren(), Object())
            If level Is Nothing Then level = CType(New Component2(App, File.Path, Nothing, Nothing, File).GetChildren(), Object())
            While level.Length > 0
                result.AddRange(level)
                If TopOnly Then Exit While
                level = level.SelectMany(Function(c) CType(CType(c, Component2).GetChildren(), Object())).ToArray()
            End While
            Return result.ToArray()
        End Function
    End Class

    Public Class ModelView
        Public Property HlrQuality As Integer

        ''' <summary>A stand-in document has one model view.</summary>
        Public Function GetNext() As ModelView
            Return Nothing
        End Function
    End Class

    Public Class PageSetup
        Public Property Orientation As Integer = swPageSetupOrientation_e.swPageSetupOrient_Landscape
        Public Property PrinterPaperSize As Integer
        Public Property Scale2 As Double = 100
        Public Property ScaleToFit As Boolean = True
    End Class

    Public Class Configuration
        Private ReadOnly doc As ModelDoc2
        Public ReadOnly Property Name As String

        Friend Sub New(doc As ModelDoc2, name As String)
            Me.doc = doc
            Me.Name = name
        End Sub

        ''' <summary>The assembly itself, whose children are its referenced documents.</summary>
        Public Function GetRootComponent() As Component2
            Return New Component2(doc.App, doc.File.Path, Nothing, Nothing, doc.File)
        End Function
    End Class

    Public Class Component2
        Private ReadOnly app As SldWorks
        Private ReadOnly path As String
        Private ReadOnly reference As Xml.Linq.XElement
        Private ReadOnly owner As CadDocumentFile

        Private own As CadDocumentFile

        Friend Sub New(app As SldWorks, path As String, reference As Xml.Linq.XElement, owner As CadDocumentFile, Optional own As CadDocumentFile = Nothing)
            Me.app = app
            Me.path = path
            Me.reference = reference
            Me.owner = owner
            Me.own = own
        End Sub

        Public Function GetChildren() As Object
            If own Is Nothing Then own = If(app?.Find(path)?.File, CadDocumentFile.Load(path))
            Dim file = own
            If file Is Nothing Then Return New Object() {}
            Return file.Root.Elements("Reference").Select(Function(r) CObj(New Component2(app, file.FullReference(CStr(r.Attribute("path"))), r, file))).ToArray()
        End Function

        ''' <summary>The component's document when it is open in the application.</summary>
        Public Function GetModelDoc() As Object
            Return app?.Find(path)
        End Function

        Public Function IsVirtual() As Boolean
            Return reference IsNot Nothing AndAlso CStr(reference.Attribute("virtual")) = "true"
        End Function

        ''' <summary>Colour values of this component in its assembly, saved with the assembly.</summary>
        Public Property MaterialPropertyValues As Object
            Get
                If reference Is Nothing Then Return Nothing
                Return PartDoc.Materials(reference)
            End Get
            Set(value As Object)
                If reference Is Nothing Then Return
                PartDoc.SetMaterials(reference, value)
            End Set
        End Property
    End Class

    Public Class Feature
        Private ReadOnly doc As ModelDoc2
        Private ReadOnly element As Xml.Linq.XElement

        Friend Sub New(doc As ModelDoc2, element As Xml.Linq.XElement)
            Me.doc = doc
            Me.element = element
        End Sub

        Public Property Name As String
            Get
                Return CStr(element.Attribute("name"))
            End Get
            Set(value As String)
                element.SetAttributeValue("name", value)
            End Set
        End Property

        Public Function GetTypeName() As String
            Return If(CStr(element.Attribute("type")), "")
        End Function

        Public Function GetTypeName2() As String
            Return GetTypeName()
        End Function

        ''' <summary>Suppression state in each asked configuration (Nothing: the active one).</summary>
        Public Function IsSuppressed2(Config_opt As Integer, Config_names As Object) As Object
            ' Config_opt is ignored: the names given are checked, or else the active
            ' configuration. SolidWorks uses Config_opt to choose this configuration, all of them
            ' or the named ones.
            Dim names = If(TryCast(Config_names, String()), New String() {doc.File.ActiveConfigurationName})
            Return names.Select(Function(n) Suppressed(n)).ToArray()
        End Function

        Private Function Suppressed(configuration As String) As Boolean
            Dim c = element.Elements("Suppressed").FirstOrDefault(Function(e) String.Equals(CStr(e.Attribute("configuration")), configuration, StringComparison.OrdinalIgnoreCase))
            If c IsNot Nothing Then Return CStr(c.Attribute("value")) = "true"
            Return CStr(element.Attribute("suppressed")) = "true"
        End Function

        Public Function SetSuppression2(SuppressionState As Integer, Config_opt As Integer, Config_names As Object) As Boolean
            Dim value = If(SuppressionState = swFeatureSuppressionAction_e.swSuppressFeature, "true", "false")
            If Config_opt = swInConfigurationOpts_e.swThisConfiguration OrElse Config_names IsNot Nothing Then
                Dim names = If(TryCast(Config_names, String()), New String() {doc.File.ActiveConfigurationName})
                For Each n In names
                    element.Elements("Suppressed").Where(Function(e) String.Equals(CStr(e.Attribute("configuration")), n, StringComparison.OrdinalIgnoreCase)).Remove()
                    element.Add(New Xml.Linq.XElement("Suppressed", New Xml.Linq.XAttribute("configuration", n), New Xml.Linq.XAttribute("value", value)))
                Next
            Else
                element.Elements("Suppressed").Remove()
                element.SetAttributeValue("suppressed", value)
            End If
            Return True
        End Function
    End Class

    Public Class PackAndGo
        Friend ReadOnly Doc As ModelDoc2
        Friend SaveToName As String
        Public Property FlattenToSingleFolder As Boolean
        Public Property IncludeToolboxComponents As Boolean

        Friend Sub New(doc As ModelDoc2)
            Me.Doc = doc
        End Sub

        ''' <summary>With a zip name, the documents are packed into that archive.</summary>
        Public Function SetSaveToName(IsFolder As Boolean, Name As String) As Boolean
            ' IsFolder is ignored, and SavePackAndGo always treats Name as a zip archive path. In
            ' SolidWorks, IsFolder True makes Name a folder to copy the files into.
            SaveToName = Name
            Return True
        End Function
    End Class

    Public Class ModelDocExtension
        Private ReadOnly doc As ModelDoc2
        Private ReadOnly integers As New PreferenceValues(Of String, Integer)()

        Friend Sub New(doc As ModelDoc2)
            Me.doc = doc
        End Sub

        Public Property UsePageSetup As Integer

        Public Function GetUserPreferenceInteger(UserPreferenceValue As Integer, UserPreferenceOption As Integer) As Integer
            Return integers.Get(UserPreferenceValue & "/" & UserPreferenceOption)
        End Function

        Public Function SetUserPreferenceInteger(UserPreferenceValue As Integer, UserPreferenceOption As Integer, Value As Integer) As Boolean
            Return integers.Set(UserPreferenceValue & "/" & UserPreferenceOption, Value)
        End Function

        Public Function GetUserPreferenceToggle(UserPreferenceValue As Integer, UserPreferenceOption As Integer) As Boolean
            ' UserPreferenceOption is ignored; toggles are kept per document by preference number
            ' only.
            Return doc.Toggle(UserPreferenceValue)
        End Function

        Public Function SetUserPreferenceToggle(UserPreferenceValue As Integer, UserPreferenceOption As Integer, Value As Boolean) As Boolean
            Return doc.SetUserPreferenceToggle(UserPreferenceValue, Value)
        End Function

        ''' <summary>The lowest value, the current value and the highest value (the stand-in has
        ''' no range: all three are the value); returns the option to set it back with, 0.</summary>
        Public Function GetUserPreferenceDoubleValueRange(UserPreferenceValue As Integer, ByRef MinValue As Double, ByRef CurrentValue As Double, ByRef MaxValue As Double) As Integer
            CurrentValue = doc.DoubleValue(UserPreferenceValue)
            MinValue = CurrentValue
            MaxValue = CurrentValue
            Return 0
        End Function

        Public Function SetUserPreferenceDouble(UserPreferenceValue As Integer, UserPreferenceOption As Integer, Value As Double) As Boolean
            Return doc.SetUserPreferenceDoubleValue(UserPreferenceValue, Value)
        End Function

        Public Function Rebuild(Options As Integer) As Boolean
            Return doc.EditRebuild3()
        End Function

        Public Function EditRebuildAll() As Boolean
            Return doc.EditRebuild3()
        End Function

        Public Function ForceRebuildAll() As Boolean
            Return doc.EditRebuild3()
        End Function

        ''' <summary>Selects a sheet by name (type "SHEET").</summary>
        Public Function SelectByID2(Name As String, Type As String, X As Double, Y As Double, Z As Double, Append As Boolean,
                                    Mark As Integer, Callout As Object, SelectOption As Integer) As Boolean
            ' Only sheets of a drawing can be selected here. Any other name or type returns False,
            ' after clearing the selection unless Append is set. SolidWorks selects entities of
            ' many types, using X, Y, Z and Mark.
            If Not Append Then doc.Selection.Items.Clear()
            If String.Equals(Type, "SHEET", StringComparison.OrdinalIgnoreCase) AndAlso TypeOf doc Is DrawingDoc Then
                Dim s = doc.File.FindSheet(Name)
                If s Is Nothing Then Return False
                doc.Selection.Items.Add(New Sheet(CType(doc, DrawingDoc), s))
                Return True
            End If
            Return False
        End Function

        ''' <summary>Prints the document; with a print file name, the pages go to that file as a
        ''' PDF, else that PDF goes to the system's print queue named Printer (lp), Copies times.</summary>
        Public Function PrintOut2(PageArray As Object, Copies As Integer, Collate As Boolean, Printer As String, PrintFileName As String) As Boolean
            ' PageArray and Collate are ignored, unlike SolidWorks, which prints just the pages
            ' listed.
            If Not String.IsNullOrEmpty(PrintFileName) Then Return SaveAs(PrintFileName, 0, 0, Nothing, 0, 0)
            Dim pdf = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
            If Not SaveAs(pdf, 0, 0, Nothing, 0, 0) Then Return False
            Try
                Dim args = If(String.IsNullOrEmpty(Printer), "", "-d """ & Printer & """ ") & "-n " & Math.Max(1, Copies) & " """ & pdf & """"
                Using lp = Process.Start(New ProcessStartInfo("lp", args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                    lp.WaitForExit()
                    Return lp.ExitCode = 0
                End Using
            Catch ex As Exception
                Return False
            Finally
                IO.File.Delete(pdf)
            End Try
        End Function

        ''' <summary>Saves the document under Name. A CAD document's extension writes the XML; .pdf
        ''' writes a one-page PDF of the active sheet; any other export format writes a file of that
        ''' name holding the document's XML.</summary>
        Public Function SaveAs(Name As String, Version As Integer, Options As Integer, ExportData As Object,
                               ByRef Errors As Integer, ByRef Warnings As Integer) As Boolean
            Errors = 0 : Warnings = 0
            If String.IsNullOrEmpty(Name) Then Errors = swFileSaveError_e.swFileNameEmpty : Return False
            Try
                If IO.Path.GetExtension(Name).ToLowerInvariant() = ".pdf" Then
                    Dim sheet = If(TypeOf doc Is DrawingDoc, doc.File.FindSheet(doc.File.ActiveSheetName), Nothing)
                    Dim w = CadDocumentFile.Number(sheet, "width") * 1000, h = CadDocumentFile.Number(sheet, "height") * 1000
                    Dim lines = doc.File.PropertyNames("").Select(Function(n) n & ": " & doc.File.ResolvedValue("", n))
                    CadPdf.Write(Name, doc.GetTitle(), If(sheet Is Nothing, "", CStr(sheet.Attribute("name"))), w, h, lines)
                ElseIf CadDocumentFile.TypeOfName(Name) = doc.GetType() AndAlso (Options And swSaveAsOptions_e.swSaveAsOptions_Copy) = 0 Then
                    doc.File.SaveTo(Name)
                    Dim saved = CadDocumentFile.Load(Name)
                    doc.File = saved
                Else
                    doc.File.SaveTo(Name)
                End If
                Return True
            Catch ex As Exception
                Errors = swFileSaveError_e.swGenericSaveError
                Return False
            End Try
        End Function

        Public Function GetPackAndGo() As PackAndGo
            Return New PackAndGo(doc)
        End Function

        ''' <summary>Packs the document and every document it references into the archive set by
        ''' SetSaveToName; one status per document (0 saved, 1 missing).</summary>
        Public Function SavePackAndGo(PackAndGo As PackAndGo) As Integer()
            Dim files As New List(Of String) From {doc.GetPathName()}
            files.AddRange(doc.File.AllReferences(True))
            Dim status(files.Count - 1) As Integer
            If IO.File.Exists(PackAndGo.SaveToName) Then IO.File.Delete(PackAndGo.SaveToName)
            Using zip = ZipFile.Open(PackAndGo.SaveToName, ZipArchiveMode.Create)
                For i = 0 To files.Count - 1
                    If IO.File.Exists(files(i)) Then
                        zip.CreateEntryFromFile(files(i), If(PackAndGo.FlattenToSingleFolder, CadDocumentFile.FileNameOf(files(i)), files(i).TrimStart("\"c, "/"c).Replace(":", "")))
                    Else
                        status(i) = 1
                    End If
                Next
            End Using
            Return status
        End Function
    End Class

End Namespace

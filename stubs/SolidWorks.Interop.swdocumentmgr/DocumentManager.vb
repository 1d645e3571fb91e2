' Stand-in for the CAD program's document manager: reads and writes the CAD documents' XML text
' files (see CadDocumentFile.vb) without the CAD program: summary information, custom properties
' of the file and of each configuration, configurations, references, sheets, views and tables.
' The licence key is the caller's; this stand-in checks none of its own.
Imports System.Runtime.InteropServices
Imports System.Xml.Linq

Namespace SolidWorks.Interop.swdocumentmgr

    Public Enum SwDmDocumentType
        swDmDocumentUnknown = 0
        swDmDocumentPart = 1
        swDmDocumentAssembly = 2
        swDmDocumentDrawing = 3
    End Enum

    Public Enum SwDmDocumentOpenError
        swDmDocumentOpenErrorNone
        swDmDocumentOpenErrorFail
        swDmDocumentOpenErrorNonSW
        swDmDocumentOpenErrorFileNotFound
        swDmDocumentOpenErrorFileReadOnly
        swDmDocumentOpenErrorNoLicense
        swDmDocumentOpenErrorFutureVersion
    End Enum

    Public Enum SwDmDocumentSaveError
        swDmDocumentSaveErrorNone
        swDmDocumentSaveErrorReadOnly
        swDmDocumentSaveErrorFail
    End Enum

    Public Enum SwDmCustomInfoType
        swDmCustomInfoUnknown = 0
        swDmCustomInfoText = 1
        swDmCustomInfoDate = 2
        swDmCustomInfoNumber = 3
        swDmCustomInfoYesOrNo = 4
    End Enum

    Public Enum SwDmPreviewError
        swDmPreviewErrorNone
        swDmPreviewErrorNoPreview
    End Enum

    Public Enum SwDmMassPropError
        swDmMassPropErrorNone
        swDmMassPropErrorNotAvailable
    End Enum

    Public Enum SwDmReferenceStatus
        swDmReferenceStatusUnknown
        swDmReferenceStatusBroken
        swDmReferenceStatusNotBroken
    End Enum

    <Flags>
    Public Enum SwDmSearchFilters
        SwDmSearchForPart = 1
        SwDmSearchForAssembly = 2
        SwDmSearchForDrawing = 4
        SwDmSearchExternalReference = 8
    End Enum

    Public Enum SwDmTableType
        swDmTableTypeBOM
        swDmTableTypeRevision
        swDmTableTypeGeneral
    End Enum

    Public Enum swDMSummInfoField_e
        swSumInfoTitle
        swSumInfoSubject
        swSumInfoAuthor
        swSumInfoKeywords
        swSumInfoComment
        swSumInfoSavedBy
        swSumInfoCreateDate
        swSumInfoSaveDate
        swSumInfoCreateDate2
        swSumInfoSaveDate2
    End Enum

    ''' <summary>File versions, each by the document manager's value for it, as the callers read them.</summary>
    Public Enum SwDmDocumentVersion_e
        SwDmDocumentVersionSolidWorks_95 = 44
        SwDmDocumentVersionSolidWorks_96 = 243
        SwDmDocumentVersionSolidWorks_97 = 483
        SwDmDocumentVersionSolidWorks_97Plus = 629
        SwDmDocumentVersionSolidWorks_98 = 822
        SwDmDocumentVersionSolidWorks_98Plus = 1008
        SwDmDocumentVersionSolidWorks_99 = 1137
        SwDmDocumentVersionSolidWorks_2000 = 1500
        SwDmDocumentVersionSolidWorks_2001 = 1750
        SwDmDocumentVersionSolidWorks_2001Plus = 1950
        SwDmDocumentVersionSolidWorks_2003 = 2200
        SwDmDocumentVersionSolidWorks_2004 = 2500
        SwDmDocumentVersionSolidWorks_2005 = 2800
        SwDmDocumentVersionSolidWorks_2006 = 3100
        SwDmDocumentVersionSolidWorks_2007 = 3400
        SwDmDocumentVersionSolidWorks_2008 = 3800
        SwDmDocumentVersionSolidWorks_2009 = 4100
        SwDmDocumentVersionSolidWorks_2010 = 4365
        SwDmDocumentVersionSolidWorks_2011 = 4700
        SwDmDocumentVersionSolidWorks_2012 = 5000
        SwDmDocumentVersionSolidWorks_2013Beta = 5800
        SwDmDocumentVersionSolidWorks_2013 = 6000
        SwDmDocumentVersionSolidWorks_2014Beta = 6800
        SwDmDocumentVersionSolidWorks_2014 = 7000
        SwDmDocumentVersionSolidWorks_2015Beta = 7800
        SwDmDocumentVersionSolidWorks_2015 = 8000
        SwDmDocumentVersionSolidWorks_2016Beta = 8800
        SwDmDocumentVersionSolidWorks_2016 = 9000
    End Enum

    ''' <summary>Hands out the document manager for the caller's licence key.</summary>
    Public Class SwDMClassFactory
        Public Function GetApplication(LicenseKey As String) As SwDMApplication
            Return New SwDMApplication()
        End Function
    End Class

    Public Class SwDMApplication
        Public Function GetSearchOptionObject() As SwDMSearchOption
            Return New SwDMSearchOption()
        End Function

        ''' <summary>Opens the document's XML; FileNotFound when it is missing, NonSW when the
        ''' type is unknown, FileReadOnly when writing is asked on a read-only file.</summary>
        Public Function GetDocument(FullPathName As String, DocumentType As SwDmDocumentType, AllowReadOnly As Boolean,
                                    ByRef [Error] As SwDmDocumentOpenError) As SwDMDocument17
            If Not IO.File.Exists(FullPathName) Then [Error] = SwDmDocumentOpenError.swDmDocumentOpenErrorFileNotFound : Return Nothing
            If DocumentType = SwDmDocumentType.swDmDocumentUnknown OrElse CadDocumentFile.TypeOfName(FullPathName) = 0 Then
                [Error] = SwDmDocumentOpenError.swDmDocumentOpenErrorNonSW : Return Nothing
            End If
            Dim isReadOnly = CadDocumentFile.IsReadOnlyOnDisk(FullPathName)
            If isReadOnly AndAlso Not AllowReadOnly Then [Error] = SwDmDocumentOpenError.swDmDocumentOpenErrorFileReadOnly : Return Nothing
            [Error] = SwDmDocumentOpenError.swDmDocumentOpenErrorNone
            Return New SwDMDocument17(CadDocumentFile.Load(FullPathName), AllowReadOnly OrElse isReadOnly)
        End Function
    End Class

    Public Class SwDMSearchOption
        Friend ReadOnly Paths As New List(Of String)
        Public Property SearchFilters As Integer = SwDmSearchFilters.SwDmSearchForPart Or SwDmSearchFilters.SwDmSearchForAssembly Or SwDmSearchFilters.SwDmSearchForDrawing

        Public Sub ClearAllSearchPaths()
            Paths.Clear()
        End Sub

        Public Function AddSearchPath(Path As String) As Boolean
            If String.IsNullOrEmpty(Path) Then Return False
            Paths.Add(Path)
            Return True
        End Function

        ''' <summary>The reference where it is, else a file of that name in a search path;
        ''' Nothing when neither exists.</summary>
        Friend Function Resolve(reference As String) As String
            If IO.File.Exists(reference) Then Return reference
            For Each p In Paths
                Dim candidate = IO.Path.Combine(p, CadDocumentFile.FileNameOf(reference))
                If IO.File.Exists(candidate) Then Return candidate
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>Custom properties of the file ("" ) or of one configuration.</summary>
    Public MustInherit Class SwDMPropertyHolder
        Friend ReadOnly File As CadDocumentFile
        Protected ReadOnly Configuration As String

        Friend Sub New(file As CadDocumentFile, configuration As String)
            Me.File = file
            Me.Configuration = configuration
        End Sub

        Friend Shared Function TypeName(type As SwDmCustomInfoType) As String
            Select Case type
                Case SwDmCustomInfoType.swDmCustomInfoDate : Return "date"
                Case SwDmCustomInfoType.swDmCustomInfoNumber : Return "number"
                Case SwDmCustomInfoType.swDmCustomInfoYesOrNo : Return "yesorno"
            End Select
            Return "text"
        End Function

        Friend Shared Function TypeOf_(name As String) As SwDmCustomInfoType
            Select Case name
                Case "" : Return SwDmCustomInfoType.swDmCustomInfoUnknown
                Case "date" : Return SwDmCustomInfoType.swDmCustomInfoDate
                Case "number" : Return SwDmCustomInfoType.swDmCustomInfoNumber
                Case "yesorno" : Return SwDmCustomInfoType.swDmCustomInfoYesOrNo
            End Select
            Return SwDmCustomInfoType.swDmCustomInfoText
        End Function

        Public Function GetCustomPropertyNames() As Object
            Dim names = File.PropertyNames(Configuration)
            If names.Length = 0 Then Return Nothing
            Return names
        End Function

        ''' <summary>The property's value (links resolved); its type comes back in PropertyType.</summary>
        Public Function GetCustomProperty(PropertyName As String, ByRef PropertyType As SwDmCustomInfoType) As String
            PropertyType = TypeOf_(File.PropertyType(Configuration, PropertyName))
            Return File.ResolvedValue(Configuration, PropertyName)
        End Function

        Public Function GetCustomProperty2(PropertyName As String, <Out> ByRef PropertyType As SwDmCustomInfoType) As String
            Return GetCustomProperty(PropertyName, PropertyType)
        End Function

        ''' <summary>The resolved value, with the type and the unresolved text (link) as outputs.</summary>
        Public Function GetCustomPropertyValues(PropertyName As String, ByRef PropertyType As SwDmCustomInfoType, ByRef LinkedTo As String) As String
            PropertyType = TypeOf_(File.PropertyType(Configuration, PropertyName))
            LinkedTo = File.PropertyValue(Configuration, PropertyName)
            Return File.ResolvedValue(Configuration, PropertyName)
        End Function

        Public Sub GetAllCustomPropertyNamesAndValues(ByRef Names As Object, ByRef Types As Object, ByRef LinkedTo As Object, ByRef Values As Object)
            Dim n = File.PropertyNames(Configuration)
            Names = n
            Types = n.Select(Function(x) CInt(TypeOf_(File.PropertyType(Configuration, x)))).ToArray()
            LinkedTo = n.Select(Function(x) File.PropertyValue(Configuration, x)).ToArray()
            Values = n.Select(Function(x) File.ResolvedValue(Configuration, x)).ToArray()
        End Sub

        Public Function AddCustomProperty(PropertyName As String, PropertyType As SwDmCustomInfoType, PropertyValue As String) As Boolean
            Return File.AddProperty(Configuration, PropertyName, TypeName(PropertyType), PropertyValue)
        End Function

        Public Sub SetCustomProperty(PropertyName As String, PropertyValue As String)
            File.SetProperty(Configuration, PropertyName, PropertyValue)
        End Sub

        Public Function DeleteCustomProperty(PropertyName As String) As Boolean
            Return File.DeleteProperty(Configuration, PropertyName)
        End Function

        ''' <summary>The stand-in documents carry no preview image.</summary>
        Public Function GetPreviewBitmap(ByRef [Error] As SwDmPreviewError) As Object
            [Error] = SwDmPreviewError.swDmPreviewErrorNoPreview
            Return Nothing
        End Function
    End Class

    Public Interface ISwDMDocument12
    End Interface

    Public Class SwDMDocument13
        Inherits SwDMPropertyHolder
        Implements ISwDMDocument12

        Private ReadOnly isReadOnly As Boolean

        Friend Sub New(file As CadDocumentFile, isReadOnly As Boolean)
            MyBase.New(file, "")
            Me.isReadOnly = isReadOnly
        End Sub

        Public ReadOnly Property FullName As String
            Get
                Return File.Path
            End Get
        End Property

        Private Property Summary(name As String) As String
            Get
                Return File.SummaryValue(name)
            End Get
            Set(value As String)
                File.Summary.SetAttributeValue(name, value)
            End Set
        End Property

        Public Property Title As String
            Get
                Return Summary("Title")
            End Get
            Set(value As String)
                Summary("Title") = value
            End Set
        End Property

        Public Property Subject As String
            Get
                Return Summary("Subject")
            End Get
            Set(value As String)
                Summary("Subject") = value
            End Set
        End Property

        Public Property Author As String
            Get
                Return Summary("Author")
            End Get
            Set(value As String)
                Summary("Author") = value
            End Set
        End Property

        Public Property Keywords As String
            Get
                Return Summary("Keywords")
            End Get
            Set(value As String)
                Summary("Keywords") = value
            End Set
        End Property

        Public Property Comments As String
            Get
                Return Summary("Comments")
            End Get
            Set(value As String)
                Summary("Comments") = value
            End Set
        End Property

        Public ReadOnly Property LastSavedBy As String
            Get
                Return Summary("SavedBy")
            End Get
        End Property

        Public ReadOnly Property CreationDate As String
            Get
                Return Summary("CreateDate")
            End Get
        End Property

        Public ReadOnly Property LastSavedDate As String
            Get
                Return Summary("SaveDate")
            End Get
        End Property

        Public ReadOnly Property ToolboxPart As Integer
            Get
                Return If(CStr(File.Root.Attribute("toolbox")) = "true", 1, 0)
            End Get
        End Property

        Public Function IsSmartComponentDocument() As Boolean
            Return CStr(File.Root.Attribute("smartComponent")) = "true"
        End Function

        Public Function IsDetachedDrawing() As Boolean
            Return CStr(File.Root.Attribute("detached")) = "true"
        End Function

        Public Function GetHyperLinksCount() As Integer
            Return File.Root.Elements("HyperLink").Count()
        End Function

        Public Function GetVersion() As Integer
            Dim v As SwDmDocumentVersion_e
            If [Enum].TryParse("SwDmDocumentVersionSolidWorks_" & File.Version, v) Then Return v
            Return 0
        End Function

        Public ReadOnly Property ConfigurationManager As SwDMConfigurationMgr
            Get
                Return New SwDMConfigurationMgr(File)
            End Get
        End Property

        Public Function Save() As SwDmDocumentSaveError
            If isReadOnly Then Return SwDmDocumentSaveError.swDmDocumentSaveErrorReadOnly
            Try
                File.Save()
                Return SwDmDocumentSaveError.swDmDocumentSaveErrorNone
            Catch ex As Exception
                Return SwDmDocumentSaveError.swDmDocumentSaveErrorFail
            End Try
        End Function

        Public Sub CloseDoc()
        End Sub

        Public Sub ReplaceReference(OriginalReference As String, ReplacementReference As String)
            File.ReplaceReference(OriginalReference, ReplacementReference)
        End Sub

        ' ---- references ----
        Private Function Resolved(searchOption As SwDMSearchOption) As List(Of Tuple(Of String, String, XElement))
            Return File.Root.Elements("Reference").Select(Function(r)
                                                              Dim full = File.FullReference(CStr(r.Attribute("path")))
                                                              Return Tuple.Create(full, If(searchOption, New SwDMSearchOption()).Resolve(full), r)
                                                          End Function).ToList()
        End Function

        ''' <summary>Paths of the referenced documents (found in a search path when moved).</summary>
        Public Function GetAllExternalReferences(pSrcOption As SwDMSearchOption) As Object
            Dim refs = Resolved(pSrcOption)
            If refs.Count = 0 Then Return Nothing
            Return refs.Select(Function(t) If(t.Item2, t.Item1)).ToArray()
        End Function

        ''' <summary>As GetAllExternalReferences, with a SwDmReferenceStatus per reference.</summary>
        Public Function GetAllExternalReferences2(pSrcOption As SwDMSearchOption, ByRef ReferenceStatus As Object) As Object
            Dim refs = Resolved(pSrcOption)
            ReferenceStatus = refs.Select(Function(t) CInt(If(t.Item2 Is Nothing, SwDmReferenceStatus.swDmReferenceStatusBroken, SwDmReferenceStatus.swDmReferenceStatusNotBroken))).ToArray()
            If refs.Count = 0 Then Return Nothing
            Return refs.Select(Function(t) If(t.Item2, t.Item1)).ToArray()
        End Function

        ''' <summary>As GetAllExternalReferences, with per reference whether it is broken, whether
        ''' it is virtual and its file's time stamp.</summary>
        Public Function GetAllExternalReferences4(pSrcOption As SwDMSearchOption, ByRef brokenRefVar As Object, ByRef IsVirtual As Object, ByRef TimeStamp As Object) As Object
            Dim refs = Resolved(pSrcOption)
            brokenRefVar = refs.Select(Function(t) t.Item2 Is Nothing).ToArray()
            IsVirtual = refs.Select(Function(t) CStr(t.Item3.Attribute("virtual")) = "true").ToArray()
            TimeStamp = refs.Select(Function(t) If(t.Item2 Is Nothing, 0, CInt((IO.File.GetLastWriteTimeUtc(t.Item2) - New DateTime(1970, 1, 1)).TotalSeconds))).ToArray()
            Return refs.Select(Function(t) If(t.Item2, t.Item1)).ToArray()
        End Function

        ''' <summary>Documents in the search paths that reference this one.</summary>
        Public Function WhereUsed(pSrcOption As SwDMSearchOption) As Object
            Dim result As New List(Of String)
            For Each folder In pSrcOption.Paths.Where(AddressOf IO.Directory.Exists)
                For Each candidate In IO.Directory.GetFiles(folder)
                    If CadDocumentFile.TypeOfName(candidate) = 0 OrElse String.Equals(candidate, FullName, StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim other = CadDocumentFile.Load(candidate)
                    If other.References().Any(Function(r) String.Equals(r, FullName, StringComparison.OrdinalIgnoreCase) OrElse
                                                          String.Equals(CadDocumentFile.FileNameOf(r), CadDocumentFile.FileNameOf(FullName), StringComparison.OrdinalIgnoreCase)) Then
                        result.Add(candidate)
                    End If
                Next
            Next
            If result.Count = 0 Then Return Nothing
            Return result.ToArray()
        End Function

        ' ---- drawings ----
        Public Function GetSheetCount() As Integer
            Return File.Sheets().Count
        End Function

        Public Function GetSheetNames() As Object
            Return File.SheetNames()
        End Function

        Public Function GetSheets() As Object
            Return File.Sheets().Select(Function(s) New SwDMSheet2(s)).ToArray()
        End Function

        Public Sub GetSheetFormatPath(SheetName As String, ByRef FormatPath As String)
            FormatPath = If(CStr(File.FindSheet(SheetName)?.Attribute("format")), "")
        End Sub

        ''' <summary>{paper size, width, height, scale numerator, scale denominator} in metres.</summary>
        Public Sub GetSheetProperties(SheetName As String, ByRef Properties As Object)
            Dim s = File.FindSheet(SheetName)
            If s Is Nothing Then Properties = Nothing : Return
            Properties = New Double() {CadDocumentFile.Number(s, "paper"), CadDocumentFile.Number(s, "width", 0.297), CadDocumentFile.Number(s, "height", 0.21),
                                       CadDocumentFile.Number(s, "scale1", 1), CadDocumentFile.Number(s, "scale2", 1)}
        End Sub

        Public Function GetViews() As Object
            Return File.Sheets().SelectMany(Function(s) s.Elements("View")).Select(Function(v) CObj(New SwDMView(File, v))).ToArray()
        End Function

        Private Function Tables() As IEnumerable(Of XElement)
            Return File.Sheets().SelectMany(Function(s) s.Descendants("Table"))
        End Function

        Private Shared Function TableKind(t As XElement) As SwDmTableType
            Select Case CStr(t.Attribute("type"))
                Case "BOM" : Return SwDmTableType.swDmTableTypeBOM
                Case "Revision" : Return SwDmTableType.swDmTableTypeRevision
            End Select
            Return SwDmTableType.swDmTableTypeGeneral
        End Function

        Public Function GetTableNames(TableType As SwDmTableType) As Object
            Dim names = Tables().Where(Function(t) TableKind(t) = TableType).Select(Function(t) CStr(t.Attribute("name"))).ToArray()
            If names.Length = 0 Then Return Nothing
            Return names
        End Function

        Public Function GetTable(TableName As String) As SwDMTable3
            Dim t = Tables().FirstOrDefault(Function(e) CStr(e.Attribute("name")) = TableName)
            Return If(t Is Nothing, Nothing, New SwDMTable3(t))
        End Function
    End Class

    Public Class SwDMDocument17
        Inherits SwDMDocument13

        Friend Sub New(file As CadDocumentFile, isReadOnly As Boolean)
            MyBase.New(file, isReadOnly)
        End Sub
    End Class

    Public Class SwDMConfigurationMgr
        Private ReadOnly file As CadDocumentFile

        Friend Sub New(file As CadDocumentFile)
            Me.file = file
        End Sub

        Public Function GetConfigurationCount() As Integer
            Return file.ConfigurationNames().Length
        End Function

        Public Function GetConfigurationNames() As Object
            Return file.ConfigurationNames()
        End Function

        Public Function GetActiveConfigurationName() As String
            Return file.ActiveConfigurationName
        End Function

        Public Function GetConfigurationByName(ConfigurationName As String) As Object
            Dim c = file.FindConfiguration(ConfigurationName)
            Return If(c Is Nothing, Nothing, New SwDMConfiguration14(file, c))
        End Function
    End Class

    Public Class SwDMConfiguration7
        Inherits SwDMPropertyHolder
        Protected ReadOnly Element As XElement

        Friend Sub New(file As CadDocumentFile, element As XElement)
            MyBase.New(file, CStr(element.Attribute("name")))
            Me.Element = element
        End Sub

        ''' <summary>{centre x, y, z, volume m³, surface m², mass kg}, from the configuration's
        ''' stored mass properties.</summary>
        Public Function GetMassProperties(ByRef [Error] As SwDmMassPropError) As Object
            If Element.Attribute("mass") Is Nothing Then [Error] = SwDmMassPropError.swDmMassPropErrorNotAvailable : Return Nothing
            [Error] = SwDmMassPropError.swDmMassPropErrorNone
            Return New Double() {CadDocumentFile.Number(Element, "cx"), CadDocumentFile.Number(Element, "cy"), CadDocumentFile.Number(Element, "cz"),
                                 CadDocumentFile.Number(Element, "volume"), CadDocumentFile.Number(Element, "area"), CadDocumentFile.Number(Element, "mass")}
        End Function

        Public Function GetBodiesCount() As Integer
            Return CInt(CadDocumentFile.Number(Element, "bodies", 1))
        End Function
    End Class

    Public Class SwDMConfiguration10
        Inherits SwDMConfiguration7

        Friend Sub New(file As CadDocumentFile, element As XElement)
            MyBase.New(file, element)
        End Sub

        ''' <summary>Renames the configuration (saved with the document).</summary>
        Public Property Name2 As String
            Get
                Return CStr(Element.Attribute("name"))
            End Get
            Set(value As String)
                Element.SetAttributeValue("name", value)
            End Set
        End Property

        Public Property Description As String
            Get
                Return If(CStr(Element.Attribute("description")), "")
            End Get
            Set(value As String)
                Element.SetAttributeValue("description", value)
            End Set
        End Property
    End Class

    Public Class SwDMConfiguration14
        Inherits SwDMConfiguration10

        Friend Sub New(file As CadDocumentFile, element As XElement)
            MyBase.New(file, element)
        End Sub
    End Class

    Public Class SwDMSheet2
        Private ReadOnly element As XElement

        Friend Sub New(element As XElement)
            Me.element = element
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return CStr(element.Attribute("name"))
            End Get
        End Property

        Public Function GetPreviewPNGBitmap(ByRef [Error] As SwDmPreviewError) As Object
            [Error] = SwDmPreviewError.swDmPreviewErrorNoPreview
            Return Nothing
        End Function
    End Class

    Public Interface ISwDMView
        ReadOnly Property ReferencedDocument As String
        ReadOnly Property ReferencedConfiguration As String
    End Interface

    Public Class SwDMView
        Implements ISwDMView
        Private ReadOnly file As CadDocumentFile
        Private ReadOnly element As XElement

        Friend Sub New(file As CadDocumentFile, element As XElement)
            Me.file = file
            Me.element = element
        End Sub

        Public ReadOnly Property ReferencedDocument As String Implements ISwDMView.ReferencedDocument
            Get
                Return file.FullReference(CStr(element.Attribute("document")))
            End Get
        End Property

        Public ReadOnly Property ReferencedConfiguration As String Implements ISwDMView.ReferencedConfiguration
            Get
                Return If(CStr(element.Attribute("configuration")), "")
            End Get
        End Property
    End Class

    Public Class SwDMTable3
        Private ReadOnly rows As List(Of String())

        Friend Sub New(element As XElement)
            rows = CadDocumentFile.TableCells(element)
        End Sub

        Public Function GetRowCount() As Integer
            Return rows.Count
        End Function

        Public Function GetColumnCount() As Integer
            Return If(rows.Count = 0, 0, rows.Max(Function(r) r.Length))
        End Function

        Public Function GetCellText(Row As Integer, Column As Integer, ByRef Text As String) As Boolean
            If Row >= rows.Count OrElse Column >= rows(Row).Length Then Text = "" : Return False
            Text = rows(Row)(Column)
            Return True
        End Function
    End Class

End Namespace

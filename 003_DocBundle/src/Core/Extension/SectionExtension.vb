' Extension methods over Section that answer tree, naming and summary questions by scanning the
' flat lists in context.Data: Sections, Documents, Bundles, SectionSettings and Conditions. The
' tree exists only as ParentSectionId and SectionId links, and a ParentSectionId of 0 marks a root
' section. Most lookups are linear filters that return fresh lists. Recursive helpers walk the
' tree through GetSectionChildren or GetParent. Display names come from GetName, which combines
' GetPrefixName numbering with the bundle settings, and they feed both GetRelativePath and the PDF
' summary rows that SummaryItem writes. Generated children of an auto-grouping section share their
' parent's settings, and their documents are grouped with the parent's.
Imports System.IO
Imports System.Runtime.CompilerServices
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.Data
Imports DocBundle.Tools.PDM
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Grid

Namespace Core.Extension

    Public Module SectionExtension
        <Extension()>
        Public Function GetDocumentChildren(section As Section, context As Context) As List(Of Document)
            ' Direct documents only, in context.Data.Documents order. ToList gives a new list, so
            ' callers such as GetAutoGroupingDocumentChildren and DocumentNameExist can add to it
            ' or remove from it without touching context.Data.
            Return context.Data.Documents.Where(Function(child) child.SectionId = section.Id).ToList()
        End Function

        <Extension()>
        Public Function GetSectionChildren(section As Section, context As Context) As List(Of Section)
            ' Direct sub-sections only, in context.Data.Sections order, returned as a new list.
            Return context.Data.Sections.Where(Function(child) child.ParentSectionId = section.Id).ToList()
        End Function

        <Extension()>
        Public Function GetIndexOfLastChild(section As Section, context As Context) As Integer
            ' FindLastIndex gives -1 when the section has no child section, and that -1 is
            ' returned unchanged. Example: with Sections [A, B(parent A), C(parent A), D(parent
            ' C)], A's last child is C at index 2, and C has child D, so the recursion returns 3.
            Dim indexOfLastChild = context.Data.Sections.FindLastIndex(
                Function(s) s.ParentSectionId = section.Id)
            ' A result of 0 is also returned as is, without checking whether that child has
            ' children of its own.
            If indexOfLastChild <= 0 Then Return indexOfLastChild
            Dim child = context.Data.Sections(indexOfLastChild)
            If child.GetSectionChildren(context).Any() Then
                Return child.GetIndexOfLastChild(context)
            End If
            Return indexOfLastChild
        End Function

        <Extension()>
        Public Function GetIndex(section As Section, context As Context) As Integer
            ' Matches by Id, not by reference, and gives -1 when the section is not in
            ' context.Data.Sections.
            Return context.Data.Sections.FindIndex(Function(s) s.Id = section.Id)
        End Function

        <Extension()>
        Public Function IsParentOf(parentSection As Section, childSection As Section, context As Context) As Boolean
            ' The collected list starts with parentSection itself, so a section counts as a parent
            ' of itself. Contains relies on Section equality rather than Id.
            Dim allSectionChildren As List(Of Section) = Nothing
            GetAllSectionChildren(parentSection, context, allSectionChildren)
            Return allSectionChildren IsNot Nothing AndAlso allSectionChildren.Contains(childSection)
        End Function

        <Extension()>
        Public Function AddIfNotExists(section As Section, document As Document, context As Context) As Boolean
            ' Resolves to the Document overload below. The add is skipped only when the document
            ' already points at this section's Id. Otherwise the document is re-parented and
            ' appended to context.Data.Documents.
            If section.IsParentOf(document, context) Then Return False
            document.SectionId = section.Id
            context.Data.Documents.Add(document)
            Return True
        End Function

        <Extension()>
        Public Function IsParentOf(parentSection As Section, childDocument As Document, context As Context) As Boolean
            ' Compares Ids of the document's current section and this section, so it sees only
            ' direct membership, not membership through sub-sections.
            Return childDocument.GetSection(context).Id = parentSection.Id
        End Function

        <Extension()>
        Public Sub GetAllDocumentChildren(section As Section, context As Context, ByRef children As List(Of Document))
            If children Is Nothing Then children = New List(Of Document)
            children.AddRange(section.GetDocumentChildren(context))
            Dim sectionChildren = section.GetSectionChildren(context)
            For Each itSection In sectionChildren
                GetAllDocumentChildren(itSection, context, children)
            Next
        End Sub

        <Extension()>
        Public Sub GetAllSectionChildren(section As Section, context As Context, ByRef children As List(Of Section))
            If children Is Nothing Then children = New List(Of Section)
            children.Add(section)
            Dim sectionChildren = section.GetSectionChildren(context)
            For Each itSection In sectionChildren
                GetAllSectionChildren(itSection, context, children)
            Next
        End Sub

        <Extension()>
        Public Function GetDocumentByPath(section As Section, path As String, context As Context) As Document
            ' An empty path is rejected like a null one.
            If String.IsNullOrEmpty(path) Then Throw New ArgumentNullException(NameOf(path))
            ' Searches direct documents only. The comparison lower-cases both sides, and Nothing
            ' is returned when nothing matches.
            Dim children = section.GetDocumentChildren(context)
            Dim loweredPath = path.ToLower()
            Return children.FirstOrDefault(Function(child) loweredPath.Equals(child.GetPath(context).ToLower()))
        End Function

        <Extension()>
        Public Function GetPagesCount(section As Section, context As Context) As Integer
            ' Sums page counts of direct documents only; pages in sub-sections are not included. A
            ' section with no documents gives 0.
            Return section.GetDocumentChildren(context) _
                .Sum(Function(d) d.GetNumberOfPdfPage(context))
        End Function

        <Extension()>
        Public Sub GetChildrenAsPdfs(section As Section, ByRef pdfs As List(Of String), context As Context)
            ' Looks only at direct documents. Each result string that is not empty is appended.
            Dim children As List(Of Document) = section.GetDocumentChildren(context)
            If children Is Nothing OrElse children.Count <= 0 Then Return
            For Each child In children
                Dim edmId As Integer = child.EdmId
                Dim result = child.GetResult(context, "", CStr(edmId))
                If String.IsNullOrEmpty(result) Then Continue For
                ' The list is created on the first non-empty result, so a pdfs passed as Nothing
                ' stays Nothing when no child yields a result.
                pdfs = If(pdfs, New List(Of String))
                pdfs.Add(result)
            Next
        End Sub

        <Extension()>
        Public Function GetBundle(section As Section, context As Context) As Bundle
            ' Nothing when no bundle has the section's BundleId.
            Return context.Data.Bundles.FirstOrDefault(Function(bdl) bdl.Id = section.BundleId)
        End Function

        <Extension()>
        Public Function GetOrderInParent(section As Section, context As Context) As Integer
            Dim bundle = section.GetBundle(context)
            ' Position in the bundle's child list, or -1 when absent. A section with no matching
            ' bundle fails here.
            Return bundle.GetChildren(context).IndexOf(section)
        End Function

        <Extension()>
        Public Sub SummaryItem(section As Section, context As Context, pdfGrid As PdfGrid, predict As Boolean, settings As Settings)
            ' GetName applies the numbering prefix, so the row shows, for example, "1.2 - Elec".
            Dim sectionName = section.GetName(context)

            Dim fullName As String = sectionName
            sectionName = Nothing
            ' Each call appends exactly one grid row and fills only its first cell.
            Dim cell = pdfGrid.Rows.Add().Cells(0)
            cell.Value = fullName
            fullName = Nothing
            ' In FOLDER creation mode the cell covers one column. Otherwise it spans two.
            cell.ColumnSpan = If(settings.BundleCreationType = BundleCreationType.FOLDER, 1, 2)

            Dim stringFormat As New PdfStringFormat
            stringFormat.LineAlignment = PdfVerticalAlignment.Middle
            ' Indentation grows with depth: left padding = SummaryLeftPadding + SummaryStep *
            ' (level + 1). A root section (level 0) gets one step, and a grandchild (level 2) gets
            ' three.
            Dim style As New PdfGridCellStyle With {
                .Font = _Shared.PdfSettings.SectionTitlesFont,
                .StringFormat = stringFormat,
                .CellPadding = New Syncfusion.Pdf.PdfPaddings() With {
                    .Left = _Shared.PdfSettings.SummaryLeftPadding + _Shared.PdfSettings.SummaryStep * (GetLevel(section, context) + 1)
                },
                .Borders = New Syncfusion.Pdf.PdfBorders With {
                    .All = _Shared.PdfSettings.SummaryBorderPen
                },
                .TextPen = _Shared.PdfSettings.SectionTitlesPen,
                .TextBrush = _Shared.PdfSettings.SectionTitlesBrush
                }
            stringFormat = Nothing
            cell.Style = style
        End Sub

        <Extension()>
        Public Sub GetAllDocuments(section As Section, context As Context, ByRef documents As List(Of Document))
            ' Collects direct documents only, not those of sub-sections, and appends to any list
            ' the caller passes.
            Dim docsChildren As List(Of Document) = section.GetDocumentChildren(context)
            If docsChildren Is Nothing OrElse docsChildren.Count <= 0 Then Return
            For Each child In docsChildren
                ' Created lazily, so documents stays Nothing when the section has no direct
                ' documents.
                documents = If(documents, New List(Of Document))
                documents.Add(child)
            Next
        End Sub

        <Extension()>
        Public Sub GetSummary(section As Section, context As Context, ByRef pdfGrid As PdfGrid, predict As Boolean, settings As Settings)
            Dim sectionChildren As List(Of Section) = section.GetSectionChildren(context)
            ' Only documents whose GetResult is not blank get a summary row.
            Dim docsChildren As List(Of Document) = section.GetDocumentChildren(context).Where(Function(doc) Not String.IsNullOrWhiteSpace(doc.GetResult(context, "", ""))).ToList()
            ' A section is skipped only when it has neither sub-sections nor such documents. A
            ' section whose sub-sections are all empty still gets its own row.
            If (If(docsChildren Is Nothing, True, docsChildren.Count = 0)) AndAlso (If(sectionChildren Is Nothing, True, sectionChildren.Count = 0)) Then Return
            ' Row order is the section row, then all sub-section rows recursively, then this
            ' section's document rows. Documents therefore follow the nested sections.
            section.SummaryItem(context, pdfGrid, predict, settings)

            If sectionChildren IsNot Nothing AndAlso sectionChildren.Count > 0 Then
                For Each itSection In sectionChildren
                    GetSummary(itSection, context, pdfGrid, predict, settings)
                Next
            End If

            If docsChildren IsNot Nothing AndAlso docsChildren.Count > 0 Then
                For Each itDocument In docsChildren
                    itDocument.SummaryItem(context, pdfGrid, predict, settings)
                    ' One progress step is raised per document row written, so progress counts
                    ' documents, not sections.
                    context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg084", "", "", "", "", "", ""))
                Next
            End If

        End Sub

        <Extension()>
        Public Function GetRelativePath(section As Section, context As Context) As String
            ' Recurses up to the root and joins names with a backslash. With numbering on, a root
            ' "Plans" first among roots and its second child "Elec" give "1 - Plans\1.2 - Elec".
            Dim parent As Section = section.GetParent(context)
            Dim parentPath As String = ""
            If parent IsNot Nothing Then
                parentPath = parent.GetRelativePath(context)
            End If
            If parentPath <> "" Then
                Return parentPath & "\" & section.GetName(context)
            End If
            Return section.GetName(context)
        End Function

        <Extension()>
        Public Function GetImageIndex(section As Section, context As Context) As ImageIndex
            ' Generated status is checked first, so a generated section never gets the
            ' auto-grouping folder image.
            If section.IsGenerated Then
                If section.IsAdvancedAddSettings Then
                    Return ImageIndex.ADVANCED_ADD_GROUP
                Else
                    Return ImageIndex.SECTION_GENERATED
                End If
            End If
            If section.IsAutoGrouping(context) OrElse section.IsGeneratedChildOfAutoGroupingSection Then
                Return ImageIndex.GeneratedAutoGroupingFolder
            End If
            Return ImageIndex.SECTION
        End Function

        ''' <summary>
        ''' Get section's settings
        ''' </summary>
        ''' <param name="section"></param>
        ''' <param name="context"></param>
        ''' <returns>Section's settings</returns>
        <Extension()>
        Public Function GetSettings(section As Section, context As Context) As SectionSettings
            ' A generated child of an auto-grouping section reads its parent's settings. Nothing
            ' is returned when no SectionSettings row matches.
            Dim sectionId = If(section.IsGeneratedChildOfAutoGroupingSection, section.ParentSectionId, section.Id)
            Return context.Data.SectionSettings.FirstOrDefault(Function(ss) ss.SectionId = sectionId)
        End Function

        ''' <summary>
        ''' Get section children that is a generated chid of a auto grouping section
        ''' </summary>
        ''' <param name="section"></param>
        ''' <param name="context"></param>
        ''' <returns>collection of children, which are all generated and from auto grouping</returns>
        <Extension()>
        Public Function GetAutoGroupingSectionChildren(section As Section, context As Context) As IEnumerable(Of Section)
            ' Lazy filter; it is evaluated again each time it is enumerated.
            Return section.GetSectionChildren(context).Where(Function(s) s.IsGeneratedChildOfAutoGroupingSection)
        End Function

        ''' <summary>
        ''' Get section children that is not generated from auto grouping
        ''' </summary>
        ''' <param name="section"></param>
        ''' <param name="context"></param>
        ''' <returns>collection of children, which are not generated from auto grouping</returns>
        <Extension()>
        Public Function GetNotAutoGroupingSectionChildren(section As Section, context As Context) As IEnumerable(Of Section)
            Return section.GetSectionChildren(context).Where(Function(s) Not s.IsGeneratedChildOfAutoGroupingSection)
        End Function

        ''' <summary>
        ''' Check if a section has settings for auto grouping or not
        ''' </summary>
        ''' <param name="section"></param>
        ''' <param name="context"></param>
        ''' <returns>true if has auto grouping, otherwise false</returns>
        <Extension()>
        Public Function IsAutoGrouping(section As Section, context As Context) As Boolean
            ' A generated child would otherwise inherit the parent's AutoGrouping flag through
            ' GetSettings, so it is excluded explicitly.
            If section.IsGeneratedChildOfAutoGroupingSection Then Return False
            Dim sectionSettings = section.GetSettings(context)
            Return sectionSettings IsNot Nothing AndAlso sectionSettings.AutoGrouping
        End Function

        ''' <summary>
        ''' Check whether a section holds no document, neither directly nor in its sub-sections
        ''' </summary>
        ''' <param name="section"></param>
        ''' <param name="context"></param>
        ''' <returns></returns>
        <Extension()>
        Public Function IsWithOutChild(section As Section, context As Context) As Boolean
            Dim sectionChildren As List(Of Section) = section.GetSectionChildren(context)
            Dim docsChildren As List(Of Document) = section.GetDocumentChildren(context).ToList()

            ' True when there are no documents and no sub-sections at all.
            If (docsChildren Is Nothing OrElse docsChildren.Count = 0) AndAlso (sectionChildren Is Nothing OrElse sectionChildren.Count = 0) Then
                Return True
            End If

            ' With no direct documents, the result depends on every sub-section being empty,
            ' recursively. Example: A → B → C, with no documents anywhere, is True. A single
            ' document in C makes A False.
            If docsChildren.Count = 0 Then
                For Each itSection In sectionChildren
                    If Not itSection.IsWithOutChild(context) Then
                        Return False
                    End If
                Next
                Return True
            End If

            ' Any direct document makes the section non-empty.
            Return False
        End Function

        ''' <summary>
        ''' Move all document children (only documents, not in folder) to up
        ''' </summary>
        ''' <param name="section"></param>
        ''' <param name="context"></param>
        ''' <returns>List of documents</returns>
        <Extension()>
        Public Function MoveDocumentChilrenUp(section As Section, context As Context) As List(Of Document)
            ' The list is built before the moves and returned as it was captured, holding the same
            ' document objects that MoveUp was called on.
            Dim documents As List(Of Document) = section.GetDocumentChildren(context)
            For Each child In documents
                child.MoveUp(context)
            Next
            Return documents
        End Function

        ''' <summary>
        ''' Group and split documents in sections by getting their grouping attribute's values
        ''' </summary>
        ''' <param name="section"></param>
        ''' <param name="context"></param>
        ''' <returns>Documents splitted in group by their grouping attributes</returns>
        <Extension()>
        Public Function GroupByGroupingAttribute(section As Section, context As Context) As IEnumerable(Of IGrouping(Of String, Document))
            ' Combines direct documents with those in generated auto-grouping sub-sections, then
            ' groups them by the grouping attribute value. Blank values share the
            ' _Shared.EmptyName group. GroupBy is deferred, so the PDM lookups run on enumeration,
            ' and GetSettings must return a value for this section.
            Return GetAutoGroupingDocumentChildren(section, context) _
                .GroupBy(
                    Function(d)
                        Dim value As String = PdmMgr.Instance.GetValue(
                            section.GetSettings(context).GroupingAttribute, d.GetEdmFile(context), d.GetEdmParentFolder(context), d.FieldConverter, "")
                        If String.IsNullOrWhiteSpace(value) Then Return _Shared.EmptyName
                        Return value
                    End Function)
        End Function

        Private Function GetAutoGroupingDocumentChildren(section As Section, context As Context) As List(Of Document)
            ' GetDocumentChildren returns a new list, so AddRange here does not change
            ' context.Data.Documents. Only one level of generated sub-sections is included.
            Dim children As List(Of Document) = section.GetDocumentChildren(context)
            For Each itSection In section.GetAutoGroupingSectionChildren(context)
                children.AddRange(itSection.GetDocumentChildren(context))
            Next
            Return children
        End Function

        ''' <summary>
        ''' Get section children that are generated from auto grouping
        ''' </summary>
        ''' <param name="section">Section that has children</param>
        ''' <param name="context"></param>
        ''' <returns> Collection of all generated children   </returns>
        <Extension()>
        Public Function GetGeneratedSectionChildren(section As Section, context As Context) As IEnumerable(Of Section)
            ' Same filter as GetAutoGroupingSectionChildren, so both return the same sections.
            Return section.GetSectionChildren(context).Where(Function(s) s.IsGeneratedChildOfAutoGroupingSection)
        End Function

        ''' <summary>
        ''' Find a section children that is generated from auto grouping
        ''' </summary>
        ''' <param name="section">Section that has children</param>
        ''' <param name="sectionName"> Name of auto grouping section children</param>
        ''' <returns>The found section or nothing</returns>
        <Extension()>
        Public Function FindAutoGroupingChildSectionByName(section As Section, sectionName As String, context As Context) As Section
            If sectionName Is Nothing Then Throw New ArgumentNullException(NameOf(sectionName))
            sectionName = sectionName.ToLower()
            ' Case-insensitive match among generated children. Children with an empty Name never
            ' match, and Nothing is returned when none is found.
            Return section.GetAutoGroupingSectionChildren(context).FirstOrDefault(Function(s) Not String.IsNullOrEmpty(s.Name) AndAlso s.Name.ToLower().Equals(sectionName))
        End Function

        ''' <summary>
        ''' check is a document name exist in a section's children
        ''' </summary>
        ''' <param name="section">Section that has children</param>
        ''' <param name="ignoreDocument">Ignored document name</param>
        ''' <param name="name">Name to check</param>
        ''' <returns>True. if Exist. false otherwise</returns>
        <Extension()>
        Public Function DocumentNameExist(section As Section, ignoreDocument As Document, context As Context, name As String) As Boolean
            ' An empty name is rejected like a null one.
            If String.IsNullOrEmpty(name) Then Throw New ArgumentNullException(NameOf(name))
            Dim documentsChild As List(Of Document) = section.GetDocumentChildren(context)
            If documentsChild Is Nothing Then Return False
            ' Removal affects only this fresh list, not context.Data.Documents.
            If documentsChild.Contains(ignoreDocument) Then
                documentsChild.Remove(ignoreDocument)
            End If
            name = name.ToLower()
            ' Case-insensitive compare on CalculatedName. Documents whose CalculatedName is
            ' Nothing never match.
            Return documentsChild.Exists(Function(document) document.CalculatedName IsNot Nothing AndAlso name.Equals(document.CalculatedName.ToLower()))
        End Function

        <Extension()>
        Public Function GetBundleSettings(section As Section, context As Context) As Settings
            Return section.GetBundle(context).GetSettings(context)
        End Function

        <Extension()> Public Function GetConditions(section As Section, context As Context) As List(Of Condition)
            ' Conditions attached directly to this section, as a new list.
            Return context.Data.Conditions.Where(Function(c) c.SectionId = section.Id).ToList()
        End Function

        <Extension()>
        Public Function GetName(section As Section, context As Context, Optional withoutNumbring As Boolean = False) As String
            Dim bundle = section.GetBundle(context)
            ' The prefix is added only when the section is not generated, the bundle has Numbering
            ' on, and withoutNumbring is False. Example: "1.2 - Elec".
            Dim name As String = If(Not section.IsGenerated AndAlso bundle.Numbering AndAlso Not withoutNumbring, $"{section.GetPrefixName(context)} - {section.Name}", section.Name)
            ' In FOLDER mode invalid file-name characters are stripped, which also affects
            ' GetRelativePath and the summary rows.
            If section.GetBundleSettings(context).BundleCreationType = BundleCreationType.FOLDER Then
                name = Tools.StringMgr.INSTNACE.RemoveInvalidFileNameChars(name)
            End If
            Return name
        End Function

        <Extension()>
        Public Function GetPrefixName(section As Section, context As Context, Optional ignoreNumbering As Boolean = False) As String
            ' Returns an empty string when numbering is off, unless ignoreNumbering is set.
            If Not ignoreNumbering AndAlso Not section.GetBundle(context).Numbering Then Return ""
            Dim index As Integer = section.GetIndexBetweenBorthers(context)
            Dim parent As Section = section.GetParent(context)
            ' Ancestors are always evaluated with ignoreNumbering False. With numbering off and
            ' ignoreNumbering True, a nested section therefore gets only its own number, such as
            ' "3".
            Dim prefixParent As String = If(parent Is Nothing, Nothing, parent.GetPrefixName(context, False))
            ' One-based position among siblings, joined to the parent's prefix with a dot. The
            ' third child of a parent prefixed "2" becomes "2.3".
            Return $"{prefixParent}{If(String.IsNullOrEmpty(prefixParent), "", ".")}{index + 1}"
        End Function

        <Extension()>
        Public Function GetIndexBetweenBorthers(section As Section, context As Context) As Integer
            ' Uses reference identity, unlike GetIndex, which compares Id. An instance not held in
            ' context.Data.Sections gives -1, so its prefix number is 0.
            Return section.GetSectionBrothers(context).FindIndex(Function(s) s Is section)
        End Function

        <Extension()>
        Public Function GetSectionBrothers(section As Section, context As Context) As List(Of Section)
            ' Includes the section itself. The filter uses only ParentSectionId, so for a root
            ' section every section with ParentSectionId 0 in context.Data.Sections counts as a
            ' sibling.
            Return context.Data.Sections.Where(Function(s) s.ParentSectionId = section.ParentSectionId).ToList()
        End Function

        <Extension()>
        Public Function GetParent(section As Section, context As Context) As Section
            ' A ParentSectionId of 0 marks a root section, which has no parent.
            Return If(section.ParentSectionId = 0, Nothing, context.Data.Sections.FirstOrDefault(Function(s) s.Id = section.ParentSectionId))
        End Function

        <Extension()>
        Public Function GetLevel(section As Section, context As Context) As Integer
            Dim level As Integer = 0
            ' Counts ancestors: a root gives 0 and a child of a root gives 1. Reassigning the
            ' ByVal parameter does not affect the caller's variable.
            Do While section.ParentSectionId <> 0
                level += 1
                section = section.GetParent(context)
            Loop
            Return level
        End Function
    End Module
End Namespace

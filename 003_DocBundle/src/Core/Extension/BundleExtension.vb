' Extension methods on Bundle that walk its sections and documents and assemble them into one of
' two outputs: a single merged PDF when the creation type is LIST, or a folder tree, optionally
' zipped, when it is FOLDER. GenerateAsPdf and GenerateAsFolder are the entry points. Both first
' clear or reject existing output, let the BundleService apply advanced adds and sort when no task
' is running, and then hand per-section work to Section extensions. The PDF path builds the
' summary grid twice, merges the fly leaf, summary and document PDFs, then adds hyperlinks, a
' watermark and page numbers in that order. The module field _summaryPageCount and the Settings
' fields FlyLeafPageCount and ConvertedFlyLeaf cache counts and paths between these calls, and
' _Shared.Hyperlinks gets a new list before each non-predicting summary pass and is cleared after
' links are added.
Imports System.IO
Imports DocBundle.Data

Namespace Core.Extension

    Public Module BundleExtension

        ''' <summary>
        ''' Module-level, so one value is shared by every bundle in the process. CreatEmptySummary
        ''' and SetSummaryPageCount write it; GetSummaryPageCount with recalculate False and
        ''' AddWatermark read it.
        ''' </summary>
        Private _summaryPageCount As Integer

        <Runtime.CompilerServices.Extension()>
        Public Function GetChildren(ByVal bundle As Bundle, ByVal context As Context) As List(Of Section)
            ' Returns every section of the bundle at any depth, since ParentSectionId is not
            ' tested, and skips generated sections. The list is empty, never Nothing, when the
            ' bundle has none.
            Return context.Data.Sections.Where(Function(child) child.BundleId = bundle.Id AndAlso Not child.IsGenerated).ToList
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetFirstLevelChildren(ByVal bundle As Bundle, ByVal context As Context) As List(Of Section)
            ' Same filter as GetChildren, plus ParentSectionId = 0, so only the top-level sections
            ' are returned. The summary and the folder output start here and leave deeper levels
            ' to the section methods.
            Return context.Data.Sections.Where(Function(child) child.BundleId = bundle.Id AndAlso Not child.IsGenerated AndAlso child.ParentSectionId = 0).ToList
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetDocumentByPath(ByVal bundle As Bundle, ByVal path As String, ByVal context As Context) As Document
            If bundle Is Nothing Then Throw New ArgumentNullException("bundle")
            If String.IsNullOrEmpty(path) Then Throw New ArgumentNullException("path")
            If context Is Nothing Then Throw New ArgumentNullException("context")

            ' The path is lowercased once here, so each section lookup receives the lowercase
            ' form.
            path = path.ToLower()
            Dim doc As Document = Nothing
            Dim index As Integer = 0
            Dim found As Boolean = False
            Dim children As List(Of Section) = bundle.GetChildren(context)
            Dim count As Integer = If(children Is Nothing, 0, children.Count)

            ' Asks each section in GetChildren order and stops at the first one that returns a
            ' document. When no section matches, doc is still Nothing from the last call and that
            ' is returned.
            While Not found AndAlso index < count
                doc = children(index).GetDocumentByPath(path, context)
                found = doc IsNot Nothing
                index += 1
            End While

            Return doc
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Sub GetChildrenAsPdfs(ByVal bundle As Bundle, ByRef pdfs As List(Of String), context As Context)
            Dim children As List(Of Section) = bundle.GetChildren(context)
            If children Is Nothing OrElse children.Count <= 0 Then Exit Sub

            For Each child As Section In children
                child.GetChildrenAsPdfs(pdfs, context)
            Next
        End Sub

        <Runtime.CompilerServices.Extension()>
        Public Function GetSettings(ByVal bundle As Bundle, ByVal context As Context) As Settings
            ' Looks the settings up by the bundle's SettingsId. The result is Nothing when no row
            ' matches, and callers here dereference it without a check.
            Return context.Data.Settings.FirstOrDefault(Function(setting) setting.Id = bundle.SettingsId)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetFooterSettings(ByVal bundle As Bundle, ByVal context As Context) As FooterSettings
            ' Ignores the bundle and takes the first FooterSettings row in the data. If there is
            ' none it falls back to _Shared.DefaultFooterSetting.
            Return If(context.Data.FooterSettings.FirstOrDefault, _Shared.DefaultFooterSetting)
        End Function

        ''' <summary>
        ''' FOLDER summaries get one column and every other type gets two. Only LIST narrows the
        ''' second column to width 1, and GetSummaryWithTitle then spans the title across both
        ''' columns.
        ''' </summary>
        Private Function CreateSummaryTable(ByVal settings As Settings) As Syncfusion.Pdf.Grid.PdfGrid
            Dim table = New Syncfusion.Pdf.Grid.PdfGrid
            table.Columns.Add(If(settings.BundleCreationType = BundleCreationType.FOLDER, 1, 2))
            If settings.BundleCreationType = BundleCreationType.LIST Then
                table.Columns(1).Width = 1
            End If

            Return table
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Sub GetAllDocuments(ByVal bundle As Bundle, ByVal context As Context, ByRef documents As List(Of Document))
            Dim children As List(Of Section) = bundle.GetChildren(context)
            If children IsNot Nothing AndAlso children.Count > 0 Then
                For Each child As Section In children
                    child.GetAllDocuments(context, documents)
                Next
            End If
        End Sub

        <System.Runtime.CompilerServices.Extension>
        Public Function GetAllFoundedDocuments(bundle As Bundle, context As Context) As List(Of Document)
            ' result starts as Nothing and GetAllDocuments is left to create it. The
            ' null-conditional RemoveAll therefore skips filtering when no document was collected,
            ' and Nothing is returned.
            Dim result As List(Of Document) = Nothing
            bundle.GetAllDocuments(context, result)
            ' Drops every document whose image index state is one of the four not-found states,
            ' for PDF or other formats, basic or ADV. What remains are the documents that resolved
            ' to a file. GetImageIndexState may be evaluated up to four times per document.
            result?.RemoveAll(Function(d) d.GetImageIndexState(context) = ImageIndex.PDF_NOT_FOUND OrElse d.GetImageIndexState(context) = ImageIndex.OTHER_FORMAT_NOT_FOUND _
                                        OrElse d.GetImageIndexState(context) = ImageIndex.PDF_NOT_FOUND_ADV OrElse d.GetImageIndexState(context) = ImageIndex.OTHER_FORMAT_NOT_FOUND_ADV)

            Return result
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetAllDocumentsCount(ByVal bundle As Bundle, ByVal context As Context) As Integer
            ' The same collection as GetAllDocuments, but it returns only the count. It returns 0
            ' both when there are no sections and when the list is never created.
            Dim documents As List(Of Document) = Nothing
            Dim children As List(Of Section) = bundle.GetChildren(context)
            If children Is Nothing OrElse children.Count <= 0 Then Return 0

            For Each child As Section In children
                child.GetAllDocuments(context, documents)
            Next

            Return If(documents Is Nothing, 0, documents.Count)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Sub GetSummary(ByVal bundle As Bundle, ByVal context As Context, ByRef pdfGrid As Syncfusion.Pdf.Grid.PdfGrid, ByVal predict As Boolean, settings As Settings)
            ' Only first-level sections are passed in. The rows for deeper sections are left to
            ' Section.GetSummary, which receives the same grid, so the rows appear in section
            ' order.
            Dim children As List(Of Section) = bundle.GetFirstLevelChildren(context)
            If children Is Nothing OrElse children.Count <= 0 Then Exit Sub

            For Each child As Section In children
                child.GetSummary(context, pdfGrid, predict, settings)
            Next
        End Sub

        <Runtime.CompilerServices.Extension()>
        Private Function GetSummaryWithTitle(ByVal bundle As Bundle, ByVal context As Context, ByVal predict As Boolean, settings As Settings) As Syncfusion.Pdf.Grid.PdfGrid
            ' Builds the table, adds a centred title row that spans both columns in LIST mode,
            ' then appends the section rows. With predict True the grid serves only for page-count
            ' prediction; GenerateAsPdf builds it again with predict False to get the drawable
            ' grid.
            Dim pdfGrid = CreateSummaryTable(settings)
            Dim row = pdfGrid.Rows.Add
            Dim cell = row.Cells(0)
            cell.Value = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg002", "", "", "", "", "", "")
            If settings.BundleCreationType = BundleCreationType.LIST Then
                cell.ColumnSpan = 2
            End If
            Dim format = New Syncfusion.Pdf.Graphics.PdfStringFormat With {.LineAlignment = Syncfusion.Pdf.Graphics.PdfVerticalAlignment.Middle, .Alignment = Syncfusion.Pdf.Graphics.PdfTextAlignment.Center}
            cell.Style = New Syncfusion.Pdf.Grid.PdfGridCellStyle With {.Font = _Shared.PdfSettings.SummaryTitleFont, .StringFormat = format, .Borders = New Syncfusion.Pdf.PdfBorders With {.All = _Shared.PdfSettings.SummaryBorderPen}, .TextPen = _Shared.PdfSettings.SummaryTitlePen, .TextBrush = _Shared.PdfSettings.SummaryTitleBrush}
            row.Height = _Shared.PdfSettings.SummaryTitleHeight
            bundle.GetSummary(context, pdfGrid, predict, settings)
            Return pdfGrid
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Sub SetSummaryPageCount(ByVal bundle As Bundle, value As Integer)
            ' The bundle argument is unused. The value goes into the shared module field, and
            ' GetSummaryPageCount(recalculate False) and AddWatermark later read it.
            _summaryPageCount = value
        End Sub

        <Runtime.CompilerServices.Extension()>
        Public Function GetSummaryPageCount(ByVal bundle As Bundle, ByVal context As Context, ByVal recalculate As Boolean, ByRef pdfGrid As Syncfusion.Pdf.Grid.PdfGrid) As Integer
            Dim settings = bundle.GetSettings(context)
            ' A disabled summary page always counts as 0, whatever recalculate says.
            If Not settings.AddSummaryPage Then Return 0

            ' Without recalculate this returns the cached module field, which is 0 until something
            ' has stored a count.
            If Not recalculate Then Return _summaryPageCount
            ' Rebuilds the predicting grid, hands it back through pdfGrid and returns the
            ' predicted page count. It does not store that count; CreatEmptySummary does.
            pdfGrid = bundle.GetSummaryWithTitle(context, True, settings)
            Return _Shared.PDF_mgr.PredictNumberOfPage(pdfGrid)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetFlyLeafPageCount(ByVal bundle As Bundle, ByVal context As Context) As Integer
            Dim settings = bundle.GetSettings(context)
            ' FOLDER bundles and bundles without a fly leaf count 0 pages.
            If settings.BundleCreationType = BundleCreationType.FOLDER OrElse Not settings.AddFlyLeaf Then Return 0
            ' A positive FlyLeafPageCount works as a cache. GenerateAsPdf resets it to 0 at start
            ' and in Finally, so each generation converts and counts the fly leaf at most once
            ' through this method.
            If settings.FlyLeafPageCount > 0 Then Return settings.FlyLeafPageCount

            Dim comment As String = Nothing
            Dim pdf = bundle.GetFlyLeafAsPdf(context, comment)
            Dim flyLeafPageCount = _Shared.PDF_mgr.GetNumberOfPage(pdf)
            ' Stores the count on the settings object, so later calls in the same run, such as
            ' AddPageNumber and AddWatermark reading settings.FlyLeafPageCount, see it.
            settings.FlyLeafPageCount = flyLeafPageCount
            Return flyLeafPageCount
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function CreatEmptySummary(ByVal bundle As Bundle, ByVal context As Context, ByRef pdfGrid As Syncfusion.Pdf.Grid.PdfGrid) As String
            ' Predicts the summary page count, caches it in the module field and writes a blank
            ' PDF with that many pages to a new temp file. The grid used for the prediction comes
            ' back through pdfGrid.
            Dim outtempFile = Tools.Pdf.PdfMgr.GetTempFile
            _summaryPageCount = bundle.GetSummaryPageCount(context, True, pdfGrid)
            _Shared.PDF_mgr.CreateEmptyDocument(outtempFile, _summaryPageCount)
            Return outtempFile
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetFlyLeafAsPdf(ByVal bundle As Bundle, ByVal context As Context, ByRef Comment As String) As String
            Dim settings = bundle.GetSettings(context)
            Dim flyLeaf = settings.GetFlyLeafPath(context)
            Dim pdf As String

            ' Reuses the previously converted fly leaf when its path is set and the file still
            ' exists in the vault. Otherwise it converts the fly leaf to PDF with the publication
            ' options and remembers the result on the settings for the next call. Conversion
            ' messages come back through Comment.
            If Not String.IsNullOrEmpty(settings.ConvertedFlyLeaf) AndAlso Tools.PDM.PdmMgr.Instance.FileExists(context.EdmVault, settings.ConvertedFlyLeaf) Then
                pdf = settings.ConvertedFlyLeaf
            Else
                pdf = Tools.Convert.Converter.Instance(context).ConvertToExtension(flyLeaf, ".PDF", settings.DocPublicationOptions, Comment)
                settings.ConvertedFlyLeaf = pdf
            End If

            Return pdf
        End Function

        <System.Runtime.CompilerServices.Extension>
        Public Function GenerateAsPdf(bundle As Bundle, context As Context, outPath As String, deleteIfExists As Boolean, bundleService As Services.BundleService) As String
            ' Entry point for LIST bundles. An existing output file is deleted only when
            ' deleteIfExists is set and the file is not in use; otherwise an exception stops the
            ' run before anything is built.
            bundle.RaiseEventInfo("DocBundle.msg081", "", "")

            If Tools.PDM.PdmMgr.Instance.FileExists(context.EdmVault, outPath, False) Then
                If deleteIfExists Then
                    If Tools.IoMgr.INSTANCE.IsFileInUse(New IO.FileInfo(outPath)) Then Throw New DocBundleException(DocBundleErrorCode.FILE_IN_USE, outPath)

                    bundle.RaiseEventInfo("DocBundle.msg082", "", "")
                    Tools.IoMgr.INSTANCE.DeleteFile(outPath, context.EdmVault)
                Else
                    Throw New DocBundleException(DocBundleErrorCode.PDF_BUNDLE_FILE_EXISTS, outPath)
                End If
            End If

            ' Advanced adds, document sorting and section sorting run only when no task instance
            ' exists, and they run before anything is collected. The summary and the merge order
            ' both follow this sorted order.
            If bundleService.TaskInstance Is Nothing Then
                bundleService.ApplyAllAdvancedAdd(False)
                bundleService.SortDocuments()
                bundleService.SortSections()
            End If

            Dim edmOutFolder = IO.Path.GetDirectoryName(outPath)
            bundle.RaiseEventInfo("DocBundle.msg083", edmOutFolder, "")
            ' The output folder is created through the vault when it is a vault folder, and on
            ' disk otherwise. isEdmFolder is kept to decide on referencing and unlocking at the
            ' end.
            Dim isEdmFolder = Tools.IoMgr.INSTANCE.IsEpdmFolder(edmOutFolder, context.EdmVault)
            If Not isEdmFolder Then
                Directory.CreateDirectory(edmOutFolder)
            Else
                Tools.IoMgr.INSTANCE.CreateFolder(edmOutFolder, context.EdmVault)
            End If

            Dim settings = bundle.GetSettings(context)
            ' For any type other than LIST, only the folder is prepared and an empty string is
            ' returned.
            If settings.BundleCreationType <> BundleCreationType.LIST Then

                Return String.Empty
            End If

            ' Progress total: 1 for init, 2 per document, 4 per document plus 3 with a summary
            ' page, and 1 each for fly leaf and numbering. Example: 5 documents with all three
            ' options on gives 1 + 10 + 23 + 1 + 1 = 36.
            Dim maxSteps = 1 'Init
            Dim documentCount = bundle.GetAllDocumentsCount(context)
            maxSteps += (documentCount * 2) 'Merge and redirect
            maxSteps += (If(settings.AddSummaryPage, documentCount * 4 + 3, 0))
            maxSteps += (If(settings.AddFlyLeaf, 1, 0))
            maxSteps += (If(settings.NumberPages, 1, 0))

            context.RaiseProgressStartEvent(maxSteps)
            Dim children As List(Of Section) = bundle.GetChildren(context)
            ' A bundle with no sections fails here, after progress has started but outside the
            ' Try, so RaiseProgressEndEvent is not called for this case.
            If children Is Nothing OrElse children.Count <= 0 Then Throw New DocBundleException(DocBundleErrorCode.EMPTY_BUNDLE, Nothing)

            ' Clears NumberOfPages on each section's documents so that the page counts for this
            ' run are computed afresh. The redirect step below sets them to 1 for repeated files.
            For Each child As Section In children
                Dim docs = child.GetDocumentChildren(context)
                If docs IsNot Nothing Then
                    For Each doc As Document In docs
                        doc.NumberOfPages = 0
                    Next
                End If
            Next
            Dim pdfs As List(Of String) = Nothing
            Try
                ' Zero forces GetFlyLeafPageCount to convert and count the fly leaf again during
                ' this run.
                settings.FlyLeafPageCount = 0

                bundle.GetChildrenAsPdfs(pdfs, context)
                ' Sections that produce no PDF paths make the bundle count as empty.
                If pdfs Is Nothing OrElse pdfs.Count <= 0 Then Throw New DocBundleException(DocBundleErrorCode.EMPTY_BUNDLE, Nothing)
                Dim pdfGrid As Syncfusion.Pdf.Grid.PdfGrid = Nothing
                Dim result As Syncfusion.Pdf.Grid.PdfGridLayoutResult = Nothing
                bundle.RaiseEventInfo("DocBundle.msg084", "", "")
                bundle.RaiseEventDetachInfo()

                Try

                    ' First pass, with predict True, is used only to measure the summary. Its
                    ' predicted page count is cached so later steps can offset the document pages
                    ' by it.
                    pdfGrid = bundle.GetSummaryWithTitle(context, True, settings)
                    If settings.AddSummaryPage Then
                        Dim pn = _Shared.PDF_mgr.PredictNumberOfPage(pdfGrid)

                        bundle.SetSummaryPageCount(pn)
                    End If

                    ' With redirection, each file that occurs more than once keeps its page count
                    ' for its first document, and every later document of the same EdmFile.ID is
                    ' set to 1 page, the redirect page. Example: three documents of file 7 become
                    ' N, 1 and 1 pages.
                    If settings.RedirectToOriginalPage Then
                        Dim docs = bundle.GetAllFoundedDocuments(context)
                        Dim groupByFileId = docs.GroupBy(Function(doc) doc.EdmFile.ID)
                        For Each g In groupByFileId
                            Dim i As Boolean = True
                            For Each d In g
                                If i Then
                                    i = False
                                Else
                                    d.NumberOfPages = 1
                                End If
                            Next
                        Next
                    End If
                    _Shared.Hyperlinks = New List(Of Hyperlink)
                    ' The second summary pass, with predict False, uses the adjusted page counts
                    ' and fills the fresh _Shared.Hyperlinks list. It is drawn onto a blank
                    ' one-page document, and result receives the layout that
                    ' AddHyperLinksAndBookmarks uses later.
                    pdfGrid = bundle.GetSummaryWithTitle(context, False, settings)
                    Dim tempPath = CreateEmptyDocument()
                    Dim pdfSummary = _Shared.PDF_mgr.DrawSummaryTable(tempPath, pdfGrid, 0, result)
                    If settings.AddSummaryPage Then
                        ' The summary is always drawn, but it is put at the front of the merge
                        ' list only when the setting asks for it.
                        pdfs.Insert(0, pdfSummary)
                    End If
                Finally
                    ' Event info was detached for the summary work and is reattached here even if
                    ' building or drawing the summary throws.
                    bundle.RaiseEventAttachInfo()
                End Try

                context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg084", "", "", "", "", "", ""))

                If settings.AddFlyLeaf Then
                    bundle.RaiseEventInfo("DocBundle.msg085", "", "")
                    ' Inserted at index 0 after the summary, so the merge order is fly leaf,
                    ' summary, then document PDFs. The redirect index arithmetic below depends on
                    ' this order.
                    pdfs.Insert(0, bundle.GetFlyLeafAsPdf(context, ""))
                    context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg085", "", "", "", "", "", ""))
                End If

                Dim tempFile = Tools.Pdf.PdfMgr.GetTempFile
                bundle.RaiseEventInfo("DocBundle.msg117", "", "")

                For Each pdf In pdfs
                    ' Each path is checked in the vault with the flag True before merging. The
                    ' return value is not used.
                    Tools.PDM.PdmMgr.Instance.FileExists(context.EdmVault, pdf, True)
                Next

                If settings.RedirectToOriginalPage Then
                    Dim docs = bundle.GetAllFoundedDocuments(context)
                    ' Groups by the exact path string, while the matches inside a group compare
                    ' lowercase strings. Only paths that occur more than once get redirect
                    ' entries.
                    Dim groupByFileId = pdfs.GroupBy(Function(doc) doc)
                    For Each g In groupByFileId
                        If g.Count > 1 Then
                            ' firstDoc is the first found document whose result path equals the
                            ' group key ignoring case. Its start page is the jump target for every
                            ' later copy.
                            Dim firstDoc = docs.FirstOrDefault(Function(d) d.GetResult(context, "", "")?.ToLower.Equals(g.Key.ToLower))
                            Dim indexes = Enumerable.Range(0, pdfs.Count).Where(Function(i) pdfs(i).ToLower.Equals(g.Key.ToLower)).ToList
                            For i As Integer = 1 To indexes.Count - 1
                                ' Maps a position in pdfs back to a document. It subtracts the fly
                                ' leaf and summary that were inserted at the front, which gives a
                                ' 0-based position, and docs(index) reads it. Example: with
                                ' both front parts on, pdfs(5) gives index 3, which is docs(3).
                                ' This relies on the document PDFs being in the same order as
                                ' GetAllFoundedDocuments.
                                Dim index = indexes(i) - If(settings.AddSummaryPage, 1, 0) - If(settings.AddFlyLeaf, 1, 0)
                                Dim doc As Document = docs(index)
                                ' pageNumber and gotoPage are 0-based page indexes of the merged
                                ' file. pageNumber is the last page of this repeated copy: start
                                ' page plus page count minus two. Example: a copy starting on page
                                ' 12 with 1 page gives 11. gotoPage is the first copy's start page
                                ' minus one, so a start page of 4 gives 3.
                                Dim path = doc.GetPageNumber(context) + doc.GetNumberOfPdfPage(context) - 2
                                Dim go = firstDoc.GetPageNumber(context) - 1
                                ' The later copies are replaced in pdfs by a JSON string with
                                ' pageNumber, gotoPage, fileId and folderId. Concat receives these
                                ' strings in place of file paths, together with
                                ' RedirectHtmlContent.
                                pdfs(indexes(i)) = $"{{""pageNumber"":{path},
                                ""gotoPage"":{go},
                                ""fileId"":{doc.EdmId},
                                ""folderId"":{doc.EdmParentFolderId}}}"
                            Next
                        End If
                    Next
                End If


                bundle.RaiseEventInfo("DocBundle.msg087", "", "")
                ' The redirect HTML is passed only when redirection is on, and an empty string is
                ' passed otherwise.
                _Shared.PDF_mgr.Concat(pdfs, tempFile, If(settings.RedirectToOriginalPage, settings.RedirectHtmlContent, ""), context.EdmVault)
                pdfs = Nothing
                context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg087", "", "", "", "", "", ""))
                Try
                    bundle.RaiseEventInfo("DocBundle.msg135", "", "")
                    bundle.RaiseEventDetachInfo()
                    ' Links and bookmarks are placed using the drawn summary grid, its layout
                    ' result and the fly leaf page count. This call triggers the fly leaf
                    ' conversion and count, since the count was reset above. It returns a new file
                    ' path that replaces tempFile.
                    tempFile = _Shared.PDF_mgr.AddHyperLinksAndBookmarks(pdfGrid, bundle.GetFlyLeafPageCount(context), tempFile, result, False, context, settings.AddSummaryPage)
                    _Shared.Hyperlinks = Nothing
                Finally
                    bundle.RaiseEventAttachInfo()
                End Try
                context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg135", "", "", "", "", "", ""))

                If settings.AddWaterMark Then
                    ' The watermark skips the front pages counted in AddWatermark from the fly
                    ' leaf and summary page counts.
                    tempFile = AddWatermark(tempFile, settings, context, bundle)
                End If

                If settings.NumberPages Then
                    bundle.RaiseEventInfo("DocBundle.msg088", "", "")
                    ' Numbering receives the cached summary page count (recalculate False) and the
                    ' fly leaf count stored during the hyperlink step, so the front pages are
                    ' offset correctly.
                    tempFile = _Shared.PDF_mgr.AddPageNumber(tempFile, bundle.GetFooterSettings(context), context, bundle.GetSummaryPageCount(context, False, Nothing), settings.FlyLeafPageCount)
                    context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg088", "", "", "", "", "", ""))
                End If

                bundle.RaiseEventInfo("DocBundle.msg093", "", "")

                ' Puts the finished temp file at outPath, either added to the vault folder or
                ' copied on disk. The returned id is 0 for a disk copy.
                Dim edmId = Copy(context, outPath, tempFile)

                ' Referencing and unlocking apply only to vault output. The reference links the
                ' current vault file to the new bundle file when AddReference is set.
                If isEdmFolder Then
                    If settings.AddReference Then
                        bundle.RaiseEventInfo("DocBundle.msg094", "", "")
                        Tools.PDM.PdmMgr.Instance.AddReference(context.EdmFileId, context.EdmParentFolderId, edmId, context.EdmVault)
                    End If
                    bundle.RaiseEventInfo("DocBundle.msg095", outPath, "")
                    Tools.PDM.PdmMgr.Instance.UnLockFile(outPath, context.EdmVault)
                End If

                bundle.RaiseEventInfo("DocBundle.msg089", "", "")
                Return outPath
            Catch ex As Exception
                ' Rethrows with the original stack. The Finally still ends progress and clears the
                ' fly leaf count for the next run.
                Throw
            Finally
                context.RaiseProgressEndEvent()
                settings.FlyLeafPageCount = 0
            End Try
        End Function

        Private Function Copy(context As Context, outPath As String, tempPath As String) As Integer
            Dim edmId As Integer = 0
            Dim edmOutFolder = IO.Path.GetDirectoryName(outPath)
            ' GetFolderFromPath yields Nothing for a path outside the vault, and that selects a
            ' plain overwrite copy. Inside the vault AddFile2 adds the file under the target name,
            ' and its error code is not examined.
            Dim edmFolder = context.EdmVault.GetFolderFromPath(edmOutFolder)
            If edmFolder IsNot Nothing Then
                Dim name = IO.Path.GetFileName(outPath)
                Dim errorCode As Integer
                edmId = edmFolder.AddFile2(0, tempPath, errorCode, name, 1)
            Else
                IO.File.Copy(tempPath, outPath, True)
            End If
            Return edmId
        End Function

        Private Function CreateEmptyDocument() As String
            Dim temp = Tools.Pdf.PdfMgr.GetTempFile
            ' One blank page in the configured page size, saved to a new temp file.
            ' DrawSummaryTable draws the summary onto it.
            Dim doc = New Syncfusion.Pdf.PdfDocument
            doc.PageSettings.Size = _Shared.PdfSettings.PdfPagesSize
            doc.Pages.Add()
            doc.Save(temp)
            doc.Close(True)
            Return temp
        End Function

        <System.Runtime.CompilerServices.Extension>
        Public Sub GenerateAsFolder(bundle As Bundle, context As Context, outPath As String, deleteIfExists As Boolean, bundleService As Services.BundleService, openresult As Boolean)
            bundle.RaiseEventInfo("DocBundle.msg097", "", "")
            Dim settings = bundle.GetSettings(context)
            ' The zip always sits next to outPath with .zip appended, for example C:\Out\Bundle
            ' becomes C:\Out\Bundle.zip.
            Dim zipPath = outPath & ".zip"
            Dim path As String = ""

            Dim dirInfo = New DirectoryInfo(outPath)
            If settings.Zip Then
                If Tools.PDM.PdmMgr.Instance.FileExists(context.EdmVault, zipPath, False) Then
                    If deleteIfExists Then

                        bundle.RaiseEventInfo("DocBundle.msg098", zipPath, "")
                        Tools.IoMgr.INSTANCE.DeleteFile(zipPath, context.EdmVault)
                    Else
                        Throw New DocBundleException(DocBundleErrorCode.ZIP_FILE_EXISTS, zipPath)
                    End If
                End If

                ' With zip, the PDF summary goes to a random folder under the temp path, named
                ' after the output folder. Example: outPath ...\Bundle gives
                ' <temp>\<random>\Bundle.PDF.
                path = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetFileNameWithoutExtension(IO.Path.GetRandomFileName), $"{dirInfo.Name}.PDF")

                If _Shared.TempFile Is Nothing Then _Shared.TempFile = New List(Of String)

                ' The temp summary path is registered once in the shared temp file list, and its
                ' folder is created if missing.
                If Not _Shared.TempFile.Exists(Function(m) m = path) Then
                    _Shared.TempFile.Add(path)
                End If

                Dim pathEpdmTemp = IO.Path.GetDirectoryName(path)
                If Not IO.Directory.Exists(pathEpdmTemp) Then
                    IO.Directory.CreateDirectory(pathEpdmTemp)
                End If
            Else

                If Tools.IoMgr.INSTANCE.FolderExits(outPath, context.EdmVault) Then

                    If deleteIfExists Then
                        bundle.RaiseEventInfo("DocBundle.msg099", outPath, "")
                        ' Deleting a folder runs between its own progress start and end events,
                        ' with 0 steps.
                        context.RaiseProgressStartEvent(0)
                        Try
                            Tools.IoMgr.INSTANCE.DeleteFolder(outPath, context.EdmVault)
                        Finally
                            context.RaiseProgressEndEvent()
                        End Try
                    Else
                        Throw New DocBundleException(DocBundleErrorCode.DIRECTORY_EXISTS, outPath)
                    End If
                End If

                Dim outFolder = System.IO.Path.GetDirectoryName(outPath)

                ' Without zip, the summary sits beside the output folder rather than inside it.
                ' C:\Out\Bundle gives C:\Out\Bundle.html or C:\Out\Bundle.PDF. path stays empty
                ' for any other summary type, and the existence check below is then skipped.
                If settings.FolderSummary = FolderSummaryType.HTML Then
                    path = IO.Path.Combine(outFolder, dirInfo.Name + ".html")
                ElseIf settings.FolderSummary = FolderSummaryType.PDF Then
                    path = IO.Path.Combine(outFolder, dirInfo.Name + ".PDF")
                End If

                dirInfo = Nothing
                outFolder = Nothing

                If Not String.IsNullOrEmpty(path) AndAlso
                    Tools.PDM.PdmMgr.Instance.FileExists(context.EdmVault, path, False) Then

                    If deleteIfExists Then
                        If Tools.IoMgr.INSTANCE.IsFileInUse(New IO.FileInfo(path)) Then
                            Throw New DocBundleException(DocBundleErrorCode.FILE_IN_USE, path)
                        End If
                        bundle.RaiseEventInfo("DocBundle.msg100", path, "")
                        Tools.IoMgr.INSTANCE.DeleteFile(path, context.EdmVault)
                    Else
                        ' The same HTML_FILE_EXISTS error code is raised for an existing PDF
                        ' summary as well.
                        Throw New DocBundleException(DocBundleErrorCode.HTML_FILE_EXISTS, path)
                    End If
                End If
            End If

            If bundleService.TaskInstance Is Nothing Then
                bundleService.ApplyAllAdvancedAdd(False)
                bundleService.SortDocuments()
                bundleService.SortSections()
            End If

            If settings.BundleCreationType = BundleCreationType.FOLDER Then
                Dim maxSteps = 1
                ' Progress total: 1 plus 1 per document plus 1 for the zip. Example: 8 documents
                ' zipped gives 10 steps.
                maxSteps += bundle.GetAllDocumentsCount(context)
                maxSteps += If(settings.Zip, 1, 0)
                context.RaiseProgressStartEvent(maxSteps)
                Try
                    Dim tempFolder As String = Nothing
                    Dim isEdmFolder As Boolean = False
                    bundle.CreateRootFolder(context, outPath, settings, tempFolder, isEdmFolder)

                    Dim children As List(Of Section) = bundle.GetFirstLevelChildren(context)
                    ' Exit Sub here still passes through Finally, so progress ends, but
                    ' FinishGeneration and its summary are skipped.
                    If children Is Nothing Then Exit Sub

                    ' The list exists only with redirection. It is shared by every section so a
                    ' file already produced in one section is detected in another; when it is
                    ' Nothing, ConvertDocuments converts every document.
                    Dim generatedFiles As List(Of Tuple(Of Integer, Integer, String)) = If(settings.RedirectToOriginalPage, New List(Of Tuple(Of Integer, Integer, String)), Nothing)

                    For Each child As Section In children
                        ' Sections for which IsWithOutChild returns True get no folder.
                        If child.IsWithOutChild(context) Then Continue For
                        bundle.GenerateSection(context, outPath, settings, tempFolder, isEdmFolder, child, generatedFiles)
                    Next

                    bundle.FinishGeneration(context, outPath, settings, zipPath, path, tempFolder, isEdmFolder, openresult)

                    bundle.RaiseEventInfo("DocBundle.msg104", "", "")

                Finally
                    context.RaiseProgressEndEvent()
                End Try
            End If
        End Sub

        <System.Runtime.CompilerServices.Extension>
        Private Sub FinishGeneration(bundle As Bundle, context As Context, outPath As String, settings As Settings, zipPath As String, summaryPdfFilePath As String, tempFolder As String,
                          isEdmFolder As Boolean, openresult As Boolean)

            Dim htmlFile As IO.FileInfo = Nothing

            ' Zip mode builds the summary into a temp location, hands it to CreateZipFile, which
            ' compresses it with the temp folder and then deletes it, and finally links, unlocks
            ' and opens the zip's folder.
            If settings.Zip Then
                Select Case settings.FolderSummary
                    Case FolderSummaryType.HTML
                        htmlFile = bundle.CreateHtmlFile(context, tempFolder)
                    Case FolderSummaryType.PDF
                        If settings.FolderSummary = FolderSummaryType.PDF AndAlso settings.AddFlyLeaf Then
                            ' With a fly leaf, the summary is first written to a temp file. It is
                            ' then concatenated after the fly leaf into summaryPdfFilePath, so the
                            ' fly leaf comes first.
                            Dim summaryPdfFilePath1 = Tools.Pdf.PdfMgr.GetTempFile
                            bundle.GenerateSummary(context, settings, summaryPdfFilePath1)
                            bundle.RaiseEventInfo("DocBundle.msg085", "", "")
                            _Shared.PDF_mgr.Concat(New List(Of String) From {bundle.GetFlyLeafAsPdf(context, ""), summaryPdfFilePath1, ""}, summaryPdfFilePath, "", Nothing)
                        Else
                            bundle.GenerateSummary(context, settings, summaryPdfFilePath)
                        End If
                        htmlFile = New IO.FileInfo(summaryPdfFilePath)
                End Select

                Dim zipId = bundle.CreateZipFile(context, zipPath, tempFolder, htmlFile)

                If isEdmFolder Then
                    bundle.LinkCvdToZip(context, settings, zipId)
                    bundle.LockZipFile(context, zipPath)
                End If
                If openresult Then
                    Process.Start(IO.Path.GetDirectoryName(zipPath))
                End If
            Else
                ' Without zip, the HTML summary is generated for outPath directly, and the PDF
                ' summary is written to the sibling path chosen in GenerateAsFolder.
                Select Case settings.FolderSummary
                    Case FolderSummaryType.HTML
                        bundle.RaiseEventInfo("DocBundle.msg102", "", "")
                        Tools.Html.DirectoryContentLink.GetDirectoryContentLink.CreateDirectoryContentLinkHtml(outPath, context.EdmVault, "", isEdmFolder)
                        context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg102", "", "", "", "", "", ""))
                        If openresult Then
                            ' Opens the path chosen in GenerateAsFolder, which for the HTML
                            ' summary is the .html file beside the output folder.
                            Process.Start(summaryPdfFilePath)
                        End If
                    Case FolderSummaryType.PDF
                        ' The summary is written first. With a fly leaf it is generated again into
                        ' a temp file, the fly leaf and the first summary are concatenated into
                        ' that temp file, and the result is copied back over summaryPdfFilePath.
                        bundle.GenerateSummary(context, settings, summaryPdfFilePath)
                        If settings.FolderSummary = FolderSummaryType.PDF AndAlso settings.AddFlyLeaf Then
                            Dim summaryPdfFilePath1 = Tools.Pdf.PdfMgr.GetTempFile
                            bundle.GenerateSummary(context, settings, summaryPdfFilePath1)
                            bundle.RaiseEventInfo("DocBundle.msg085", "", "")
                            _Shared.PDF_mgr.Concat(New List(Of String) From {bundle.GetFlyLeafAsPdf(context, ""), summaryPdfFilePath}, summaryPdfFilePath1, "", Nothing)
                            IO.File.Copy(summaryPdfFilePath1, summaryPdfFilePath, True)
                        End If
                        If settings.AddWaterMark Then
                            ' The watermark is applied to the final summary file, and its result
                            ' path replaces summaryPdfFilePath for the unlock and open steps.
                            summaryPdfFilePath = AddWatermark(summaryPdfFilePath, settings, context, bundle)
                        End If
                        If isEdmFolder Then
                            bundle.RaiseEventInfo("DocBundle.msg095", summaryPdfFilePath, "")
                            Tools.PDM.PdmMgr.Instance.UnLockFile(summaryPdfFilePath, context.EdmVault)
                        End If
                        If openresult Then
                            Process.Start(summaryPdfFilePath)
                        End If
                End Select
            End If
        End Sub

        Private Function AddWatermark(tempPath As String, Settings As Settings, Context As Context, bundle As Bundle) As String
            Dim waterMarkContent As String = String.Empty

            ' Text watermarks use the text from settings and image watermarks use the resolved
            ' image path. Any other type leaves the content empty.
            Select Case Settings.WaterMarkType
                Case WaterMarkType.TEXT
                    waterMarkContent = Settings.WaterMarkText
                Case WaterMarkType.IMAGE
                    bundle.RaiseEventInfo("DocBundle.msg086", "", "")
                    waterMarkContent = Settings.GetWaterMarkImagePath(Context)
            End Select

            ' Counts the leading pages to skip: fly leaf pages when a fly leaf is added, plus the
            ' cached summary pages unless PrintWaterMarkOnSummary is set. Example: a 2-page fly
            ' leaf and a 3-page summary with printing off gives 5.
            Dim count As Integer = If(Settings.AddFlyLeaf, Settings.FlyLeafPageCount, 0)
            count += If(Settings.AddSummaryPage AndAlso Not _Shared.PdfSettings.PrintWaterMarkOnSummary, _summaryPageCount, 0)

            Return _Shared.PDF_mgr.AddWaterMark(tempPath, waterMarkContent, count, Settings.BundleCreationType)
        End Function

        <System.Runtime.CompilerServices.Extension>
        Private Sub GenerateSummary(bundle As Bundle, context As Context, settings As Settings, summaryPdfFilePath As String)
            ' The target file name is stored in _Shared.NameBundle, and a fresh hyperlink list is
            ' made before the summary grid is built.
            _Shared.NameBundle = IO.Path.GetFileNameWithoutExtension(summaryPdfFilePath)
            _Shared.Hyperlinks = New List(Of Hyperlink)
            Dim pdfGrid = bundle.GetSummaryWithTitle(context, False, settings)
            Dim tempPath = CreateEmptyDocument()
            Dim result As Syncfusion.Pdf.Grid.PdfGridLayoutResult = Nothing
            Dim pdfSummary = _Shared.PDF_mgr.DrawSummaryTable(tempPath, pdfGrid, 0, result)
            ' The True arguments are passed here, while GenerateAsPdf passes False and the
            ' AddSummaryPage setting. The finished file then goes to summaryPdfFilePath through
            ' Copy, so vault targets are added to the vault.
            Dim outtempFile = _Shared.PDF_mgr.AddHyperLinksAndBookmarks(pdfGrid, bundle.GetFlyLeafPageCount(context), pdfSummary, result, True, context, True)
            _Shared.Hyperlinks = Nothing
            Copy(context, summaryPdfFilePath, outtempFile)
        End Sub

        <System.Runtime.CompilerServices.Extension>
        Private Sub LockZipFile(bundle As Bundle, context As Context, zipPath As String)
            ' Raises info message 095 with the zip path and calls UnLockFile on the zip in the
            ' vault.
            bundle.RaiseEventInfo("DocBundle.msg095", zipPath, "")
            Tools.PDM.PdmMgr.Instance.UnLockFile(zipPath, context.EdmVault)
        End Sub


        <Runtime.CompilerServices.Extension()>
        Private Sub LinkCvdToZip(ByVal bundle As Bundle, context As Context, settings As Settings, ByVal edmZipId As Integer)
            ' A reference from the current vault file to the zip is added only when AddReference
            ' is set.
            If settings.AddReference Then
                bundle.RaiseEventInfo("DocBundle.msg105", "", "")
                Tools.PDM.PdmMgr.Instance.AddReference(context.EdmFileId, context.EdmParentFolderId, edmZipId, context.EdmVault)
            End If
        End Sub

        <System.Runtime.CompilerServices.Extension>
        Private Function CreateZipFile(bundle As Bundle, context As Context, zipPath As String, tempFolder As String, htmlFile As IO.FileInfo) As Integer
            bundle.RaiseEventInfo("DocBundle.msg103", "", "")
            Dim id As Integer
            ' Without a summary file, the parent of the temp folder is passed as the second
            ' argument. With one, the summary's full path is passed, and the summary is deleted
            ' from disk once compression returns.
            If htmlFile Is Nothing Then
                id = Tools.Zip.ZipMgr.GetZipMgr.Compress(tempFolder, IO.Path.GetDirectoryName(tempFolder), zipPath, context.EdmVault)
            Else
                id = Tools.Zip.ZipMgr.GetZipMgr.Compress(tempFolder, htmlFile.FullName, zipPath, context.EdmVault)
                IO.File.Delete(htmlFile.FullName)
            End If

            context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg103", "", "", "", "", "", ""))
            Return id
        End Function

        <System.Runtime.CompilerServices.Extension>
        Private Function CreateHtmlFile(bundle As Bundle, context As Context, tempFolder As String) As IO.FileInfo
            bundle.RaiseEventInfo("DocBundle.msg102", "", "")
            ' Builds the HTML index for the temp folder. The False flag is passed regardless of
            ' the destination, since the temp folder is on disk.
            Dim htmlFile = Tools.Html.DirectoryContentLink.GetDirectoryContentLink.CreateDirectoryContentLinkHtml(tempFolder, context.EdmVault, "", False)
            context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg102", "", "", "", "", "", ""))
            Return htmlFile
        End Function

        <System.Runtime.CompilerServices.Extension>
        Private Sub GenerateSection(bundle As Bundle, context As Context, outPath As String, settings As Settings, tempFolder As String,
                                    isEdmFolder As Boolean, section As Section, ByRef generatedFiles As List(Of Tuple(Of Integer, Integer, String)))
            ' A folder for the section is created, then its documents are written into it, and
            ' then each subsection recurses. Nested sections therefore become nested folders.
            Dim path = bundle.CreateSectionRootFolder(context, outPath, settings, tempFolder, isEdmFolder, section)
            bundle.GenerateDocumentsOfSection(context, section, path, generatedFiles, settings, outPath)
            Dim children = section.GetSectionChildren(context) 'Section > Section, recursively
            If children.Any Then
                For Each child In children
                    If child.IsWithOutChild(context) Then Continue For
                    ' The section path is passed as both outPath and tempFolder.
                    ' CreateSectionRootFolder then nests the child under its parent in either
                    ' mode.
                    bundle.GenerateSection(context, path, settings, path, isEdmFolder, child, generatedFiles)
                Next
            End If
        End Sub

        <System.Runtime.CompilerServices.Extension>
        Private Sub GenerateDocumentsOfSection(bundle As Bundle, context As Context, section As Section, path As String, ByRef generatedFiles As List(Of Tuple(Of Integer, Integer, String)),
                                               settings As Settings, OutPath As String)

            Dim documents = section.GetDocumentChildren(context)
            Dim sectionSettings = section.GetSettings(context)
            ' Documents are merged into one PDF only when the section has settings, exports PDF
            ' and has MergePdfs set. Otherwise each document is converted on its own.
            If sectionSettings IsNot Nothing AndAlso sectionSettings.ExportFormat = FileExtension.PDF AndAlso sectionSettings.MergePdfs Then
                MergeDocumentsAndCopy(bundle, context, section, path, documents, settings)
            Else
                ConvertDocuments(bundle, context, path, documents, generatedFiles, settings, OutPath)
            End If
        End Sub

        <System.Runtime.CompilerServices.Extension>
        Private Sub ConvertDocuments(bundle As Bundle, context As Context, path As String, documents As List(Of Document), ByRef generatedFiles As List(Of Tuple(Of Integer, Integer, String)),
                                     settings As Settings, OutPath As String)
            Dim result As String
            For Each doc In documents
                ' A failure while raising this info event is ignored, so it cannot stop the
                ' conversion.
                Try
                    bundle.RaiseEventInfo("DocBundle.msg149", doc.EdmFile.Name, path)
                Catch ex As Exception
                End Try
                ' A document is a repeat when the same EdmId and parent folder already produced a
                ' PDF in this run. The first occurrence is converted and recorded only if its
                ' result is a .PDF file. A repeat gets a redirect page pointing at the recorded
                ' PDF instead of a second conversion.
                Dim existing = generatedFiles?.FirstOrDefault(Function(t) t.Item1 = doc.EdmId AndAlso t.Item2 = doc.EdmParentFolderId)
                If existing Is Nothing Then
                    result = doc.GetResult(context, path, "")
                    If Not String.IsNullOrEmpty(result) AndAlso ".PDF".Equals(IO.Path.GetExtension(result).ToUpper) Then
                        generatedFiles?.Add(New Tuple(Of Integer, Integer, String)(doc.EdmId, doc.EdmParentFolderId, result))
                    End If
                Else
                    Dim comment As String
                    result = GenerateRedirectPdf(existing.Item3, path, bundle.GetSettings(context), context, doc.GetName(context, True, True), doc.EdmId, doc.EdmParentFolderId, OutPath, comment)
                End If
                ' Each produced file, converted or redirect, is unlocked in the vault.
                Tools.PDM.PdmMgr.Instance.UnLockFile(result, context.EdmVault)
            Next
        End Sub

        <System.Runtime.CompilerServices.Extension>
        Private Function GenerateRedirectPdf(ByVal targetPdfPath As String, folderPath As String, settings As Settings, context As Context, fileNameWithoutExtension As String, FileId As Integer, FolderID As Integer, OutPath As String, ByRef commentConvert As String) As String
            Dim htmlDocument = New Syncfusion.Pdf.PdfDocument()
            htmlDocument.PageSettings.Size = _Shared.PdfSettings.PdfPagesSize
            Dim HTML As String = settings.RedirectHtmlContent
            If context.EdmVault IsNot Nothing Then
                ' With a vault, variables in the redirect HTML are resolved against this
                ' document's file and folder objects before the target page is generated.
                HTML = Tools.PDM.PdmMgr.Instance.GetValue(HTML, context.EdmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, FileId), context.EdmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, FolderID), Nothing, "")
            End If

            Dim pdf = Tools.Pdf.PdfMgr.GenerateTargetPage(HTML, IO.Path.GetFileName(targetPdfPath))

            htmlDocument.Append(pdf)

            Dim dimension As Integer = 400

            ' A 400 by 400 link area centred on the page. Example: a 595 by 842 page gives x 97.5
            ' and y 221.
            Dim rect = New Drawing.RectangleF(((htmlDocument.PageSettings.Width - dimension) / 2), ((htmlDocument.PageSettings.Height - dimension) / 2), dimension, dimension)

            Dim oFrom As New Uri(IO.Path.Combine(folderPath, fileNameWithoutExtension & ".PDF"))
            Dim oTo As New Uri(IO.Path.GetDirectoryName(targetPdfPath) & IO.Path.DirectorySeparatorChar)

            ' Computes the path from the redirect PDF to the target's folder. Example: from
            ' C:\Out\A\doc.PDF to C:\Out\B\ the relative URI is ../B/, which becomes ..\B\ and
            ' then ..\B\target.PDF.
            Dim strPath As String = Uri.UnescapeDataString(oFrom.MakeRelativeUri(oTo).ToString())

            strPath = strPath.Replace("/"c, IO.Path.DirectorySeparatorChar)

            ' A relative file link keeps working when the output folder is moved or zipped as a
            ' whole. The link is transparent so only the page content shows.
            Dim link = New Syncfusion.Pdf.Interactive.PdfFileLinkAnnotation(rect, IO.Path.Combine(strPath, IO.Path.GetFileName(targetPdfPath))) With {.Color = Drawing.Color.Transparent}

            htmlDocument.Pages(0).Annotations.Add(link)

            Dim pathTemp = IO.Path.Combine(folderPath, fileNameWithoutExtension & ".PDF")

            htmlDocument.Save(pathTemp)
            htmlDocument.Close(True)

            ' The saved page is converted in place with the publication options, and conversion
            ' messages come back through commentConvert.
            Tools.Convert.Converter.Instance.Convert(pathTemp, pathTemp, "", settings.DocPublicationOptions, commentConvert)

            pdf.Close(True)
            pdf = Nothing

            Return pathTemp
        End Function

        <System.Runtime.CompilerServices.Extension>
        Private Sub MergeDocumentsAndCopy(bundle As Bundle, context As Context, section As Section, path As String, documents As List(Of Document), settings As Settings)
            Dim pdfs As New List(Of String)
            For Each doc In documents
                ' The result is fetched with an empty path. Documents without a result are left
                ' out.
                Dim result = doc.GetResult(context, "", "")
                If Not String.IsNullOrEmpty(result) Then
                    pdfs.Add(result)
                End If
            Next
            ' When no document yields a PDF, no file is written for the section.
            If pdfs.Count > 0 Then
                ' The merged file is named after the section inside the section folder.
                path = Tools.IoMgr.INSTANCE.CombinePath(path, section.GetName(context, False), ".pdf")
                Dim tempPath = Tools.Pdf.PdfMgr.GetTempFile
                bundle.RaiseEventInfo("DocBundle.msg117", "", "")
                For Each pdf In pdfs
                    Tools.PDM.PdmMgr.Instance.FileExists(context.EdmVault, pdf, True)
                Next
                bundle.RaiseEventInfo("DocBundle.msg101", section.Name, "")
                _Shared.PDF_mgr.Concat(pdfs, tempPath, "", Nothing)
                pdfs = Nothing
                If settings.AddWaterMark Then
                    tempPath = AddWatermark(tempPath, settings, context, bundle)
                End If
                Dim edmOutFolder = IO.Path.GetDirectoryName(path)
                Dim edmFolder = context.EdmVault.GetFolderFromPath(edmOutFolder)
                bundle.RaiseEventInfo("DocBundle.msg118", tempPath, path)
                ' Vault folders receive the file through AddFile and then an unlock. Other folders
                ' get an overwrite copy.
                If edmFolder IsNot Nothing Then
                    Dim name = IO.Path.GetFileName(path)
                    edmFolder.AddFile(0, tempPath, name, 0)
                    bundle.RaiseEventInfo("DocBundle.msg095", path, "")
                    Tools.PDM.PdmMgr.Instance.UnLockFile(path, context.EdmVault)
                Else
                    IO.File.Copy(tempPath, path, True)
                End If
            End If
        End Sub

        <System.Runtime.CompilerServices.Extension>
        Private Function CreateSectionRootFolder(bundle As Bundle, context As Context, outPath As String, settings As Settings, tempFolder As String, isEdmFolder As Boolean, section As Section) As String
            Dim path As String
            ' Zip mode and non-vault output build on disk under tempFolder. Only a vault
            ' destination without zip creates the section folder through the vault under outPath.
            If Not isEdmFolder OrElse settings.Zip Then
                path = IO.Path.Combine(tempFolder, section.GetName(context, False))
                bundle.RaiseEventInfo("DocBundle.msg083", path, "")
                Directory.CreateDirectory(path)
            Else
                path = IO.Path.Combine(outPath, section.GetName(context, False))
                bundle.RaiseEventInfo("DocBundle.msg083", path, "")
                Tools.IoMgr.INSTANCE.CreateFolder(path, context.EdmVault)
            End If
            Return path
        End Function

        <System.Runtime.CompilerServices.Extension>
        Private Sub CreateRootFolder(bundle As Bundle, context As Context, outPath As String, settings As Settings, ByRef tempFolder As String, ByRef isEdmFolder As Boolean)
            ' tempFolder stays empty for a vault destination without zip. In that mode the section
            ' folders are created in the vault under outPath instead.
            tempFolder = String.Empty
            isEdmFolder = Tools.IoMgr.INSTANCE.IsEpdmFolder(outPath, context.EdmVault)
            If Not isEdmFolder OrElse settings.Zip Then
                If settings.Zip Then
                    ' In zip mode the parent of outPath is created on disk so the zip can be
                    ' written there later. The tree itself is built under <temp>\<random>/<folder
                    ' name>.
                    Directory.CreateDirectory(IO.Path.GetDirectoryName(outPath))
                    Dim dirInfo = New DirectoryInfo(outPath)
                    tempFolder = dirInfo.Name
                    tempFolder = Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName & "/" & tempFolder)
                Else
                    ' A non-vault destination without zip builds in place, so tempFolder is the
                    ' output folder itself.
                    tempFolder = outPath
                End If
                bundle.RaiseEventInfo("DocBundle.msg083", tempFolder, "")
                Directory.CreateDirectory(tempFolder)
            Else
                bundle.RaiseEventInfo("DocBundle.msg083", outPath, "")
                Tools.IoMgr.INSTANCE.CreateFolder(outPath, context.EdmVault)
            End If
        End Sub

        <System.Runtime.CompilerServices.Extension>
        Public Function GetAdvanceAddSettings(bundle As Bundle, context As Context) As IEnumerable(Of AdvancedAddSettings)
            ' Returns a lazy query over the advanced add settings of this bundle, evaluated each
            ' time it is enumerated.
            Return context.Data.AdvancedAddSettings.Where(Function(advAddStg) advAddStg.BundleId = bundle.Id)
        End Function
    End Module
End Namespace

' Assembles and post-processes PDF bundles with Syncfusion and iTextSharp. It concatenates source
' files and generated "go to page" pages, converts HTML and images to PDF, and draws a summary
' grid. It also adds hyperlinks, bookmarks, watermarks and page-number footers. Most steps load a
' PDF from a path, change it, and save the result to a new path from GetTempFile, which records
' every such path in the shared TempFile list. Each returned path is then fed to the next step.
' DrawSummaryTable hands its grid layout result to AddHyperLinksAndBookmarks, and both the links
' and the bookmarks are driven by the shared Hyperlinks collection. Failures in several steps are
' reported through the shared DocBundleGenerateError flag and the MessageReport text.
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf
Imports System.IO
Imports Syncfusion.Pdf.Interactive
Imports System.Runtime.Serialization
Imports System.Text
Imports myPDMStandard2013.PDMMessage.Common.Data.Serializer
Imports Syncfusion.Pdf.Grid
Imports Syncfusion.Pdf.Graphics
Imports DocBundle.Core
Imports DocBundle.Data
Imports myPDMStandard2013

Namespace Tools.Pdf
    ''' <summary>
    ''' Stateless apart from the shared module-level values it reads and writes (Hyperlinks,
    ''' TempFile, MessageReport, DocBundleGenerateError, _Shared.PdfSettings), so any instance
    ''' behaves the same.
    ''' </summary>
    Public Class PdfMgr
        Implements IPdfMgr

        ''' <summary>
        ''' Descriptor passed as a JSON string in the Concat file list instead of a path. pageNumber
        ''' is the zero-based index, in the merged document, of the page that receives the link.
        ''' gotoPage is the zero-based index of the page the link jumps to. fileId and folderId
        ''' select the vault objects used to fill placeholders in the generated page.
        ''' </summary>
        <DataContract>
        Private Class DoubledDocumentInfo
            <DataMember>
            Friend pageNumber As Integer
            <DataMember>
            Friend gotoPage As Integer
            <DataMember>
            Friend fileId As Integer
            <DataMember>
            Friend folderId As Integer
        End Class

        ''' <summary>
        ''' Builds one PDF from the list in list order. A plain entry is loaded as a file, and a
        ''' missing file is skipped without error. A JSON entry becomes a generated page showing the
        ''' target page number. After merging, every JSON entry also gets an invisible link on its
        ''' pageNumber page. Those indices are read against the merged result, so the caller must
        ''' compute them from the final page order, after skipped or empty entries are taken into
        ''' account.
        ''' </summary>
        Public Sub Concat(filesToConcat As List(Of String), destFile As String, Optional htmlContent As String = "", Optional vault As EPDM.Interop.epdm.EdmVault5 = Nothing) Implements IPdfMgr.Concat

            ' Let us just check the inputs then create our pdf
            If filesToConcat Is Nothing Then Throw New ArgumentNullException("filesToConcat")
            If destFile Is Nothing Then Throw New ArgumentNullException("destFile")

            ' Side length, in points, of the square link area that DrawLinkRectangles centres on
            ' the page. For a page 595 points wide, the left edge is (595 - 400) / 2 = 97.5.
            Dim cote As Integer = 400                 ' Size of the link rectangle

            Dim finalDoc As New PdfDocument()
            ' The merged pages are placed in a document whose default page size comes from the
            ' shared settings.
            finalDoc.PageSettings.Size = _Shared.PdfSettings.PdfPagesSize

            Dim doubledDocumentInfos As New List(Of DoubledDocumentInfo)
            Dim serializer As New SerializerMgr(Of DoubledDocumentInfo)()
            Dim loadedDocuments As New List(Of PdfLoadedDocument)()
            Dim fileFromList As PdfLoadedDocument

            For Each fileToConcat In filesToConcat
                fileFromList = Nothing
                ' The test is a literal prefix match on {"pageNumber": with no whitespace, so a
                ' descriptor serialized with spaces or with another member first is treated as a
                ' file path and then skipped when no such file exists.
                If fileToConcat.StartsWith("{""pageNumber""" & ":") Then
                    Dim doubledDocumentInfo As DoubledDocumentInfo = Nothing
                    ' htmlContent is passed ByVal into GenerateGotoPage, so the placeholder
                    ' replacements made for one descriptor do not leak into the template used by
                    ' the next one.
                    fileFromList = GenerateGotoPage(htmlContent, serializer, fileToConcat, doubledDocumentInfo, cote, finalDoc, vault)
                    ' The descriptor is kept even if its generated page turns out empty and is not
                    ' merged, so its indices still have to be valid in the merged document.
                    doubledDocumentInfos.Add(doubledDocumentInfo)
                Else
                    If System.IO.File.Exists(fileToConcat) Then
                        fileFromList = New PdfLoadedDocument(fileToConcat, True)
                    End If
                End If

                ' Documents with no pages are dropped so that Merge only receives content.
                If Not fileFromList Is Nothing AndAlso fileFromList.Pages.Count > 0 Then
                    loadedDocuments.Add(fileFromList)
                End If
            Next
            serializer = Nothing
            Dim loadedDoc = loadedDocuments.ToArray()
            loadedDocuments = Nothing
            ' Merge appends the pages of each loaded document in array order, which defines the
            ' page indices that the descriptors refer to.
            PdfDocumentBase.Merge(finalDoc, loadedDoc)
            ' Links can only be placed after the merge, because the target pages do not exist in
            ' finalDoc before it.
            If doubledDocumentInfos.Any() Then
                DrawLinkRectangles(finalDoc, doubledDocumentInfos, cote)
            End If

            finalDoc.Save(destFile)
            finalDoc.Close(True)
            loadedDoc = Nothing
            doubledDocumentInfos = Nothing

        End Sub

        Private Shared Function GenerateGotoPage(ByVal htmlContent As String, ByVal serializer As SerializerMgr(Of DoubledDocumentInfo), fileToConcat As String, ByRef doubledDocumentInfo As DoubledDocumentInfo, ByVal cote As Integer, ByVal finalDoc As PdfDocument, ByVal vault As EPDM.Interop.epdm.EdmVault5) As PdfLoadedDocument
            ' A JSON string that does not match the descriptor shape makes the deserializer fail,
            ' and the exception reaches the caller of Concat.
            doubledDocumentInfo = serializer.DeserializeFromJson(fileToConcat)
            ' Without a vault, the template is used as it is and only the page-number placeholder
            ' is replaced.
            If vault IsNot Nothing Then
                Dim fieldConverter As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2 = Nothing
                ' Placeholders in the template are resolved from the vault file and folder whose
                ' ids come from the descriptor.
                htmlContent = PDM.PdmMgr.Instance.GetValue(htmlContent, vault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, doubledDocumentInfo.fileId), vault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, doubledDocumentInfo.folderId), fieldConverter, "")
            End If
            ' The number shown is one-based: a gotoPage of 4 (the fifth page) is printed as "5".
            Return GenerateTargetPage(htmlContent, System.Convert.ToString(doubledDocumentInfo.gotoPage + 1))
        End Function

        ''' <summary>
        ''' This method is used to add to start the document with targetContent at the center of page
        ''' </summary>
        ''' <param name="htmlContent">embedded html from which page is created</param>
        ''' <param name="targetContent">content which will appear in the page</param>
        Public Shared Function GenerateTargetPage(ByRef htmlContent As String, targetContent As String) As PdfLoadedDocument
            ' The replacements are exact and case-sensitive, so only these uppercase paragraph
            ' forms are forced to centre; a lowercase <p> keeps its alignment.
            htmlContent = htmlContent.Replace("[[PAGE_NUMBER]]", targetContent)
            htmlContent = htmlContent.Replace("<P align=left>", "<P align=center>")
            htmlContent = htmlContent.Replace("<P align=right>", "<P align=center>")
            htmlContent = htmlContent.Replace("<P align=justify>", "<P align=center>")
            htmlContent = htmlContent.Replace("<P >", "<P align=center>")
            htmlContent = htmlContent.Replace("<P>", "<P align=center>")
            ' The wrapper pushes the content 400px down and gives it the full width, so the target
            ' number appears in the middle area of the rendered page.
            htmlContent = "<html><body><div style=""position:relative;
                          margin-top: 400px;
                          width:100%;
                          height:700px;"">" & htmlContent & "</div></body></html>"
            ' The ByRef htmlContent now holds the full wrapped markup that was converted.
            Return HtmlToPdf(htmlContent)
        End Function

        ''' <summary>
        ''' This method is used to add page to pdf using html content.
        ''' </summary>
        ''' <param name="htmlContent">modeled html content of page to be added</param>
        Public Shared Function HtmlToPdf(htmlContent As String) As PdfLoadedDocument

            ' Conversion goes through a temporary file registered in TempFile, which is then
            ' reopened as a loaded document for merging.
            Dim strPath As String = HtmlToPdf2(htmlContent)
            Return New PdfLoadedDocument(strPath)
        End Function

        ''' <summary>
        ''' Renders an HTML string to PDF with the IE engine on A4 pages and returns the path of the
        ''' temporary file holding the result. The text is first passed through ToHtml so that the
        ''' few accented characters it handles are written as entities.
        ''' </summary>
        Public Shared Function HtmlToPdf2(htmlContent As String) As String
            Dim strPath As String
            'Create a HTML to PDF converter with simple settings.
            Dim htmlConverter As New Syncfusion.HtmlConverter.HtmlToPdfConverter(Syncfusion.HtmlConverter.HtmlRenderingEngine.IE)

            Dim blinkConverterSettings As New Syncfusion.HtmlConverter.IEConverterSettings()
            ' KeepWidth scales the rendered page to the PDF width, and the height follows from the
            ' content.
            blinkConverterSettings.AspectRatio = Syncfusion.HtmlConverter.AspectRatio.KeepWidth
            blinkConverterSettings.EnableHyperLink = True
            blinkConverterSettings.EnableJavaScript = True
            blinkConverterSettings.PdfPageSize = PdfPageSize.A4

            blinkConverterSettings.EnableForm = True
            ' Text lines and images may be split across page breaks rather than moved whole to the
            ' next page.
            blinkConverterSettings.SplitTextLines = True
            blinkConverterSettings.SplitImages = True
            htmlConverter.ConverterSettings = blinkConverterSettings
            Dim result As Syncfusion.Pdf.Graphics.PdfLayoutResult = Nothing
            ' The empty second argument is the base URL, so relative resources in the markup are
            ' not resolved against any folder.
            Dim finalDoc As PdfDocument = htmlConverter.Convert(ToHtml(htmlContent), "", result)
            'Save the document into a temporary file.
            strPath = GetTempFile()
            finalDoc.Save(strPath)
            ' Closing with True releases the document fully, and only the saved file is used
            ' afterwards.
            finalDoc.Close(True)
            Return strPath
        End Function

        ''' <summary>
        ''' This method is used to convert HTMLFIle to pdf.
        ''' </summary>
        ''' <param name="htmlfile">HTML file Path.</param>
        ''' <param name="outPath">Path of the pdf file to create.</param>
        Public Shared Function HtmlFileToPdf(htmlfile As String, outPath As String) As String
            'Create a HTML to PDF converter with simple settings.
            Dim htmlConverter As New Syncfusion.HtmlConverter.HtmlToPdfConverter(Syncfusion.HtmlConverter.HtmlRenderingEngine.IE)

            Dim blinkConverterSettings As New Syncfusion.HtmlConverter.IEConverterSettings()
            blinkConverterSettings.AspectRatio = Syncfusion.HtmlConverter.AspectRatio.KeepWidth
            blinkConverterSettings.EnableHyperLink = True
            blinkConverterSettings.EnableJavaScript = True
            blinkConverterSettings.PdfPageSize = PdfPageSize.A4

            blinkConverterSettings.EnableForm = True
            blinkConverterSettings.SplitTextLines = True
            blinkConverterSettings.SplitImages = True
            htmlConverter.ConverterSettings = blinkConverterSettings
            Dim result As Syncfusion.Pdf.Graphics.PdfLayoutResult = Nothing
            ' Unlike HtmlToPdf2, the input is a file path and is not passed through ToHtml, and
            ' the output goes to the caller's path instead of a temporary file.
            Dim finalDoc As PdfDocument = htmlConverter.Convert(htmlfile, result)
            'Save the document.
            finalDoc.Save(outPath)
            finalDoc.Close(True)
            Return outPath
        End Function

        ''' <summary>
        ''' Rename name bookmark
        ''' </summary>
        ''' <param name="result">path file pdf</param>
        ''' <param name="ID">Level title of job to number the bookmark</param>
        Friend Sub RenameBookmarks(ByVal result As String, ByVal ID As String)
            ' Prefixes every top-level bookmark title with ID and a bar, so that CreateBookmark
            ' can later find this file's bookmarks inside the merged document by that prefix. A
            ' title that already has the prefix is left alone, so repeated calls do not stack
            ' prefixes. On failure the error is logged and the file is left unchanged.
            Try
                Dim fileToBeModify As New FileInfo(result)
                ' Clearing the attributes lets the in-place Save below overwrite a file that was
                ' marked read-only.
                fileToBeModify.Attributes = FileAttributes.Normal
                Dim loadedDocument As PdfLoadedDocument = New PdfLoadedDocument(result)
                Dim bookmarks As PdfBookmarkBase = loadedDocument.Bookmarks
                Dim bookmark As PdfLoadedBookmark
                ' Only the top level is visited; child bookmarks keep their titles and move along
                ' with their renamed parent.
                For Each bookmark In bookmarks
                    If Not bookmark.Title.StartsWith(ID & "|") Then
                        bookmark.Title = ID & "|" & bookmark.Title
                    End If
                Next

                ' Save with no argument writes back to the same file that was loaded.
                loadedDocument.Save()
                loadedDocument.Close(True)
            Catch ex As Exception
                _Shared.Standard.myCAD_WriteInLog("RenameBookmarks : " & ex.Message, False, Nothing)
                _Shared.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' This methode replace special characters
        ''' </summary>
        ''' <param name="txt">string to convert</param>
        ''' <returns>html string safe</returns>
        Private Shared Function ToHtml(ByVal txt As String) As String
            ' Each pair maps a character to its entity, and the pairs are applied in order to the
            ' whole text; characters not in the table pass through unchanged.
            Dim table As String()() = New String()() {New String() {"à", "&agrave;"}, New String() {"á", "&aacute;"}, New String() {"ã", "&atilde;"}, New String() {"°", "&deg"}}
            For i As Integer = 0 To table.Length - 1

                txt = txt.Replace(table(i)(0), table(i)(1))
            Next

            Return txt
        End Function

        ''' <summary>
        ''' We draw the link rectangles that lead to the target pages
        ''' </summary>
        Private Shared Sub DrawLinkRectangles(ByVal finalDoc As PdfDocument, ByVal doubledDocumentInfos As List(Of DoubledDocumentInfo), ByVal cote As Integer)
            Try
                ' One rectangle, centred on the default page size, serves every link, matching the
                ' centred target number drawn by GenerateTargetPage.
                Dim rectangle As New RectangleF((finalDoc.PageSettings.Width - cote) / 2, (finalDoc.PageSettings.Height - cote) / 2, cote, cote)

                For Each documentInfo As DoubledDocumentInfo In doubledDocumentInfos
                    Dim link As New PdfDocumentLinkAnnotation(rectangle)
                    ' The transparent colour makes the clickable area invisible over the page
                    ' content.
                    link.Color = Color.Transparent
                    ' An index outside the merged document throws here; the error is logged, and
                    ' the links after it are not drawn.
                    Dim page As PdfPage = finalDoc.Pages.Item(documentInfo.gotoPage)
                    link.Destination = New PdfDestination(page)

                    finalDoc.Pages.Item(documentInfo.pageNumber).Annotations.Add(link)
                Next
            Catch ex As Exception
                _Shared.Standard.myCAD_WriteInLog("DrawLinkRectangles : " & ex.Message, False, Nothing)
                _Shared.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Add water mark
        ''' </summary>
        ''' <param name="path">Path file PDF</param>
        ''' <param name="waterMarkTextOrImagePath">File image or text</param>
        ''' <param name="waterMarkSkipDocCount">Start add watermark after nbPage</param>
        ''' <param name="blFolder">Result file pdf = in fold else result file pdf in Temps folder</param>
        Public Function AddWaterMark(ByVal path As String, ByVal waterMarkTextOrImagePath As String, ByVal waterMarkSkipDocCount As Integer, blFolder As BundleCreationType) As String
            ' Stamps text or an image on every page from index waterMarkSkipDocCount onward and
            ' returns the path of the result. If the argument names an existing file it is drawn
            ' as an image, otherwise it is drawn as text. An empty argument returns the input path
            ' without loading the file. With a skip of 2 on a five-page file, the third to fifth
            ' pages (indices 2 to 4) are stamped.
            Dim result As String
            Dim doc As PdfLoadedDocument = Nothing
            Try
                If String.IsNullOrEmpty(waterMarkTextOrImagePath) Then
                    Return path
                End If

                doc = New PdfLoadedDocument(path)

                Dim pageCount = doc.Pages.Count
                Dim waterMarkSize As SizeF
                Dim image As PdfImage

                For i As Integer = waterMarkSkipDocCount To pageCount - 1
                    Dim page As PdfPageBase = doc.Pages(i)
                    Dim graphics As PdfGraphics = page.Graphics
                    ' Saving and restoring the graphics state keeps the translation, transparency
                    ' and rotation from affecting anything drawn on the page afterwards.
                    graphics.Save()
                    ' Moving the origin to the page centre before rotating makes the mark turn
                    ' around the centre. Drawing at minus half its size then centres it exactly.
                    graphics.TranslateTransform(graphics.ClientSize.Width / 2, graphics.ClientSize.Height / 2)
                    graphics.SetTransparency(_Shared.PdfSettings.WaterMarkTransparency)
                    graphics.RotateTransform(_Shared.PdfSettings.WaterMarkAngleOfRotation)

                    If File.Exists(waterMarkTextOrImagePath) Then
                        ' The image is loaded once on the first stamped page and reused for the
                        ' rest.
                        If image Is Nothing Then
                            image = New PdfBitmap(waterMarkTextOrImagePath)
                        End If
                        graphics.DrawImage(image, New PointF(CSng((-(image.PhysicalDimension.Width) / 2)), CSng((-(image.PhysicalDimension.Height) / 2))))
                    Else
                        ' A default SizeF compares equal to Nothing, so the text is measured once
                        ' and the size reused on later pages.
                        If waterMarkSize = Nothing Then
                            waterMarkSize = _Shared.PdfSettings.WaterMarkTextFont.MeasureString(waterMarkTextOrImagePath)
                        End If
                        graphics.DrawString(waterMarkTextOrImagePath, _Shared.PdfSettings.WaterMarkTextFont, _Shared.PdfSettings.WaterMarkTextPen, _Shared.PdfSettings.WaterMarkTextBrush, New PointF(-waterMarkSize.Width / 2, -waterMarkSize.Height / 2))
                    End If

                    graphics.Restore()
                Next

                ' The viewer opens with the bookmark panel shown.
                doc.ViewerPreferences.PageMode = PdfPageMode.UseOutlines


                Dim tmpResultPath As String
                ' A folder bundle is overwritten in place; any other type goes to a new temporary
                ' file so that the input stays untouched.
                If blFolder = BundleCreationType.FOLDER Then
                    tmpResultPath = path
                Else
                    tmpResultPath = GetTempFile()
                End If

                doc.Save(tmpResultPath)
                doc.Close(True)

                result = tmpResultPath
            Catch ex As Exception
                _Shared.Standard.myCAD_WriteInLog("AddWaterMark : " & ex.Message, False, Nothing)
                _Shared.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
                ' On failure the document is released and the error flag is set, and the
                ' translated message is appended once to MessageReport. The input path is returned
                ' so that the bundle continues without a watermark.
                If doc IsNot Nothing Then doc.Close(True)
                DocBundleGenerateError = True
                If Not MessageReport.Contains(_Shared.Standard.mcmyCAD.Traduction("DocBundle.msg166", "", "", "", "", "")) Then
                    MessageReport &= "<BR>" & _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg166", "", "", "", "", "")
                End If
                Return path
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Writes to path a document holding pdfGrid, laid out from the header height down to the
        ''' footer and paginated onto as many pages as it needs. The file is first saved with one
        ''' blank page, then reloaded and appended to a fresh document. Drawing therefore happens on
        ''' an appended page, as DrawSummaryTable does. A null grid leaves just the single blank
        ''' page.
        ''' </summary>
        Public Sub CreateDocument(path As String, pdfGrid As Syncfusion.Pdf.Grid.PdfGrid) Implements IPdfMgr.CreateDocument
            Dim finalDoc As New PdfDocument()             ' We create a new doc
            finalDoc.PageSettings.Size = _Shared.PdfSettings.PdfPagesSize

            finalDoc.Pages.Add()
            finalDoc.Save(path)
            finalDoc.Close(True)

            finalDoc = Nothing
            finalDoc = New PdfDocument()
            Dim loadedDocument As PdfLoadedDocument = New PdfLoadedDocument(path)
            finalDoc.Append(loadedDocument)
            loadedDocument = Nothing

            Dim page As PdfPage = finalDoc.Pages(0)
            Dim pageClientSize As SizeF = page.GetClientSize()
            ' With a client height of 800 and a footer of 50, the paginate bounds are 750 high,
            ' starting at the header height on every page.
            pageClientSize.Height -= _Shared.PdfSettings.FooterHeight

            Dim layoutFormat As New PdfGridLayoutFormat With {
                    .Layout = PdfLayoutType.Paginate,
                    .Break = PdfLayoutBreakType.FitPage,
                    .PaginateBounds = New RectangleF(New PointF(0, _Shared.PdfSettings.HeaderHeight), pageClientSize)
                }
            pageClientSize = Nothing
            pdfGrid?.Draw(page, New PointF(0, _Shared.PdfSettings.HeaderHeight), layoutFormat)

            page = Nothing
            layoutFormat = Nothing
            pdfGrid = Nothing

            ' The result overwrites the one-page file saved above.
            finalDoc.Save(path)
            finalDoc.Close(True)
        End Sub

        ''' <summary>
        ''' Return number of page of pdf file
        ''' </summary>
        ''' <param name="path">path Pdf file</param>
        ''' <returns>number of page</returns>
        Public Function GetNumberOfPage(path As String) As Integer Implements IPdfMgr.GetNumberOfPage
            ' An empty path or a missing file counts as zero pages instead of raising an error.
            If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then
                Return 0
            End If
            Dim loadedDocument As New PdfLoadedDocument(path)
            Dim nb As Integer = loadedDocument.Pages.Count
            loadedDocument.Close(True)
            Return nb
        End Function

        ''' <summary>
        ''' Lays the grid out into a temporary file exactly as CreateDocument does and counts the
        ''' pages. The result is at least 1, even for a null grid.
        ''' </summary>
        Public Function PredictNumberOfPage(pdfGrid As Syncfusion.Pdf.Grid.PdfGrid) As Integer Implements IPdfMgr.PredictNumberOfPage
            Dim tmpFile As String = PdfMgr.GetTempFile

            CreateDocument(tmpFile, pdfGrid)

            Return GetNumberOfPage(tmpFile)
        End Function

        ''' <summary>
        ''' Sub create empty pdf document 
        ''' </summary>
        ''' <param name="path">path file pdf</param>
        ''' <param name="pageCount">number of page to add</param>
        Public Sub CreateEmptyDocument(path As String, pageCount As Integer) Implements IPdfMgr.CreateEmptyDocument
            ' Whitespace-only paths are rejected as well as empty or null ones.
            If String.IsNullOrWhiteSpace(path) Then
                Throw New ArgumentNullException("path")
            End If

            ' For zero or a negative count, nothing is written and no file is created.
            If pageCount > 0 Then
                Dim finalDoc As New PdfDocument()             ' We create a new doc

                finalDoc.PageSettings.Size = _Shared.PdfSettings.PdfPagesSize

                For i As Integer = 0 To pageCount - 1
                    finalDoc.Pages.Add()
                Next

                finalDoc.Save(path)
                finalDoc.Close(True)
            End If
        End Sub

        ''' <summary>
        ''' Draws the summary grid into a copy of pathIn, starting at the zero-based page pageNum,
        ''' and returns the copy's temporary path. The layout result goes back through the ByRef
        ''' result, and AddHyperLinksAndBookmarks later uses its bounds to place links over the
        ''' rows. An out-of-range pageNum throws to the caller.
        ''' </summary>
        Public Function DrawSummaryTable(pathIn As String, pdfGrid As PdfGrid, pageNum As Integer, ByRef result As PdfGridLayoutResult) As String
            Dim document As PdfLoadedDocument = New PdfLoadedDocument(pathIn)
            Dim finalDocument As New PdfDocument
            finalDocument.Append(document)

            Dim page As PdfPage = finalDocument.Pages(pageNum)
            Dim pageClientSize As SizeF = page.GetClientSize()
            pageClientSize.Height -= _Shared.PdfSettings.FooterHeight


            Dim layoutFormat As New PdfGridLayoutFormat With {
                    .Layout = PdfLayoutType.Paginate,
                    .Break = PdfLayoutBreakType.FitElement,
                    .PaginateBounds = New RectangleF(New PointF(0, _Shared.PdfSettings.HeaderHeight), pageClientSize)
                }
            pageClientSize = Nothing
            result = pdfGrid.Draw(page, New PointF(0, _Shared.PdfSettings.HeaderHeight), layoutFormat)

            page = Nothing
            pdfGrid = Nothing
            layoutFormat = Nothing
            pathIn = Nothing

            Dim path As String = GetTempFile()
            ' The appended pages are read from the source document when the new one is saved.
            finalDocument.Save(path)
            document.Close(True)
            document = Nothing

            Return path
        End Function

        ''' <summary>
        ''' Create overlay file pdf
        ''' </summary>
        ''' <param name="pdfGrid">Grid drew</param>
        ''' <param name="pageNum">1er page to add hyperlink</param>
        ''' <param name="path">path file pdf</param>
        ''' <param name="result">Grid layoutresult</param>
        ''' <param name="isForFolder">False = Result file pdf in Tmps, True = Result file pdf in Fold (for folder)</param>
        ''' <param name="ctx">is context by default</param>
        ''' <returns>path of overlay file Pdf</returns>
        Public Function AddHyperLinksAndBookmarks(ByVal pdfGrid As PdfGrid, ByVal pageNum As Integer, ByVal path As String, ByVal result As PdfGridLayoutResult, ByVal isForFolder As Boolean, ByVal ctx As DocBundle.Data.Context, AddSummaryPage As Boolean) As String
            ' Copies path into a new temporary file and adds the summary hyperlinks and bookmarks
            ' to the copy. The copy is saved before any change and again after each stage, so that
            ' if a later stage fails, outPath still holds the last completed state. The returned
            ' path is the copy even when a stage fails, in which case the error flag and report
            ' message are set.
            Dim pageForAnnotationsIndex As Integer = pageNum
            ' Both counters are passed ByRef down to CreatHyperlink and carry the current summary
            ' page and first row on it from one hyperlink to the next.
            Dim startRowIndex As Integer = 0

            Dim doc As PdfLoadedDocument = New PdfLoadedDocument(path)

            Dim finalDoc As PdfDocument = New PdfDocument
            Dim outPath As String = PdfMgr.GetTempFile()
            finalDoc.Append(doc)
            finalDoc.Save(outPath)
            Try
                If AddSummaryPage Then
                    ' The client size of the first summary page is used as the page height for all
                    ' summary pages.
                    Dim pageClientSize As SizeF = finalDoc.Pages(pageNum).GetClientSize()
                    finalDoc.ViewerPreferences.PageMode = PdfPageMode.UseOutlines
                    finalDoc.Save(outPath)
                    AddHyperLinks(pdfGrid, result, pageForAnnotationsIndex, startRowIndex, finalDoc, pageClientSize, isForFolder)
                    pdfGrid = Nothing
                    result = Nothing
                    pageClientSize = Nothing

                    finalDoc.Save(outPath)
                End If

                ' Bookmarks are only built for the single-file bundle; a folder bundle keeps
                ' launch buttons instead.
                If Not isForFolder Then
                    AddBookmarks(finalDoc, ctx)
                End If

                finalDoc.Save(outPath)

            Catch ex As Exception
                _Shared.Standard.myCAD_WriteInLog("AddHyperLinksAndBookmarks : " & ex.Message, False, Nothing)
                _Shared.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
                DocBundleGenerateError = True
                If Not MessageReport.Contains(_Shared.Standard.mcmyCAD.Traduction("DocBundle.msg167", "", "", "", "", "")) Then
                    MessageReport &= "<BR>" & _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg167", "", "", "", "", "")
                End If
            End Try
            ' The new document is closed before its source, because its appended pages are read
            ' from the source until it is closed.
            finalDoc.Close()
            doc.Close(True)
            doc = Nothing
            path = Nothing

            Return outPath
        End Function

        ''' <summary>
        ''' Adds a clickable area for each entry of Hyperlinks over its summary row: on the first
        ''' cell, and also on the second cell when not building a folder. The page and row counters
        ''' advance and are never rewound, so the entries must come in grid row order. An entry
        ''' whose row comes before the current start row gets the top of the current page.
        ''' </summary>
        Private Shared Sub AddHyperLinks(ByVal pdfGrid As PdfGrid, ByVal result As PdfGridLayoutResult, ByRef pageForAnnotationsIndex As Integer, ByRef startRowIndex As Integer, ByVal document As PdfDocument, ByVal pageClientSize As SizeF, ByVal isForFolder As Boolean)
            Dim pageForAnnotationsStart As Integer = pageForAnnotationsIndex
            For Each docLink In Hyperlinks

                CreatHyperlink(pdfGrid, result, pageForAnnotationsIndex, pageForAnnotationsStart, startRowIndex, document, pageClientSize, isForFolder, docLink, 0)

                If Not isForFolder Then
                    CreatHyperlink(pdfGrid, result, pageForAnnotationsIndex, pageForAnnotationsStart, startRowIndex, document, pageClientSize, isForFolder, docLink, 1)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Finds where docLink's row was drawn by adding up row heights from startRowIndex, and
        ''' moves to the next page whenever the next row would start past the usable height. It then
        ''' places a go-to link to the document's first page, or for a folder, a transparent button
        ''' that opens the generated file by relative path.
        ''' </summary>
        Private Shared Sub CreatHyperlink(ByVal pdfGrid As PdfGrid, ByVal result As PdfGridLayoutResult, ByRef pageForAnnotationsIndex As Integer, ByRef pageForAnnotationsStart As Integer, ByRef startRowIndex As Integer, ByVal document As PdfDocument, ByVal pageClientSize As SizeF, ByVal isForFolder As Boolean, docLink As Hyperlink, cellindex As Integer)
            Dim row As PdfGridRow = docLink.Row
            Dim page As Integer = docLink.PageNumber

            ' Get the bounds of the cell on the row.
            Dim cell = row.Cells(cellindex)
            Dim cellValue = cell.Value
            ' The rectangle covers the measured text, not the whole cell; its height is extended
            ' by the vertical offset below.
            Dim bounds As SizeF = cell.Style.Font.MeasureString(CStr(cellValue), cell.Style.StringFormat)
            cellValue = Nothing
            ' Centres the text vertically in the row. A row 20 high holding text 12 high gives an
            ' offset of 4, and a rectangle height of 16.
            Dim yOffst As Single = (row.Height - bounds.Height) / 2
            bounds.Height += yOffst

            ' Get the items on the page that can hit the hyper link rectangle.
            Dim endRowIndex As Integer = pdfGrid.Rows.IndexOf(row)
            row = Nothing
            ' Small margin added to the break test so that a row ending right at the limit is
            ' moved to the next page.
            Const RECTCORRECTOR As Double = 1.05

            'set the hyperlink rectangle left and top values - Customized the values to determine better hyperlink area 
            Dim left As Single = result.Bounds.Location.X + If(cellindex = 0, 0, pdfGrid.Columns(0).Width)
            Dim top As Single = result.Bounds.Location.Y
            For i As Integer = startRowIndex To endRowIndex - 1
                top = top + pdfGrid.Rows(i).Height
                ' With a client height of 800, a footer of 50, a rectangle height of 16 and an
                ' offset of 4, the break happens once top reaches 728.95. top is then reset to the
                ' grid's top and the page index is advanced.
                If (top + yOffst) >= pageClientSize.Height - _Shared.PdfSettings.FooterHeight - bounds.Height - RECTCORRECTOR Then
                    top = result.Bounds.Location.Y
                    pageForAnnotationsIndex = pageForAnnotationsIndex + 1
                    ' The row at i + 1 becomes the first row on the new page, so later sums start
                    ' from it.
                    startRowIndex = i + 1
                End If
            Next
            top += yOffst
            left += cell.Style.CellPadding.Left
            cell = Nothing

            ' Widen the rectangle a little so that the link is easier to click.
            bounds.Width += 1
            Dim hyperLinkRect As New RectangleF(left, top, bounds.Width, bounds.Height)
            bounds = Nothing

            If Not isForFolder Then
                Dim link As PdfDocumentLinkAnnotation = New PdfDocumentLinkAnnotation(hyperLinkRect)
                hyperLinkRect = Nothing
                Dim pageNumber As Integer = page
                Dim pageCount As Integer = document.Pages.Count
                ' docLink.PageNumber is a zero-based page index in this document; the link jumps
                ' to that page.
                Dim pagetoadd = document.Pages.Item(page)
                link.Destination = New PdfDestination(pagetoadd)
                pagetoadd = Nothing
                link.Color = New PdfColor(_Shared.PdfSettings.HyperLinkRectangleColor)

                document.Pages(pageForAnnotationsIndex).Annotations.Add(link)
            Else
                Dim annotation As PdfButtonField = New PdfButtonField(document.Pages(pageForAnnotationsIndex), "                ")
                annotation.Bounds = hyperLinkRect
                annotation.BackColor = Color.Transparent
                annotation.BorderColor = Color.Transparent
                annotation.ForeColor = Color.Transparent
                annotation.ToolTip = docLink.RelativePathOfGeneratedDocument
                ' The relative path is resolved from the folder of the bundle file, so the
                ' generated documents must keep their place next to it.
                Dim launchAction As PdfLaunchAction = New PdfLaunchAction(docLink.RelativePathOfGeneratedDocument, PdfFilePathType.Relative)
                annotation.Actions.GotFocus = launchAction
                document.Form.Fields.Add(annotation)
            End If
        End Sub

        ''' <summary>
        ''' Create bookmarks for the sections document
        ''' </summary>
        ''' <param name="document">Syncfusion.Pdf.PdfDocument in use</param>
        Private Shared Sub AddBookmarks(ByVal document As PdfDocument, ByVal ctx As DocBundle.Data.Context)
            ' Builds the outline in this order: a flyleaf entry, a summary entry nested under it
            ' when it exists, then one entry per top-level, non-generated section that has
            ' children. The section entries go under the summary or flyleaf entry, or at the top
            ' level when neither is enabled. Only the first Settings record is read.
            Dim setting As Core.Settings = ctx.Data.Settings.First()
            Dim parentBookmark As PdfBookmark = AddBookmarkForFlyLeaf(document, setting)
            'add bookmark of the summary list page as name summary
            parentBookmark = AddBookMarkForSummary(document, parentBookmark, setting)
            'bookmark of the others sections
            For Each sec In ctx.Data.Sections.Where(Function(s) s.ParentSectionId = 0 AndAlso Not s.IsGenerated)
                If Not sec.IsWithOutChild(ctx) Then
                    AddBookmarks(document, sec, ctx, parentBookmark)
                End If

            Next
        End Sub

        Private Shared Function AddBookMarkForSummary(ByVal document As PdfDocument, ByVal headerBookmarks As PdfBookmark, setting As Core.Settings) As PdfBookmark
            If setting.AddSummaryPage Then
                ' If there is no flyleaf bookmark, the summary entry is added at the top level
                ' instead.
                headerBookmarks = If(headerBookmarks, document.Bookmarks).Add(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg146", "", "", "", "", "", ""))
                ' The summary starts right after the flyleaf pages; with two flyleaf pages it is
                ' the page at index 2.
                Dim page As PdfPage = document.Pages(setting.FlyLeafPageCount)
                headerBookmarks.Destination = New PdfDestination(page)
            End If
            Return headerBookmarks
        End Function

        Private Shared Function AddBookmarkForFlyLeaf(ByVal document As PdfDocument, setting As Core.Settings) As PdfBookmark
            If setting.AddFlyLeaf Then
                Dim header = document.Bookmarks.Add(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg145", "", "", "", "", "", ""))
                Dim page As PdfPage = document.Pages(0)
                header.Destination = New PdfDestination(page)
                Return header
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Add bookmark of a section and its childrens
        ''' </summary>
        ''' <param name="document">Syncfusion.Pdf.PdfDocument in use</param>
        ''' <param name="section">the section which we will add boomarks </param>
        Private Shared Sub AddBookmarks(ByVal document As PdfDocument, ByVal section As Core.Section, ByVal ctx As DocBundle.Data.Context, parentSectionBookmark As Syncfusion.Pdf.Interactive.PdfBookmark)
            ' Depth-first: the section's own entry comes first, then the entries of its child
            ' sections, then the entries of its documents, so child sections are listed before the
            ' section's own documents.
            Dim headerBookmarks As PdfBookmark = CreateBookmark(document, section, ctx, parentSectionBookmark)

            For Each sec In section.GetSectionChildren(ctx)
                If Not sec.IsWithOutChild(ctx) Then
                    AddBookmarks(document, sec, ctx, headerBookmarks)
                End If
            Next

            CreateChildBookmarks(document, section, headerBookmarks)
        End Sub

        ''' <summary>
        ''' Sub to replace bookmark from a document before fusion
        ''' </summary>
        ''' <param name="document">Pdf document</param>
        ''' <param name="section">Core.Section</param>
        ''' <param name="sectionBookmark">Current bookmark</param>
        Private Shared Sub CreateChildBookmarks(document As PdfDocument, section As Core.Section, sectionBookmark As PdfBookmark)
            Dim sectionName As String = section.ParentSectionId & "\" & section.Name & "\"
            ' The documents of the section are matched by SectionId in Hyperlinks order, and each
            ' one's bookmarks are found by its DocumentNameID prefix.
            For Each docLink In Hyperlinks.Where(Function(h) h.SectionId = section.Id)
                CreateBookmark(document, docLink, sectionBookmark, docLink.DocumentNameID)
            Next
        End Sub

        ''' <summary>
        ''' make section bookmark rename
        ''' </summary>
        ''' <param name="document">Pdf document</param>
        ''' <param name="docLink">Document meta</param>
        ''' <param name="sectionBookmark">current bookmark</param>
        ''' <param name="nameOldBookmarkFile">nameID old Bookmarks</param>
        Private Shared Sub CreateBookmark(document As PdfDocument, docLink As Hyperlink, sectionBookmark As PdfBookmark, nameOldBookmarkFile As String)
            ' Adds an entry titled with the first cell of the document's summary row and pointing
            ' to its first page. Under it, it rebuilds the bookmarks that the source file brought
            ' in, which RenameBookmarks prefixed with the document's id and a bar. Each copied
            ' bookmark loses its prefix. One prefixed top-level entry is removed from the document
            ' for each one copied. Errors in the scan are logged and the rebuild goes on with what
            ' was collected.
            Try
                Dim bookmark As New List(Of Syncfusion.Pdf.Interactive.PdfBookmark)
                Dim listNamebookmark As New List(Of String)
                Try
                    Dim bookmarks As Syncfusion.Pdf.Interactive.PdfBookmarkBase = document.Bookmarks
                    Dim bookmark1 As Syncfusion.Pdf.Interactive.PdfBookmark
                    Dim i As Integer = 0

                    'Not ReBuil if avaible the Name document else Rebuil
                    For Each bookmark1 In bookmarks
                        Dim titleString = bookmark1.Title
                        ' Titles are de-duplicated, so a second top-level bookmark with the same
                        ' prefixed title is neither copied nor counted for removal.
                        If Not listNamebookmark.Exists(Function(m) m = titleString) Then
                            If titleString.StartsWith(nameOldBookmarkFile & "|") Then
                                listNamebookmark.Add(bookmark1.Title)
                                bookmark.Add(bookmark1)
                            End If
                        End If

                        i = i + 1
                    Next

                Catch ex As Exception
                    _Shared.Standard.myCAD_WriteInLog("CreateBookmark : " & ex.Message, False, Nothing)
                    _Shared.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

                End Try

                Dim firstcellValue = docLink.Row.Cells(0).Value
                Dim HeaderBookmarkToConvert As Syncfusion.Pdf.Interactive.PdfBookmark = sectionBookmark.Add(CStr(firstcellValue))
                Dim pageBookkmarkToConvert As PdfPage = document.Pages(docLink.PageNumber)
                HeaderBookmarkToConvert.Destination = New Syncfusion.Pdf.Interactive.PdfDestination(pageBookkmarkToConvert)

                For Each bookm In bookmark
                    Dim headerBookmark2 As PdfBookmark
                    ' Page objects are compared by reference. A bookmark pointing to the
                    ' document's first page is not repeated; its children go straight under the
                    ' document entry.
                    If Not pageBookkmarkToConvert Is bookm.Destination.Page Then
                        headerBookmark2 = HeaderBookmarkToConvert.Add(bookm.Title.Replace(nameOldBookmarkFile & "|", ""))
                        headerBookmark2.Destination = bookm.Destination
                    Else
                        headerBookmark2 = HeaderBookmarkToConvert
                    End If
                    AddExistChildBookmark(headerBookmark2, bookm)
                    ' This removes the first top-level bookmark with a positive numeric prefix,
                    ' which is not necessarily the one just copied. Because one removal is made
                    ' per copied bookmark, the count of prefixed entries removed matches the count
                    ' rebuilt.
                    removeOneBookmarkName(document.Bookmarks)
                Next
            Catch ex As Exception
                _Shared.Standard.myCAD_WriteInLog("CreateBookmark : " & ex.Message, False, Nothing)
                _Shared.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        '''  ReBuild a name Bookmark
        ''' </summary>
        ''' <param name="bookmarks">PdfBookmarkBase</param>
        Private Shared Function removeOneBookmarkName(bookmarks As Syncfusion.Pdf.Interactive.PdfBookmarkBase) As Boolean
            ' Removes at most one top-level bookmark whose title has a bar after a prefix that Val
            ' reads as a positive number. "7|Intro" is removed, while "Intro" and "0|Intro" are
            ' kept. Returns False only when an error was logged.
            Try
                Dim strs() As String
                Dim strID As String
                Dim lstInt As List(Of Integer) = New List(Of Integer)()
                Dim i As Integer
                For i = 0 To CInt(bookmarks.Count - 1)
                    strs = bookmarks(i).Title.Split(CChar("|"))
                    strID = strs(0)
                    If strs.Count > 1 AndAlso Val(strID) > 0 Then
                        ' The loop exits right after removing, so the index shift caused by
                        ' RemoveAt does not matter.
                        bookmarks.RemoveAt(i)
                        Exit For
                    End If


                Next

                Return True
            Catch ex As Exception
                _Shared.Standard.myCAD_WriteInLog("removeOneBookmarkName : " & ex.Message, False, Nothing)
                _Shared.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sub to replace all Child bookmark from a document before fusion
        ''' </summary>
        ''' <param name="Parent">PdfBookmark</param>
        ''' <param name="oOriginalChildbookmark">Child PdfBookmark</param>
        Private Shared Sub AddExistChildBookmark(Parent As Syncfusion.Pdf.Interactive.PdfBookmark, oOriginalChildbookmark As Syncfusion.Pdf.Interactive.PdfBookmark)
            ' Copies the children of oOriginalChildbookmark under Parent recursively, keeping
            ' their destinations. A child without a destination gets no entry of its own, and its
            ' children are attached directly to Parent, which flattens that level.
            Try
                Dim i As Integer = 0
                If oOriginalChildbookmark.Count = 0 Then
                    Exit Sub
                End If

                Do
                    With oOriginalChildbookmark(i)
                        Dim newbookmark As PdfBookmark
                        If Not .Destination Is Nothing Then
                            newbookmark = Parent.Add(.Title)
                            newbookmark.Destination = .Destination
                        Else
                            newbookmark = Parent
                        End If
                        AddExistChildBookmark(newbookmark, oOriginalChildbookmark(i))
                    End With
                    i = i + 1
                Loop While i <= oOriginalChildbookmark.Count - 1

            Catch ex As Exception
                _Shared.Standard.myCAD_WriteInLog("AddExistChildBookmark : " & ex.Message, False, Nothing)
                _Shared.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

            End Try
        End Sub

        ''' <summary>
        ''' Create bookmark using pageID
        ''' </summary>
        ''' <param name="document">Pdf document</param>
        ''' <param name="section">related section</param>
        ''' <param name="ctx">Context 'by default</param>
        Private Shared Function CreateBookmark(document As PdfDocument, section As Core.Section, ctx As DocBundle.Data.Context, parentSectionBookmark As Syncfusion.Pdf.Interactive.PdfBookmark) As PdfBookmark
            ' Creates the section entry under the parent, or at the top level without one. It
            ' points to the lowest PageNumber among the section's hyperlinks. A section with no
            ' hyperlinks gets an entry without a destination.
            Dim sectionName As String = section.GetName(ctx, False)

            Dim sectionBookmark As PdfBookmark
            If parentSectionBookmark IsNot Nothing Then
                sectionBookmark = parentSectionBookmark.Add(sectionName)
            Else
                sectionBookmark = document.Bookmarks.Add(sectionName)
            End If

            Dim docHyperLink As Hyperlink = Hyperlinks.Where(Function(h) h.SectionId = section.Id).OrderBy(Function(h) h.PageNumber).FirstOrDefault()
            If Not docHyperLink Is Nothing Then
                Dim targetPage As PdfPage = document.Pages(docHyperLink.PageNumber)
                sectionBookmark.Destination = New PdfDestination(targetPage)
            End If
            Return sectionBookmark
        End Function

        ''' <summary>
        ''' Drops every page that has no images, no extractable text, no annotations and no layers,
        ''' writes the result to a temporary file, and deletes the input file. Pages are collected
        ''' first and removed afterwards, so the page collection is not changed while it is being
        ''' enumerated.
        ''' </summary>
        Private Function RemoveEmptyPage(path As String) As String
            Dim pdf As PdfLoadedDocument = New PdfLoadedDocument(path)
            Dim pagesToRemove As List(Of PdfPageBase) = New List(Of PdfPageBase)

            For Each page As PdfPageBase In pdf.Pages

                Dim images As System.Drawing.Image() = page.ExtractImages()
                Dim text As String = page.ExtractText()
                If text Is Nothing Then
                    text = ""
                End If

                If images.Length = 0 AndAlso Len(text) = 0 AndAlso page.Annotations.Count = 0 AndAlso page.Layers.Count = 0 Then
                    pagesToRemove.Add(page)
                End If
            Next

            For Each page As PdfPageBase In pagesToRemove
                pdf.Pages.Remove(page)
            Next

            pagesToRemove = Nothing
            Dim outputPath As String = PdfMgr.GetTempFile()
            pdf.Save(outputPath)
            pdf.Close(True)
            File.Delete(path)
            Return outputPath
        End Function

        ''' <summary>
        ''' Sub AddPageNumber
        ''' </summary>
        ''' <param name="pathIn">path of file pdf</param>
        ''' <param name="footerSetting">Customization footer</param>
        ''' <param name="context">Context 'by default</param>
        ''' <param name="summaryCount">number of pages summary</param>
        ''' <param name="flyLeafCount">number of flyleaf</param>
        ''' <returns>path of file pdf after add page number</returns>
        ''' <remarks>Page number, date...</remarks>
        Public Function AddPageNumber(ByVal pathIn As String,
                               ByVal footerSetting As FooterSettings,
                               ByVal context As DocBundle.Data.Context,
                               ByVal summaryCount As Integer, ByVal flyLeafCount As Integer) As String Implements IPdfMgr.AddPageNumber

            ' Stamps footers onto a copy of pathIn and returns the copy's temporary path. The
            ' flyleaf pages get nothing. Every other page gets its global number out of the total,
            ' and when enabled also a per-section number and the current date. The file is read
            ' into memory and stamped with iTextSharp, and the result is written to a new
            ' temporary file.
            If footerSetting Is Nothing Then
                Throw New ArgumentNullException("footerSetting")
            End If

            Dim pdfContent As Byte() = File.ReadAllBytes(pathIn)
            pathIn = Nothing
            Dim textFont As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("Arial Unicode MS", 12, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
            Dim fontGray As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("Arial Unicode MS", 12, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.GRAY)

            Dim leftMargin As Integer = 60
            Dim rightMargin As Integer = 120
            Dim Margin As Integer = 50

            Using output = New MemoryStream()
                Dim reader = New iTextSharp.text.pdf.PdfReader(pdfContent)
                Using stamper = New iTextSharp.text.pdf.PdfStamper(reader, output)
                    Dim pageTotal As Integer = reader.NumberOfPages

                    ' pageCount1 is the size of the current section, and l is the position of the
                    ' page within it; l goes back to 1 after reaching pageCount1.
                    Dim pageCount1 As Integer = 1
                    Dim l As Integer = 1

                    ' iTextSharp pages are numbered from 1, so index is also the printed global
                    ' number.
                    For index = 1 To pageTotal Step 1

                        ' With two flyleaf pages, stamping starts at index 3, which shows "3/10"
                        ' in a ten-page file; the global count still includes the flyleaf pages.
                        If index >= (flyLeafCount + 1) Then
                            Dim pageSize As iTextSharp.text.Rectangle = reader.GetPageSizeWithRotation(index)
                            Dim textPositionX As Integer
                            Dim textPositionXNumber As Integer
                            Dim textPositionXDate As Integer

                            ' The positions are in points from the left edge. For Left, the global
                            ' number is at 50, the section number at width-60 and the date at 95.
                            ' For Right, the global number is at width-60, the section number at
                            ' 50 and the date at width-180. For Center, the global number is
                            ' centred on width/2.
                            Select Case footerSetting.Dialing
                                Case Dialing.Left
                                    textPositionX = Margin
                                    textPositionXNumber = CInt(pageSize.Width - leftMargin)
                                    textPositionXDate = rightMargin - 25
                                Case Dialing.Right
                                    textPositionX = CInt(pageSize.Width - leftMargin)
                                    textPositionXNumber = Margin
                                    textPositionXDate = textPositionX - rightMargin
                                Case Else
                                    textPositionX = CInt(pageSize.Width / 2.0F)

                            End Select

                            ' Text is placed 15 points above the bottom edge, since iTextSharp
                            ' measures from the lower-left corner.
                            iTextSharp.text.pdf.ColumnText.ShowTextAligned(stamper.GetOverContent(index), If(footerSetting.Dialing = Dialing.Center, iTextSharp.text.pdf.PdfContentByte.ALIGN_CENTER, iTextSharp.text.pdf.PdfContentByte.ALIGN_LEFT), New iTextSharp.text.Phrase($"{index}/{pageTotal}", textFont), textPositionX, 15, 0)

                            ' Dialing is compared as a number here, so the section number and date
                            ' are only drawn when its value is not zero.
                            If footerSetting.Dialing <> 0 Then
                                If footerSetting.EnableDoubleDialing Then
                                    ' Summary pages only advance the counter. pageCount1 stays
                                    ' equal to the starting summaryCount, and no section number is
                                    ' drawn. With three summary pages, l runs 1, 2, 3 and then
                                    ' resets to 1 for the first section page.
                                    If summaryCount > 0 Then
                                        pageCount1 = summaryCount + l - 1
                                        summaryCount -= 1
                                    Else
                                        ' Finds the first document without advanced add settings
                                        ' whose page range holds this page. A document starting on
                                        ' page 5 with 3 pages covers indices 5 to 7.
                                        Dim doc As Core.Document = context.Data.Documents.Where(Function(d) d.AdvancedAddSettings <= 0).FirstOrDefault(
                                            Function(d)
                                                Dim docPageNumber As Integer = d.GetPageNumber(context)
                                                Dim docPageCount As Integer = d.GetNumberOfPdfPage(context)
                                                Return index >= docPageNumber AndAlso Not index > docPageNumber + docPageCount - 1
                                            End Function)

                                        Dim sec As Core.Section = If(doc IsNot Nothing, doc.GetSection(context), Nothing)

                                        ' When no document or section matches, the previous
                                        ' section size is kept and the count continues from it.
                                        pageCount1 = If(sec IsNot Nothing, sec.GetPagesCount(context), pageCount1)

                                        iTextSharp.text.pdf.ColumnText.ShowTextAligned(stamper.GetOverContent(index), iTextSharp.text.pdf.PdfContentByte.ALIGN_LEFT, New iTextSharp.text.Phrase($"{l}/{pageCount1}", textFont), textPositionXNumber, 15, 0)
                                    End If

                                    If pageCount1 = l Then
                                        l = 1
                                    Else
                                        l += 1
                                    End If
                                End If

                                If footerSetting.EnableDate Then
                                    ' The date is the time of stamping, formatted with FormatDate
                                    ' in the current culture; a format that is not valid is
                                    ' written as it is.
                                    Dim dateText As String
                                    Try
                                        dateText = DateTime.Now.ToString(footerSetting.FormatDate)
                                    Catch ex As FormatException
                                        dateText = footerSetting.FormatDate
                                    End Try
                                    iTextSharp.text.pdf.ColumnText.ShowTextAligned(stamper.GetOverContent(index), iTextSharp.text.pdf.PdfContentByte.ALIGN_LEFT, New iTextSharp.text.Phrase(dateText, fontGray), textPositionXDate, 15, 0)
                                End If
                            End If

                        End If
                    Next
                End Using
                ' The bytes are read only after the stamper's Using block ends, because closing
                ' the stamper is what writes the finished PDF into the stream.
                pdfContent = output.ToArray()
            End Using
            textFont = Nothing
            Dim Result As String = GetTempFile()

            ' The input file is left in place; the stamped copy is a new temporary file.
            File.WriteAllBytes(Result, pdfContent)
            Return Result
        End Function

        ''' <summary>
        ''' Puts an image on a single page with 10-point margins, in landscape when the image is
        ''' wider than tall. An image larger than the page area is scaled down with its aspect ratio
        ''' kept, and a smaller one is drawn at its own size in the top-left corner. Returns False
        ''' and sets message when the image cannot be read or the file cannot be saved.
        ''' </summary>
        Public Function ConvertImagetoPDF(imagePath As String, pathOut As String, ByRef message As String) As Boolean
            Dim result As Boolean
            Try

                Dim doc As New PdfDocument
                Dim bmp As PdfBitmap = New PdfBitmap(imagePath)

                Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(imagePath)
                Dim imageFormat As Imaging.ImageFormat = img.RawFormat
                Console.WriteLine("Image Type : " + imageFormat.ToString())
                Console.WriteLine("Image width : " & img.Width)
                Console.WriteLine("Image height : " & img.Height)
                Console.WriteLine("Image resolution : " & (img.VerticalResolution * img.HorizontalResolution))
                doc.PageSettings.Margins.All = 10
                If img.Width > img.Height Then
                    doc.PageSettings.Orientation = PdfPageOrientation.Landscape
                End If
                Dim page As PdfPage = doc.Pages.Add()
                Dim g As PdfGraphics = page.Graphics

                ' The fit test uses the System.Drawing size and the scaling uses the PdfBitmap
                ' size; both come from the same file.
                If g.ClientSize.Height < img.Height Or g.ClientSize.Width < img.Width Then
                    If img.Width > img.Height Then
                        Dim tAR As Double = (g.ClientSize.Width \ g.ClientSize.Height)
                        Dim pAR As Double = (bmp.Width / bmp.Height)
                        ' The larger ratio decides the scale. A 2000 by 1000 image on an 800 by
                        ' 560 area gives factors 2.5 and about 1.79, so 2.5 is used and it is
                        ' drawn at 800 by 400.
                        Dim factor As Double = Math.Max(bmp.Width / g.ClientSize.Width, bmp.Height / g.ClientSize.Height)
                        Dim myHeight As Integer = CInt(bmp.Height / factor)
                        g.DrawImage(bmp, 0, 0, CInt(bmp.Width / factor), myHeight)
                    Else
                        Dim tAR As Double = (g.ClientSize.Height \ g.ClientSize.Width)
                        Dim pAR As Double = (bmp.Height / bmp.Width)
                        Dim factor As Double = Math.Max(bmp.Height / g.ClientSize.Height, bmp.Width / g.ClientSize.Width)
                        Dim myWidth As Integer = CInt(bmp.Width / factor)
                        g.DrawImage(bmp, 0, 0, myWidth, CInt(bmp.Height / factor))
                    End If

                Else
                    g.DrawImage(bmp, 0, 0)
                End If
                doc.Save(pathOut)
                doc.Close(True)

                result = True
            Catch ex As Exception
                _Shared.Standard.myCAD_WriteInLog("ConvertImagetoPDF : " & ex.Message, False, Nothing)
                _Shared.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
                message = ex.Message
                result = False
            End Try

            Return result
        End Function

        Public Shared Function GetTempFile() As String
            ' GetTempFileName creates an empty file with a unique name. The path is recorded in
            ' the shared TempFile list, which is created on first use and never holds the same
            ' path twice.
            Dim strPath As String = IO.Path.GetTempFileName()
            If TempFile Is Nothing Then TempFile = New List(Of String)
            If Not TempFile.Exists(Function(m) m = strPath) Then TempFile.Add(strPath)

            Return strPath
        End Function

        ''' <summary>
        '''  Check if Signing is empty
        ''' </summary>
        ''' <param name="PathIn">File Path IN PDF</param>
        ''' <returns>PDF File Path Out if is empty Return PathIn If is Not empty return Empty String</returns>
        Public Function CheckSigning(PathIn As String, ByRef comment As String) As String Implements IPdfMgr.CheckSigning
            ' Treats a document whose form holds at least one field as signed, since the flag is
            ' set on the first field seen. It then copies the pages into a new document and
            ' returns the new file's path, and appends a translated note to comment. A document
            ' without a form or without fields returns PathIn. On failure, the message is appended
            ' to comment and an empty string is returned.
            Try
                Dim document As PdfLoadedDocument = New PdfLoadedDocument(PathIn)
                If document.Form IsNot Nothing Then

                    Dim signAlredySigns As Boolean
                    For Each ofield In document.Form.Fields
                        Try
                            signAlredySigns = True
                            Exit For
                        Catch ex As Exception
                        End Try
                    Next
                    If signAlredySigns Then
                        comment &= _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg162", "", "", "", "", "") & "<BR>"

                        'IMPORT A REMOVE SIGN IN DOCUMENT
                        Dim PathOut As String = GetTempFile()
                        ' The copy keeps the temporary name but gets a .PDF extension, so
                        ' tmpAB12.tmp becomes tmpAB12.PDF. Both paths end up in TempFile.
                        PathOut = Path.Combine(Path.GetDirectoryName(PathOut), String.Format("{0}.PDF", Path.GetFileNameWithoutExtension(PathOut)))
                        TempFile.Add(PathOut)
                        'Creating a new PdfDocument.
                        Dim Output As PdfDocument = New PdfDocument()
                        'Importing all the pages from the source document to Output document
                        For Each opage In document.Pages
                            ' ImportPage copies each page's content into the new document in the
                            ' same order.
                            Output.ImportPage(document, opage)
                        Next
                        'Save the document.
                        Output.Save(PathOut)
                        'Close the document.
                        Output.Close(True)
                        Return PathOut

                    End If
                End If
                Return PathIn
            Catch ex As Exception
                comment &= _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg163", "", "", "", "", "") & ex.Message
                _Shared.Standard.myCAD_WriteInLog(PathIn & " -> " & _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg163", "", "", "", "", "") & ex.Message, False, Nothing)
                _Shared.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return String.Empty
            End Try
        End Function

    End Class
End Namespace

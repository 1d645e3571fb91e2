' Extension methods on Document that turn each bundle entry into an output file and into a row of
' the summary grid. GetResult is the main path: it finds the source file or a pre-existing file,
' converts it through the Converter singleton, prepends a cover sheet and watermark when settings
' ask, then either keeps a PDF or copies the file into an output folder, and records the outcome
' in the shared ok, failed or ignored report. Conversions, cover sheets and concatenated results
' are cached in lists on _Shared, keyed by vault file id, folder id, version and extension, so
' repeated calls reuse earlier work. Name, prefix and page helpers walk the parent Section to
' build numbering such as "2.1" and page ranges for the summary. The module-level bundle field is
' set only while converter events are subscribed, so progress messages reach the bundle being
' built.
Imports System.IO
Imports System.Runtime.CompilerServices
Imports DocBundle.Data
Imports DocBundle.Tools
Imports DocBundle.Tools.PDM
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Grid
Imports DocBundle.Tools.Convert

Namespace Core.Extension
''' <summary>
''' Extention of each document
''' </summary>
''' <remarks></remarks>
Public Module DocumentExtension
    ''' <summary>
    ''' Bundle that receives converter progress messages. It is set just before the converter's
    ''' events are subscribed and reset to Nothing in a Finally block, so OnConvertion and OnCopy
    ''' stay silent outside a conversion.
    ''' </summary>
    Private _bundle As Bundle
    ''' <summary>
    ''' Kept in a field so that each RemoveHandler receives the same delegate instance that
    ''' AddHandler attached.
    ''' </summary>
    Private _dOnConvertion As Action(Of String, String) = AddressOf OnConvertion
    Private _dOnCopy As Action(Of String, String) = AddressOf OnCopy

    ''' <summary>
    ''' since unique name
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <param name="mustBeUnique"></param>
    ''' <param name="bWithoutNumbering"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function GetName(document As Document, context As Context, Optional mustBeUnique As Boolean = True, Optional bWithoutNumbering As Boolean = True) As String
        Dim result As String
        Dim name As String
        Dim sResult As String
        Dim UniqueIdentifier As String
        Dim UniqueIdentifierWithoutNumbering As String
        ' An empty Name means the document takes its name from the section template or from the
        ' file itself.
        If String.IsNullOrEmpty(document.Name) Then
            Dim sectionSettings = document.GetParent(context).GetSettings(context)
            If sectionSettings IsNot Nothing AndAlso Not String.IsNullOrEmpty(sectionSettings.FileName) Then
                name = PdmMgr.Instance.GetValue(sectionSettings.FileName, document.GetEdmFile(context), document.GetEdmParentFolder(context), document.FieldConverter)
            Else
                name = Path.GetFileNameWithoutExtension(document.GetPath(context))
            End If
        Else
            name = document.Name
        End If

        ' A template or path that resolves to nothing falls back to _Shared.EmptyName, so later
        ' steps never work with an empty name.
        name = If(String.IsNullOrEmpty(name), _Shared.EmptyName, name)
        ' In folder mode the name becomes a file name on disk, so characters invalid in file names
        ' are stripped. In PDF mode the name only appears as text and is left as it is.
        If document.GetBundleSettings(context).BundleCreationType = BundleCreationType.FOLDER Then
            name = StringMgr.INSTNACE.RemoveInvalidFileNameChars(name)
        End If
        ' sResult keeps the name before any numbering prefix, which gives the "without numbering"
        ' variant.
        sResult = name
        If document.GetBundle(context).Numbering AndAlso Not document.GetParent(context).IsGenerated Then
            ' Example: with prefix "2.3" and name "Pump", name becomes "2.3 - Pump", while sResult
            ' stays "Pump".
            name = document.GetPrefixName(context) + " - " + name
        End If
        Dim SectionParent As Section = document.GetParent(context)
        ' Both variants are made unique among the sibling documents of the same section. The
        ' predicate asks the section whether another document already uses the candidate name.
        UniqueIdentifier = StringMgr.INSTNACE.GetUniqueStringByPredicate(name, Function(st) Not SectionParent.DocumentNameExist(document, context, st))
        UniqueIdentifierWithoutNumbering = StringMgr.INSTNACE.GetUniqueStringByPredicate(sResult, Function(st) Not SectionParent.DocumentNameExist(document, context, st))
        If mustBeUnique Then
            name = UniqueIdentifier
            sResult = UniqueIdentifierWithoutNumbering
        End If
        ' These are stored even when mustBeUnique is False. GetRelativePathOfGeneratedDocument
        ' reads CalculatedName later, so GetName must have run for the document first.
        document.CalculatedName = UniqueIdentifier
        document.CalculatedNameWithoutNumbering = UniqueIdentifierWithoutNumbering
        If bWithoutNumbering Then
            result = sResult
        Else
            result = name
        End If
        Return result
    End Function

    ''' <summary>
    ''' Get prefix name of parent file and result index
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <param name="ignoreNumbering"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function GetPrefixName(document As Document, context As Context, Optional ignoreNumbering As Boolean = False) As String
        ' Combines the parent section's prefix with the document's 1-based position among its
        ' siblings. Example: section prefix "2" and index 0 give "2.1". A document missing from
        ' the sibling list has index -1 and gets ".0".
        Return document.GetParent(context).GetPrefixName(context, ignoreNumbering) & "." & (document.GetIndex(context) + 1)
    End Function

    ''' <summary>
    ''' Get index of file in parent
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function GetIndex(document As Document, context As Context) As Integer
        Dim documentBothers = document.GetBothersOfDocument(context)
        ' The match uses reference identity (Is), so only this exact instance counts, even if
        ' another document would compare equal.
        Return documentBothers.FindIndex(Function(d) d Is document)
    End Function

    ''' <summary>
    ''' Get document bothers of doc
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension>
    Private Function GetBothersOfDocument(document As Document, context As Context) As List(Of Document)
        ' Siblings are all document children of the parent section, in the section's own order,
        ' which drives both numbering and index.
        Return document.GetParent(context).GetDocumentChildren(context)
    End Function

    ''' <summary>
    ''' Get result
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <param name="outPathFolder"></param>
    ''' <param name="idBookmark"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function GetResult(document As Document, context As Context, Optional outPathFolder As String = "", Optional idBookmark As String = "") As String

        'Get result from document
        Dim result As String
        Dim tempPath As String
        Dim effectiveExtension As String
        ' Starts from the document's own comment. Converter and copy messages are appended to it
        ' and end up in the report entry.
        Dim convertionComment As String = document.Comment
        Dim isOk = True
        Dim ignored As Boolean = False
        ' Set only in folder mode without an output folder. It suppresses the report entry,
        ' because that call builds nothing.
        Dim bResultDone As Boolean = False
        Dim bundleSettings = document.GetBundleSettings(context)
        ' Folder mode with an explicit output folder always rebuilds the copy, so the cached
        ' ResultFile and the AlreadyAnalyse flag are checked only in the other cases.
        If bundleSettings.BundleCreationType = BundleCreationType.FOLDER AndAlso Not String.IsNullOrEmpty(outPathFolder) Then
        Else
            If Not String.IsNullOrEmpty(document.ResultFile) Then
                ' A cached PDF is reused, but its bookmarks are renamed to the caller's id on
                ' every call, so the same file can be re-labelled for each placement.
                If Not String.IsNullOrEmpty(idBookmark) Then PDF_mgr.RenameBookmarks(document.ResultFile, idBookmark)
                Return document.ResultFile
            ElseIf document.AlreadyAnalyse Then
                Return String.Empty
            End If
        End If

        tempPath = ""
        Try
            Dim section = document.GetParent(context)
            Dim sectionSettings = section.GetSettings(context)
            Dim bundle = section.GetBundle(context)
            'Extension for generated file
            effectiveExtension = document.GetExtensionToRetrieve(context)

            ' Existing-files mode: the document points to a file already produced elsewhere,
            ' located by the section's Location template. The source file itself is not opened.
            If sectionSettings IsNot Nothing AndAlso sectionSettings.ObtainFilesMode = ObtainFilesMode.RETRIEVE_EXISTING_FILES AndAlso Not String.IsNullOrEmpty(sectionSettings.Location) Then
                'File to retrieve
                tempPath = document.GetFileToRetrieve(context, False)
                bundle.RaiseEventInfo("DocBundle.msg090", tempPath, "")
                ' The file must be known to the vault and also present on local disk. Or evaluates
                ' both checks, so a missing file fails either way.
                If Not PdmMgr.Instance.FileExists(context.EdmVault, tempPath, True) Or Not File.Exists(tempPath) Then
                    bundle.RaiseEventInfo("DocBundle.msg091", tempPath, "")
                    ' Unless the bundle tolerates missing files, the whole generation stops here.
                    ' Otherwise the document is marked ignored and the Finally block reports it.
                    If Not bundle.IgnoreNotFoundFiles Then
                        Throw New DocBundleException(DocBundleErrorCode.DOCUMENT_NOT_FOUND, tempPath)
                    End If
                    convertionComment = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg091", tempPath)
                    ignored = True
                    Return String.Empty
                End If
            Else
                ' Source-files or generate mode: the vault file itself is the input to conversion.
                tempPath = document.GetPath(context)
                If Not PdmMgr.Instance.FileExists(context.EdmVault, tempPath, True) Or Not File.Exists(tempPath) Then
                    bundle.RaiseEventInfo("DocBundle.msg091", tempPath, "")
                    If Not bundle.IgnoreNotFoundFiles Then
                        Throw New DocBundleException(DocBundleErrorCode.DOCUMENT_NOT_FOUND, tempPath)
                    End If
                    convertionComment = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg091", tempPath)
                    ignored = True
                    Return String.Empty
                End If

                bundle.RaiseEventInfo("DocBundle.msg090", tempPath, "")

                If sectionSettings IsNot Nothing Then
                    If sectionSettings.ObtainFilesMode = ObtainFilesMode.RETRIEVE_SOURCE_FILES Then
                        If bundleSettings IsNot Nothing Then
                            If bundleSettings.BundleCreationType = BundleCreationType.FOLDER Then
                                ' Copying sources into a folder keeps the source's own extension
                                ' instead of the section's export format.
                                effectiveExtension = Path.GetExtension(tempPath)
                            End If
                        End If
                    End If
                End If
            End If
            sectionSettings = Nothing

            ' PDF bundle: every document becomes one PDF that is later merged into the bundle.
            If bundleSettings.BundleCreationType = BundleCreationType.PDF Then
                'Generate PDF
                'Get Result Converter to ext
                Dim pdfPath As String = ConvertToExtension(document, tempPath, effectiveExtension, context, convertionComment)

                ' A conversion that produced nothing is replaced by a generated error page, so the
                ' bundle still has a page for this document. It is reported as failed.
                If String.IsNullOrEmpty(pdfPath) Then
                    isOk = False
                    pdfPath = CreateErrorDocument(bundleSettings, document, context)
                ElseIf pdfPath = "Ignored" Then
                    'File ignored
                    ignored = True
                    Return String.Empty
                End If

                'Bring intercalaire
                pdfPath = ConcatAndReturn(pdfPath, bundleSettings, document, context)

                ' Bookmark renaming is done after concatenation so that it applies to the final
                ' file, including the cover sheet.
                If Not String.IsNullOrEmpty(idBookmark) Then
                    PDF_mgr.RenameBookmarks(pdfPath, idBookmark)
                End If

                If String.IsNullOrEmpty(pdfPath) Then
                    isOk = False
                    Return String.Empty
                End If

                ' Caching the final PDF path here is what lets the early return above reuse it on
                ' later calls, for example from GetNumberOfPdfPage.
                document.ResultFile = pdfPath
                result = pdfPath


            ElseIf bundleSettings.BundleCreationType = BundleCreationType.FOLDER Then

                ' Without an output folder, folder mode only marks the document as handled
                ' (bResultDone), and the Finally block writes no report entry for it.
                If Not String.IsNullOrEmpty(outPathFolder) Then

                    ' Target file name: the unique name with numbering (GetName with mustBeUnique
                    ' True and bWithoutNumbering False) plus the extension chosen above, inside
                    ' outPathFolder.
                    Dim pathOut = IoMgr.INSTANCE.CombinePath(outPathFolder, document.GetName(context, True, False), effectiveExtension)

                    'Copy the document
                    Dim convertedDoc As String
                    ' Prefers a file already produced for this document in this run, then a cached
                    ' conversion for the same vault version and extension.
                    If Not String.IsNullOrEmpty(document.ResultFile) Then
                        convertedDoc = document.ResultFile
                    Else
                        convertedDoc = GetConversionIfExist(document, effectiveExtension, context)
                    End If
                    'Not yet converted
                    If String.IsNullOrEmpty(convertedDoc) Or Not PdmMgr.Instance.FileExists(context.EdmVault, convertedDoc) Then
                        ' Events are wired only for the duration of this conversion. The Finally
                        ' block below detaches them and clears _bundle even if Convert throws.
                        Dim docConverter = Converter.Instance(context)
                        _bundle = bundle
                        AddHandler docConverter.Convertion, _dOnConvertion
                        AddHandler docConverter.Copy, _dOnCopy
                        ' PDF output is converted into a temporary .PDF so that a cover sheet and
                        ' watermark can still be applied before the copy. Other formats are
                        ' converted directly into the target path.
                        convertedDoc = If(".PDF".Equals(Path.GetExtension(pathOut).ToUpper()), GetTempPdf(), pathOut)

                        Try
                            docConverter.Convert(tempPath, convertedDoc, document.Configuration, bundleSettings.DocPublicationOptions, convertionComment)

                            ' Only a file that really exists is cached as a conversion. The cache
                            ' stores pathOut, the final destination, rather than the temporary
                            ' PDF.
                            If File.Exists(convertedDoc) Then
                                'Save convertedDoc
                                AddConversion(document, effectiveExtension, pathOut, context)

                            ElseIf convertedDoc = "Ignored" Then
                                'File ignored
                                ignored = True
                                Return String.Empty
                            Else
                                ' A failed conversion leaves an error page in the folder instead
                                ' of the document and marks the outcome as failed.
                                convertedDoc = CreateErrorDocument(bundleSettings, document, context)
                                isOk = False
                            End If
                        Finally
                            RemoveHandler docConverter.Convertion, _dOnConvertion
                            RemoveHandler docConverter.Copy, _dOnCopy
                            _bundle = Nothing
                        End Try
                    End If
                    'Add Intercalaire
                    convertedDoc = ConcatAndReturn(convertedDoc, bundleSettings, document, context)

                    ' The watermark applies to any PDF result, including error pages, and the path
                    ' returned by the watermark step replaces convertedDoc.
                    If (".PDF".Equals(Path.GetExtension(convertedDoc).ToUpper) AndAlso bundleSettings.AddWaterMark) Then
                        convertedDoc = AddWatermarkToOnDoc(convertedDoc, bundleSettings, context)
                    End If
                    ' A copy is needed only when the produced file is not already at the target
                    ' path. The comparison ignores case, as Windows paths do.
                    If convertedDoc.ToLower() <> pathOut.tolower Then
                        ' If the output folder is a vault folder, the file is added through the
                        ' vault API under the target file name. Otherwise it is copied on disk,
                        ' overwriting any existing file.
                        Dim folder = CType(context.EdmVault, IEdmVault7).GetFolderFromPath(outPathFolder)
                        Try
                            If folder IsNot Nothing Then
                                Dim filename = Path.GetFileName(pathOut)
                                ' OnCopy is called directly so that the bundle gets a copy message
                                ' even though no converter raised one. _bundle is Nothing at this
                                ' point, so the message is only sent when another caller has set
                                ' it.
                                OnCopy(convertedDoc, pathOut)
                                folder.AddFile(0, convertedDoc, filename, 0)
                            Else
                                OnCopy(convertedDoc, pathOut)
                                File.Copy(convertedDoc, pathOut, True)
                            End If
                            convertionComment &= "<BR>" & _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg164-1", pathOut)
                        Catch ex As Exception
                            _Shared.Standard.myCAD_WriteInLog("GetResult ->" & _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg164", convertedDoc, pathOut))
                            _Shared.Standard.myCAD_WriteErrInLog(ex, Err())
                            isOk = False
                            convertionComment &= "<BR>" & _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg164", convertedDoc, pathOut) & "<BR>" & ex.Message
                            ' On a failed copy the document keeps an empty ResultFile and the
                            ' function returns an empty path.
                            pathOut = ""
                        End Try
                    End If
                    document.ResultFile = pathOut
                    result = pathOut
                Else
                    'Append now
                    bResultDone = True
                End If

            Else
                isOk = False
                result = String.Empty
            End If

        Finally
            ' Runs on every exit, including the early returns and thrown exceptions inside the Try
            ' block. Ignored and failed documents get AlreadyAnalyse set, so later calls return an
            ' empty path instead of retrying.
            If Not bResultDone Then
                If ignored Then
                    _Shared.ReportIgnored.AddItem(tempPath, _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg172", "", "", "", "", ""), _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg161") & document.GetEdmFile(context).GetLocalVersionNo(document.EdmParentFolderId) & "<BR>" & convertionComment)
                    'add grid
                    document.AlreadyAnalyse = True
                ElseIf isOk Then
                    _Shared.ReportOk.AddItem(tempPath, _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg160"), _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg161") & document.GetEdmFile(context).GetLocalVersionNo(document.EdmParentFolderId) & "<BR>" & _Shared.Standard.mcmyCAD.Traduction("DocPublication.msg024") & "<BR>" & convertionComment)
                Else
                    ' Any failure raises a global flag that outlives this call, so the whole
                    ' bundle is known to contain errors.
                    _Shared.DocBundleGenerateError = True
                    _Shared.ReportEchec.AddItem(tempPath, _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg159"), _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg161") & document.GetEdmFile(context).GetLocalVersionNo(document.EdmParentFolderId) & "<BR>" & _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg037-1") & "<BR>" & convertionComment)
                    'add grid
                    document.AlreadyAnalyse = True
                End If
            End If
            ' One progress step is raised per call, whatever the outcome.
            context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg090", tempPath))
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Adding watermark on doc if exist
    ''' </summary>
    ''' <param name="tempPath"></param>
    ''' <param name="bundleSettings"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddWatermarkToOnDoc(tempPath As String, bundleSettings As Settings, context As Context) As String
        Dim waterMark As String = String.Empty
        Select Case bundleSettings.WaterMarkType
            Case WaterMarkType.TEXT
                waterMark = bundleSettings.WaterMarkText
            Case WaterMarkType.IMAGE
                waterMark = bundleSettings.GetWaterMarkImagePath(context)
        End Select
        Return PDF_mgr.AddWaterMark(tempPath, waterMark, 0, bundleSettings.BundleCreationType)
    End Function

    ''' <summary>
    ''' Create an error document
    ''' </summary>
    ''' <param name="context"></param>
    ''' <param name="document"></param>
    ''' <param name="setting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateErrorDocument(setting As Settings, document As Document, context As Context) As String
        'Create error file
        If Not String.IsNullOrEmpty(GetFinalDocIfExist(document, ".PDF", context)) Then
            'Already concat and cache
            Return ""
        End If


        'Crate PDF with template
        Dim htmlErrror As String = PdmMgr.Instance.GetValue(
            _Shared.DefaultErrrorHtml.Replace("DocBundle.msg165", _Shared.Standard.mcmyCAD.Traduction("DocBundle.msg165")),
            document.GetEdmFile(context),
            document.GetEdmParentFolder(context), document.FieldConverter)

        ' If template resolution yields nothing, the cover-sheet HTML from the settings is used
        ' instead.
        If String.IsNullOrEmpty(htmlErrror) Then
            htmlErrror = setting.IntercalaireHtml
        End If
        Return Pdf.PdfMgr.HtmlToPdf2(htmlErrror)
    End Function

    ''' <summary>
    ''' Add intercalaire to document
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="setting"></param>
    ''' <param name="inputPath"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConcatAndReturn(inputPath As String, setting As Settings, document As Document, context As Context) As String

        ' With cover sheets off, or for an output format other than PDF, the input path is
        ' returned unchanged, even when it is empty.
        If Not setting.InsertIntercalaire OrElse Not ".PDF".Equals(document.GetExtensionToRetrieve(context).ToUpper()) Then
            Return inputPath
        End If
        ' The merged-document cache is created lazily on first use.
        If _Shared.CashOfConcatIntercalaireAndDoc Is Nothing Then _Shared.CashOfConcatIntercalaireAndDoc = New List(Of Tuple(Of Integer, Integer, Integer, String, String))
        ' A merged file already cached for this document and folder is returned without regard to
        ' the input path, so each document is merged once per run.
        Dim finalDoc As String = document.GetFinalDocIfExist(".PDF", context)
        If Not String.IsNullOrEmpty(finalDoc) Then
            Return finalDoc
        End If

        Dim tempPath As String = GetTempPdf()
        'File not a PDF
        If String.IsNullOrWhiteSpace(inputPath) OrElse Not (".PDF".Equals(Path.GetExtension(inputPath).ToUpper())) Then
            ' PDF output under another name, such as an error page's temp file, gets no cover
            ' sheet. It is copied under a .PDF temp name and cached as the final document.
            File.Copy(inputPath, tempPath, True)
            ' The copied temporary file gets normal attributes, clearing flags such as read-only
            ' that came with the source.
            Dim tempFileInfo = New FileInfo(tempPath) With {.Attributes = FileAttributes.Normal}
            ' Registered as the final document, so a later call returns this copy through the
            ' cache check above.
            document.AddFinalDocument(".PDF".ToLower(), tempPath, context)
            Return tempPath
        End If

        If _Shared.CashOfIntercalaire Is Nothing Then _Shared.CashOfIntercalaire = New List(Of Tuple(Of Integer, Integer, Integer, String, String, Integer))
        Dim intercalaire As String = document.GetIntercalaireIfExist(".PDF", context, setting)
        If String.IsNullOrEmpty(intercalaire) Then
            ' IntercalaireType 0 builds the cover sheet from HTML. Any other value builds it from
            ' the Word template under the vault root, with the settings' variables filled in from
            ' the vault file and folder.
            If setting.IntercalaireType = 0 Then
                'html with existing template
                Dim htmlIntercalaire As String = PdmMgr.Instance.GetValue(setting.IntercalaireHtml, document.GetEdmFile(context), document.GetEdmParentFolder(context), document.FieldConverter)
                If String.IsNullOrEmpty(htmlIntercalaire) Then
                    htmlIntercalaire = setting.IntercalaireHtml
                End If
                'Crate PDF with template
                intercalaire = Pdf.PdfMgr.HtmlToPdf2(htmlIntercalaire)
                ' The cache tuple stores file id, folder id, current version, lower-case
                ' extension, cover-sheet path and cover-sheet type, matching the keys that
                ' GetIntercalaireIfExist compares.
                _Shared.CashOfIntercalaire.Add(New Tuple(Of Integer, Integer, Integer, String, String, Integer)(document.EdmId, document.EdmParentFolderId, document.GetEdmFile(context).CurrentVersion, ".PDF".ToLower, intercalaire, setting.IntercalaireType))

            Else
                Dim docConverter = Converter.Instance(context)

                intercalaire = Pdf.PdfMgr.GetTempFile()
                docConverter(setting.DocPublicationOptions).CreatePDFtabs(context.EdmVault.RootFolder.LocalPath & setting.IntercalaireWord, document.GetEdmFile(context), document.GetEdmParentFolder(context), intercalaire, setting.IntercalaireVars)
                _Shared.CashOfIntercalaire.Add(New Tuple(Of Integer, Integer, Integer, String, String, Integer)(document.EdmId, document.EdmParentFolderId, document.GetEdmFile(context).CurrentVersion, ".PDF".ToLower, intercalaire, setting.IntercalaireType))

            End If

        End If
        'Concat
        tempPath = If(tempPath, GetTempPdf())
        ' Cover sheet first, then the document, written into the temporary PDF, which is then
        ' cached as the document's final PDF.
        PDF_mgr.Concat(New List(Of String) From {intercalaire, inputPath}, tempPath)
        document.AddFinalDocument(".PDF".ToLower(), tempPath, context)
        Return tempPath
    End Function

    ''' <summary>
    ''' Returns a fresh temporary path with a .PDF extension. GetTempFileName creates an empty .tmp
    ''' file, and its path is kept in the same folder with only the extension changed, for example
    ''' "tmp1A2B.tmp" becomes "tmp1A2B.PDF". Both names are recorded in _Shared.TempFile, including
    ''' the .tmp file the call itself created.
    ''' </summary>
    Private Function GetTempPdf() As String
        Dim tempPath As String = System.IO.Path.GetTempFileName()
        AddTempFile(tempPath)
        tempPath = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(tempPath), String.Format("{0}.PDF", System.IO.Path.GetFileNameWithoutExtension(tempPath)))
        AddTempFile(tempPath)
        Return tempPath
    End Function

    ''' <summary>
    ''' Adding temp file
    ''' </summary>
    ''' <param name="tmp"></param>
    ''' <remarks></remarks>
    Private Sub AddTempFile(tmp As String)
        If _Shared.TempFile Is Nothing Then
            _Shared.TempFile = New List(Of String)
        End If
        ' Duplicates are skipped, so each path appears once in the list whatever the number of
        ' calls.
        If Not _Shared.TempFile.Exists(Function(m) m = tmp) Then
            _Shared.TempFile.Add(tmp)
        End If
    End Sub

    ''' <summary>
    ''' Convert documen to extension
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="path"></param>
    ''' <param name="extension"></param>
    ''' <param name="context"></param>
    ''' <param name="CommentConvert"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function ConvertToExtension(document As Document, path As String, extension As String, context As Context, ByRef CommentConvert As String) As String
        Dim bundle = document.GetParent(context).GetBundle(context)
        Dim bundleSettings = bundle.GetSettings(context)
        Dim docConverter = Converter.Instance(context)
        Dim strExtension = extension
        ' The extension may be given with or without its dot. Example: "pdf" becomes ".pdf" for
        ' the comparison with the path's extension, which ignores case.
        If Not extension.StartsWith(".") Then
            strExtension = "." & extension
        End If
        If Not String.IsNullOrEmpty(path) AndAlso System.IO.Path.GetExtension(path).ToLower() = strExtension.ToLower() AndAlso PdmMgr.Instance.FileExists(context.EdmVault, path, True) Then
            Return path
        End If

        'Get the converted document
        Dim convertedDoc As String = document.GetConversionIfExist(extension, context)
        If Not String.IsNullOrEmpty(convertedDoc) AndAlso PdmMgr.Instance.FileExists(context.EdmVault, convertedDoc, True) Then
            Return convertedDoc
        End If

        _bundle = bundle
        AddHandler docConverter.Convertion, _dOnConvertion
        AddHandler docConverter.Copy, _dOnCopy

        Try
            ' Events are attached only around this call. The Finally block detaches them and
            ' clears _bundle even when the converter throws.
            convertedDoc = docConverter.ConvertToExtension(path, extension, bundleSettings.DocPublicationOptions, CommentConvert)
        Finally
            RemoveHandler docConverter.Convertion, _dOnConvertion
            RemoveHandler docConverter.Copy, _dOnCopy
            _bundle = Nothing
        End Try

        ' Called before the sentinel check. AddConversion ignores anything that is not a real
        ' file, so "Ignored" is never cached.
        AddConversion(document, extension, convertedDoc, context)

        If convertedDoc = "Ignored" Then
            Return convertedDoc
        End If

        If PdmMgr.Instance.FileExists(context.EdmVault, convertedDoc, False) Then
            Return convertedDoc
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Adding conversion
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="extension"></param>
    ''' <param name="file"></param>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub AddConversion(document As Document, extension As String, file As String, context As Context)
        'if file exist in file system and in pdm
        'we save it in _Shared.CashOfConversions
        If Not System.IO.File.Exists(file) OrElse Not PdmMgr.Instance.FileExists(context.EdmVault, file, False) Then
            Exit Sub
        End If
        If _Shared.CashOfConversions Is Nothing Then _Shared.CashOfConversions = New List(Of Tuple(Of Integer, Integer, Integer, String, String))
        If String.IsNullOrEmpty(document.GetConversionIfExist(extension, context)) Then
            Dim tuple = New Tuple(Of Integer, Integer, Integer, String, String)(
                document.EdmId,
                document.EdmParentFolderId,
                document.GetEdmFile(context).CurrentVersion,
                extension,
                file)
            _Shared.CashOfConversions.Add(tuple)
        End If
    End Sub

    ''' <summary>
    ''' Get conversion if exist, orther string.empty
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="extension"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetConversionIfExist(document As Document, extension As String, context As Context) As String
        If _Shared.CashOfConversions Is Nothing OrElse _Shared.CashOfConversions.Count <= 0 Then
            Return String.Empty
        End If
        For Each tuple In _Shared.CashOfConversions
            If (tuple.Item1 = document.EdmId AndAlso
                tuple.Item3 = document.GetEdmFile(context).CurrentVersion AndAlso
                tuple.Item4.ToLower() = extension.ToLower()) Then
                Return tuple.Item5
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Adding final document
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="extension"></param>
    ''' <param name="file"></param>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub AddFinalDocument(document As Document, extension As String, file As String, context As Context)
        'if file exist in pdm
        'we save it in _Shared.CashOfConcatIntercalaireAndDoc
        If Not PdmMgr.Instance.FileExists(context.EdmVault, file, False) Then Exit Sub
        If _Shared.CashOfConcatIntercalaireAndDoc Is Nothing Then _Shared.CashOfConcatIntercalaireAndDoc = New List(Of Tuple(Of Integer, Integer, Integer, String, String))
        If String.IsNullOrEmpty(document.GetFinalDocIfExist(extension, context)) Then
            Dim tuple = New Tuple(Of Integer, Integer, Integer, String, String)(
                document.EdmId,
                document.EdmParentFolderId,
                document.GetEdmFile(context).CurrentVersion,
                extension,
                file)
            _Shared.CashOfConcatIntercalaireAndDoc.Add(tuple)
        End If
    End Sub


    ''' <summary>
    ''' Get Final document if exist, orther string.empty
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="extension"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetFinalDocIfExist(document As Document, extension As String, context As Context) As String
        If _Shared.CashOfConcatIntercalaireAndDoc Is Nothing OrElse _Shared.CashOfConcatIntercalaireAndDoc.Count <= 0 Then
            Return String.Empty
        End If
        For Each tuple In _Shared.CashOfConcatIntercalaireAndDoc
            If (tuple.Item1 = document.EdmId AndAlso
                tuple.Item2 = document.EdmParentFolderId AndAlso
                tuple.Item4.ToLower() = extension.ToLower()) Then
                Return tuple.Item5
            End If
        Next
        Return String.Empty
    End Function


    ''' <summary>
    ''' Get intercalaire if exist, orther string.empty
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="extension"></param>
    ''' <param name="context"></param>
    ''' <param name="setting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetIntercalaireIfExist(document As Document, extension As String, context As Context, setting As Settings) As String
        If _Shared.CashOfIntercalaire Is Nothing OrElse _Shared.CashOfIntercalaire.Count <= 0 Then
            Return String.Empty
        End If
        For Each tuple In _Shared.CashOfIntercalaire
            If (tuple.Item1 = document.EdmId AndAlso
                tuple.Item2 = document.EdmParentFolderId AndAlso
                tuple.Item3 = document.GetEdmFile(context).CurrentVersion AndAlso
                tuple.Item4.ToLower() = extension.ToLower() AndAlso
                tuple.Item6 = setting.IntercalaireType) Then
                Return tuple.Item5
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Get double if exist, orther string.empty
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="extension"></param>
    ''' <param name="context"></param>
    ''' <param name="setting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetDoubleIfExist(document As Document, extension As String, context As Context, setting As Settings) As String
        If _Shared.CashOfDouble Is Nothing OrElse _Shared.CashOfDouble.Count <= 0 Then
            Return String.Empty
        End If
        For Each tuple In _Shared.CashOfDouble
            If (tuple.Item1 = document.EdmId AndAlso
                tuple.Item2 = document.EdmParentFolderId AndAlso
                tuple.Item3 = document.GetEdmFile(context).CurrentVersion AndAlso
                tuple.Item4.ToLower() = extension.ToLower() AndAlso
                tuple.Item6 = setting.RedirectType) Then
                Return tuple.Item5
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Get parent of file
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetParent(document As Document, context As Context) As Section
        ' Linear search over all sections by id. Returns Nothing if SectionId matches no section,
        ' and callers that chain on the result then fail.
        Return context.Data.Sections.FirstOrDefault(Function(s) s.Id = document.SectionId)
    End Function


    ''' <summary>
    ''' Get order in parent
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetOrderInParent(document As Document, context As Context) As Integer
        ' Unlike GetIndex, IndexOf uses the list's equality comparison rather than reference
        ' identity, and returns -1 when the document is not a child.
        Return document.GetParent(context).GetDocumentChildren(context).IndexOf(document)
    End Function

    ''' <summary>
    ''' Get parent bundle of file
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetBundle(document As Document, context As Context) As Bundle
        Return document.GetParent(context).GetBundle(context)
    End Function

    ''' <summary>
    ''' Get number of page of pdf
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetNumberOfPdfPage(document As Document, context As Context) As Integer
        ' The page count is computed once, by producing the document's PDF, and kept on the
        ' document. A value of zero or less means it has not been computed yet.
        If document.NumberOfPages <= 0 Then
            Dim pdfPath = document.GetResult(context)
            document.NumberOfPages = PDF_mgr.GetNumberOfPage(pdfPath)
        End If
        Return document.NumberOfPages
    End Function

    ''' <summary>
    ''' Get page number
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetPageNumber(document As Document, context As Context) As Integer
        Dim bundle = document.GetBundle(context)
        Dim allDoc As List(Of Document)
        ' allDoc is filled by GetAllDocuments through its argument, in bundle order.
        bundle.GetAllDocuments(context, allDoc)
        ' The summary page count is asked of the bundle with its second argument False, so placing
        ' the page numbers depends on the summary layout being known first.
        Dim pageCount As Integer = bundle.GetSummaryPageCount(context, False, Nothing)
        Dim flyLeafPageCount As Integer = bundle.GetFlyLeafPageCount(context)
        Dim page As Integer = pageCount + flyLeafPageCount + 1
        ' The first document needs no sum. For later ones, the page counts of all preceding
        ' documents are added, which may produce each of their PDFs through GetNumberOfPdfPage.
        If allDoc.IndexOf(document) <> 0 Then
            page += (From doc In allDoc.TakeWhile(Function(doc) Not doc Is document) Select (doc.GetNumberOfPdfPage(context))).Aggregate(Function(numberOfPdfPage1, numberOfPdfPage2) numberOfPdfPage1 + numberOfPdfPage2)
        End If
        Return page
    End Function


    ''' <summary>
    ''' Get level in tree of parent section
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetLevel(document As Document, context As Context) As String
        ' One level deeper than the parent section, so the summary indents documents one step
        ' beyond their section.
        Return document.GetParent(context).GetLevel(context) + 1
    End Function

    ''' <summary>
    ''' Get relative path of generated document
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetRelativePathOfGeneratedDocument(document As Document, context As Context) As String
        ' Uses CalculatedName, which only GetName sets, so GetName must have run for the document
        ' before this path is built.
        Dim fileName As String = document.CalculatedName + document.GetExtensionToRetrieve(context)
        Return document.GetSection(context).GetRelativePath(context) + "\" & fileName
    End Function

    ''' <summary>
    ''' Create a summary item
    ''' </summary>
    ''' <param name="context"></param>
    ''' <param name="document"></param>
    ''' <param name="predict"></param>
    ''' <param name="pdfGrid"></param>
    ''' <remarks></remarks>
    <Extension>
    Public Sub SummaryItem(document As Document, context As Context, pdfGrid As PdfGrid, predict As Boolean, settings As Settings)

        Dim pdfRow As PdfGridRow = pdfGrid.Rows.Add()
        Dim font As PdfFont = _Shared.PdfSettings.DocumentTitlesFont
        Dim str As String = If(document.GetBundle(context).Numbering, document.GetPrefixName(context), "")
        FillAndFomatCell(pdfRow.Cells(0), str + If(Not String.IsNullOrEmpty(str), " ", "") + document.GetName(context), font, New PdfPaddings With {.Left = 0.5F})
        pdfRow.Cells(0).Style.TextPen = _Shared.PdfSettings.DocumentTitlesPen
        pdfRow.Cells(0).Style.TextBrush = _Shared.PdfSettings.DocumentTitlesBrush
        ' Indentation grows with depth. Example: at level 2 the left padding is SummaryLeftPadding
        ' plus three SummaryStep.
        pdfRow.Cells(0).Style.CellPadding = New PdfPaddings With {.Left = _Shared.PdfSettings.SummaryLeftPadding + _Shared.PdfSettings.SummaryStep * (document.GetLevel(context) + 1)}
        Dim pageNumber As Integer = -1
        If settings.BundleCreationType = BundleCreationType.PDF Then
            If Not predict Then
                pageNumber = document.GetPageNumber(context)
                Dim numberOfPdfPage As Integer = document.GetNumberOfPdfPage(context)
                ' A one-page document shows one number, otherwise a range. Example: start page 7
                ' with 3 pages gives "7-9".
                str = If(numberOfPdfPage = 1, pageNumber.ToString, pageNumber & "-" & (pageNumber + numberOfPdfPage - 1))
            Else
                ' Placeholder about as wide as a real range, used when only predicting the summary
                ' size.
                str = "00-00"
            End If
            FillAndFomatCell(pdfRow.Cells(1), str, font, New PdfPaddings With {.Left = 0.5F})
            ' Widens the page column when the text needs more room.
            ResizeColumn(pdfGrid.Columns(1), str, font, New PdfPaddings With {.Left = 0.5F})
        End If

        If _Shared.Hyperlinks IsNot Nothing Then
            Dim currentSection As Section = document.GetSection(context)
            ' The page passed is pageNumber - 1. When no page number was computed (prediction or
            ' folder mode) this is -2. In folder mode the link target is the bundle name followed
            ' by the document's relative path.
            _Shared.Hyperlinks.Add(
                New Hyperlink(
                    pdfRow,
                    pageNumber - 1,
                    currentSection.GetName(context),
                    currentSection.Id,
                    document.EdmId,
                    If(settings.BundleCreationType = BundleCreationType.FOLDER, _Shared.NameBundle & "\" & document.GetRelativePathOfGeneratedDocument(context), ""),
                    currentSection.ParentSectionId
                )
            )
        End If
    End Sub

    ''' <summary>
    ''' Resize columns of the pdf
    ''' </summary>
    ''' <param name="pdfGridColumn"></param>
    ''' <param name="content"></param>
    ''' <param name="font"></param>
    ''' <param name="pdfPadding"></param>
    ''' <remarks></remarks>
    Private Sub ResizeColumn(pdfGridColumn As PdfGridColumn, content As String, font As PdfFont, pdfPadding As PdfPaddings)
        Dim size As SizeF = font.MeasureString(content)
        Dim width As Single = 2 * size.Width
        If (pdfGridColumn.Width >= width) Then Return
        pdfGridColumn.Width = width + pdfPadding.Left + pdfPadding.Right
    End Sub

    ''' <summary>
    ''' Fill and format the cells
    ''' </summary>
    ''' <param name="pdfGridCell"></param>
    ''' <param name="content"></param>
    ''' <param name="font"></param>
    ''' <param name="pdfPaddings"></param>
    ''' <param name="alignment"></param>
    ''' <remarks></remarks>
    Private Sub FillAndFomatCell(pdfGridCell As PdfGridCell, content As String, font As PdfFont, pdfPaddings As PdfPaddings, Optional alignment As PdfTextAlignment = PdfTextAlignment.Left)
        pdfGridCell.Value = content
        Dim pdfStringFormat = New PdfStringFormat With {.LineAlignment = PdfVerticalAlignment.Middle, .Alignment = alignment}
        pdfGridCell.Style = New PdfGridCellStyle With {
        .Font = font,
        .StringFormat = pdfStringFormat,
        .CellPadding = pdfPaddings,
        .Borders = New PdfBorders With {.All = _Shared.PdfSettings.SummaryBorderPen}}
    End Sub

    ''' <summary>
    ''' Get Index of the file image in Tree
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetImageIndex(document As Document, context As Context) As ImageIndex
        ' The icon is chosen from the source file's extension in upper case, not from the output
        ' format.
        Return FileExtensionMgr.GetImageIndex(Path.GetExtension(document.GetPath(context)).ToUpper)
    End Function

    ''' <summary>
    ''' Get path of the doc
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetPath(document As Document, context As Context) As String
        Dim path = String.Empty
        path = PdmMgr.Instance.GetFilePath(context.EdmVault, document.GetEdmFile(context), document.EdmParentFolderId)
        If path = "" Then
            Return context.EdmVault.RootFolderPath & document.LastSavedPath
        End If
        Return path
    End Function

    ''' <summary>
    ''' Get Edm File
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetEdmFile(document As Document, context As Context) As IEdmFile5
        Try
            If document.EdmFile Is Nothing Then
                document.EdmFile = DirectCast(context.EdmVault.GetObject(EdmObjectType.EdmObject_File, document.EdmId), IEdmFile5)
            Else
                ' With ForceRefresh, a cached file object re-reads its data from the vault, so the
                ' version and paths reflect the current state.
                If context.ForceRefresh Then
                    document.EdmFile.Refresh()
                End If
                ' Reading ID exists so that a failing cached object throws here and sends control
                ' into the reload in the catch block.
                Dim id As Integer = document.EdmFile.ID
            End If
        Catch ex As Exception
            context.ReloadPDMObject()
            Try
                document.EdmFile = DirectCast(context.EdmVault.GetObject(EdmObjectType.EdmObject_File, document.EdmId), IEdmFile5)
            Catch ex2 As Exception
                _Shared.Standard.myCAD_WriteInLog("enable to get file ID " & document.EdmId & " message -> " & ex2.Message)
            End Try

            document.FieldConverter = Nothing
        End Try
        Return document.EdmFile
    End Function

    ''' <summary>
    ''' Get the PDM Folder
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetEdmParentFolder(document As Document, context As Context) As IEdmFolder5
        Try
            If document.EdmFolder Is Nothing Then
                document.EdmFolder = DirectCast(context.EdmVault.GetObject(EdmObjectType.EdmObject_Folder, document.EdmParentFolderId), IEdmFolder5)
            Else
                Dim id As Integer = document.EdmFolder.ID
            End If
        Catch ex As Exception
            context.ReloadPDMObject()
            document.EdmFolder = DirectCast(context.EdmVault.GetObject(EdmObjectType.EdmObject_Folder, document.EdmParentFolderId), IEdmFolder5)
            document.FieldConverter = Nothing
        End Try
        Return document.EdmFolder
    End Function

    ''' <summary>
    ''' Get Bundle of the document
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetBundleSettings(document As Document, context As Context) As Settings
        Return document.GetBundle(context).GetSettings(context)
    End Function

    ''' <summary>
    ''' Get Section
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetSection(document As Document, context As Context) As Section
        ' Same lookup as GetParent: the section whose id equals the document's SectionId, or
        ' Nothing.
        Return context.Data.Sections.FirstOrDefault(Function(s) s.Id = document.SectionId)
    End Function

    ''' <summary>
    ''' Get Setting of Section
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetSectionSetting(document As Document, context As Context) As SectionSettings

        ' Can be Nothing. Callers in this module check for it before reading ObtainFilesMode.
        Return document.GetSection(context).GetSettings(context)
    End Function
    ''' <summary>
    ''' Get ImageIndex
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetImageIndexState(document As Document, context As Context) As ImageIndex

        Dim sectionSetting As SectionSettings = document.GetSectionSetting(context)
        Dim extension As String = document.GetExtensionToRetrieve(context)
        If sectionSetting Is Nothing Then
            Return GetImageIndexState(document, context, extension)
        End If
        Select Case sectionSetting.ObtainFilesMode
            Case ObtainFilesMode.GENERATE_FILES
                Return GetImageIndexState(document, context, extension)
            Case ObtainFilesMode.RETRIEVE_EXISTING_FILES
                ' The file name is built without uniqueness, the same way GetResult looks the file
                ' up.
                Dim fileToRetrieve As String = document.GetFileToRetrieve(context, False)

                If Not String.IsNullOrEmpty(fileToRetrieve) AndAlso PdmMgr.Instance.FileExists(context.EdmVault, fileToRetrieve) Then
                    'exist
                    If ".PDF".Equals(extension.ToUpper()) Then
                        Return If(document.LinkedToAdvancedAddId <= 0, ImageIndex.EXISTING_PDF_DOCUMENT, ImageIndex.EXISTING_PDF_DOCUMENT_ADV)
                    Else
                        Return If(document.LinkedToAdvancedAddId <= 0, ImageIndex.EXISTING_DOCUMENT, ImageIndex.EXISTING_DOCUMENT_ADV)
                    End If
                Else
                    'not exist
                    If ".PDF".Equals(extension.ToUpper()) Then
                        Return If(document.LinkedToAdvancedAddId <= 0, ImageIndex.NOT_EXISTING_PDF_DOCUMENT, ImageIndex.NOT_EXISTING_PDF_DOCUMENT_ADV)
                    Else
                        Return If(document.LinkedToAdvancedAddId <= 0, ImageIndex.NOT_EXISTING_DOCUMENT, ImageIndex.NOT_EXISTING_DOCUMENT_ADV)
                    End If
                End If
            Case ObtainFilesMode.RETRIEVE_SOURCE_FILES
                Dim settings = document.GetBundleSettings(context)
                Select Case settings.BundleCreationType
                    Case BundleCreationType.PDF
                        Return GetImageIndexState(document, context, extension)
                    Case BundleCreationType.FOLDER
                        Return ImageIndex.SOURCE
                    Case Else
                        ' A creation type other than PDF or FOLDER throws.
                        Throw New NotSupportedException()
                End Select
            Case Else
                ' A files mode other than the three handled here throws, so a new mode must be
                ' added to this Select.
                Throw New NotSupportedException()
        End Select
    End Function

    ''' <summary>
    ''' Get Image index state after try conversion
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <param name="extension"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetImageIndexState(document As Document, context As Context, extension As String) As ImageIndex

        Dim sExt As String = Path.GetExtension(document.GetPath(context))
        If sExt.ToUpper.Equals(extension.ToUpper()) Then
            Return If(".PDF".Equals(extension.ToUpper), If(document.LinkedToAdvancedAddId <= 0, ImageIndex.EXISTING_PDF_DOCUMENT, ImageIndex.EXISTING_PDF_DOCUMENT_ADV), If(document.LinkedToAdvancedAddId <= 0, ImageIndex.EXISTING_DOCUMENT, ImageIndex.EXISTING_DOCUMENT_ADV))
        ElseIf ".PDF".Equals(extension.ToUpper) Then
            If FileExtensionMgr.IsConversionSupported(sExt, extension) Then
                Return If(document.LinkedToAdvancedAddId <= 0, ImageIndex.CONVERTED_TO_EXISTING_PDF_DOCUMENT, ImageIndex.CONVERTED_TO_EXISTING_PDF_DOCUMENT_ADV)
            Else
                Return If(document.LinkedToAdvancedAddId <= 0, ImageIndex.PDF_NOT_SUPPORTED, ImageIndex.PDF_NOT_SUPPORTED_ADV)
            End If
        Else
            If FileExtensionMgr.IsConversionSupported(sExt, extension) Then
                Return If(document.LinkedToAdvancedAddId <= 0, ImageIndex.CONVERTED_TO_EXISTING_DOCUMENT, ImageIndex.CONVERTED_TO_EXISTING_DOCUMENT_ADV)
            Else
                Return If(document.LinkedToAdvancedAddId <= 0, ImageIndex.NOT_SUPPORTED, ImageIndex.NOT_SUPPORTED_ADV)
            End If
        End If
    End Function

    ''' <summary>
    ''' Move up doc
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub MoveUp(document As Document, context As Context)
        ' The document moves into the parent section of its current section. No check is made here
        ' for a top-level section.
        document.SectionId = document.GetSection(context).ParentSectionId
    End Sub
    ''' <summary>
    ''' Get file to retrieve
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <param name="mustBeUniqueFileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function GetFileToRetrieve(document As Document, context As Context, mustBeUniqueFileName As Boolean) As String
        Dim fileToRetrieve As String = String.Empty
        Dim sectionSettings = document.GetSectionSetting(context)
        If sectionSettings IsNot Nothing AndAlso
            sectionSettings.ObtainFilesMode = ObtainFilesMode.RETRIEVE_EXISTING_FILES AndAlso
            Not String.IsNullOrEmpty(sectionSettings.Location) Then
            Dim path As String = PdmMgr.Instance.GetValue(sectionSettings.Location, document.GetEdmFile(context), document.GetEdmParentFolder(context), document.FieldConverter)
            ' Uses the name without numbering (the default of GetName), so numbering never enters
            ' the file name looked up.
            Dim fileName As String = document.GetName(context, mustBeUniqueFileName)
            Dim extension As String = document.GetExtensionToRetrieve(context)
            fileToRetrieve = IoMgr.INSTANCE.CombinePath(path, fileName, extension)
        End If
        Return fileToRetrieve
    End Function

    ''' <summary>
    ''' Get the extension of file creation
    ''' </summary>
    ''' <param name="document"></param>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function GetExtensionToRetrieve(document As Document, context As Context) As String
        Dim Extension As String
        Select Case document.GetBundleSettings(context).BundleCreationType
            Case BundleCreationType.PDF
                Extension = ".PDF"
            Case BundleCreationType.FOLDER
                Dim sectionSetting = document.GetSectionSetting(context)
                If sectionSetting IsNot Nothing Then
                    If sectionSetting.ObtainFilesMode = ObtainFilesMode.RETRIEVE_SOURCE_FILES Then
                        Extension = System.IO.Path.GetExtension(document.GetPath(context))
                    Else
                        Extension = FileExtensionMgr.GetExtension(sectionSetting.ExportFormat)
                    End If
                Else
                    Extension = ".PDF"
                End If
            Case Else
                Extension = String.Empty
        End Select
        Return Extension
    End Function

    ''' <summary>
    ''' Occure on conversion
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="extension"></param>
    ''' <remarks></remarks>
    Private Sub OnConvertion(path As String, extension As String)
        If _bundle IsNot Nothing Then
            _bundle.RaiseEventInfo("DocBundle.msg092", path, extension)
        End If
    End Sub


    ''' <summary>
    ''' Get  Advanced Add settings
    ''' </summary>
    ''' <param name="document"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function GetAdvancedAdd(document As Document, context As Context) As AdvancedAddSettings
        ' Returns the advanced-add settings whose id equals the document's AdvancedAddSettings
        ' value, or Nothing when none matches.
        Return context.Data.AdvancedAddSettings.FirstOrDefault(Function(adv) adv.Id = document.AdvancedAddSettings)
    End Function

    ''' <summary>
    ''' On file copy
    ''' </summary>
    ''' <param name="pathIn"></param>
    ''' <param name="pathOut"></param>
    ''' <remarks></remarks>
    Public Sub OnCopy(pathIn As String, pathOut As String)
        If _bundle IsNot Nothing Then
            _bundle.RaiseEventInfo("DocBundle.msg118", pathIn, pathOut)
        End If
    End Sub
End Module
End Namespace

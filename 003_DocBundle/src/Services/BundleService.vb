' Manages one document bundle held in the context. It keeps the main view in step with the bundle,
' edits the tree of sections and documents (add, delete, rename, move, sort, auto-grouping by
' attribute), runs advanced-add analyses that fill sections from vault references, and generates
' the bundle as one PDF or as a folder. Many tree edits gather ids into six lists of sections and
' documents added, updated and deleted, and UpdateView then pushes those lists to the view in a
' fixed order. Generate validates settings and documents before handing output to the bundle, and
' it leaves timestamps and an HTML message in shared state that CreateReport reads afterwards.
' Favorites are merged or overwritten with section ids remapped, and TaskGenerateBundle drives the
' same advanced-add steps through mock presenters with no user interface.
Imports DocBundle.Core.Extension
Imports DocBundle.Data
Imports DocBundle.Tools
Imports DocBundle.Tools.PDM
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMReport
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports DocBundle.Core
Imports EPDM.Interop.epdm
Imports DocBundle.View
Imports DocBundle.Tools.IO
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Services
    ''' <summary>
    ''' Every operation works on the single Bundle returned by GetBundle and on the lists in
    ''' _Context.Data. Moves and sorts change the position of a section or document in those lists.
    ''' Most new nodes get their ids from GenerateId over the matching list.
    ''' </summary>
    Public Class BundleService
        Inherits FavoriteService(Of Bundle, IMainView, Data.Data)
        Implements IHelpService


        ''' <summary>
        ''' Without a view, members that test _View IsNot Nothing skip all display work. These
        ''' include UpdateViewFromContext, ShowAndLogInfo and the view part of Delete.
        ''' </summary>
        Sub New()
            DefineContextHandlers()
        End Sub

        Sub New(view As IMainView)
            DefineContextHandlers()
            _View = view
        End Sub

        ''' <summary>
        ''' Kept in a field so that AttachInfo and DetachInfo add and remove the same delegate
        ''' instance on Bundle.Info. It stays Nothing until ManageHandlers runs.
        ''' </summary>
        Private dShowAndLogInfo As Action(Of String, String, String)

        ''' <summary>
        ''' Makes the bundle's Info messages reach ShowAndLogInfo only between AttachInfo and
        ''' DetachInfo. Generate calls RaiseEventAttachInfo at its start and RaiseEventDetachInfo in
        ''' its Finally block, so status text flows only during a run. GetBundle throws if the
        ''' context has no bundle yet, so this must run after one is loaded.
        ''' </summary>
        Public Sub ManageHandlers()
            dShowAndLogInfo = AddressOf ShowAndLogInfo
            Dim bundle As Bundle = GetBundle()
            AddHandler bundle.AttachInfo, Sub()
                                              AddHandler bundle.Info, dShowAndLogInfo
                                          End Sub
            AddHandler bundle.DetachInfo, Sub()
                                              RemoveHandler bundle.Info, dShowAndLogInfo
                                          End Sub
        End Sub

        ''' <summary>
        ''' Read by the overriding UpdateViewFromContext to decide whether the whole bundle is
        ''' handed back to the view. It keeps the last value set by the overload, so a direct call
        ''' to the override reuses that value. It starts as True.
        ''' </summary>
        Private Property _UpdateBundle As Boolean = True

        Public ReadOnly Property DocBundleGenerateError As Boolean
            Get
                Return _Shared.DocBundleGenerateError
            End Get
        End Property

        ''' <summary>
        ''' Pushes the saved state and the bundle's flags to the view. Each view property is written
        ''' only when it differs from the current one, so the calls made after every edit change
        ''' nothing that is already in step. Returns at once when the service has no view.
        ''' </summary>
        Public Overrides Sub UpdateViewFromContext(entity As Bundle)
            If _View Is Nothing Then
                Return
            End If

            Dim b As Boolean = _Context.Saved

            If _UpdateBundle Then
                ' Replacing the bundle through the view indexer happens only when the flag is set.
                ' Most edit methods call the overload with False, so only the flags below are
                ' refreshed.
                _View(_Context) = entity
            End If

            If _View.Saved <> b Then
                _View.Saved = b
            End If

            If _View.Numbering <> entity.Numbering Then
                _View.Numbering = entity.Numbering
            End If

            If _View.SortSectionsChecked <> entity.SortSectionsChecked Then
                _View.SortSectionsChecked = entity.SortSectionsChecked
            End If

            If _View.SortDocumentsChecked <> entity.SortDocumentsChecked Then
                _View.SortDocumentsChecked = entity.SortDocumentsChecked
            End If

            If _View.Favorite <> entity.Favorite Then
                _View.Favorite = entity.Favorite
            End If
        End Sub

        ''' <summary>
        ''' Stores the flag for the override, then refreshes the view from the bundle found by
        ''' GetBundle.
        ''' </summary>
        Public Overloads Sub UpdateViewFromContext(Optional updateBundle As Boolean = True)
            _UpdateBundle = updateBundle
            Dim bundle As Bundle = GetBundle()
            UpdateViewFromContext(bundle)
        End Sub

        ''' <summary>
        ''' Only the first entry of GetAll is used. A Nothing or empty result throws
        ''' InvalidOperationException, so every caller fails the same way on an empty context.
        ''' </summary>
        Public Function GetBundle() As Bundle
            Dim ls As List(Of Bundle) = GetAll()
            If ls Is Nothing OrElse ls.Count <= 0 Then Throw New InvalidOperationException("There is no bundle in the context")
            Return ls(0)
        End Function

        ''' <summary>
        ''' Lists the paths of documents whose file cannot be found for generation. With no list
        ''' given, the bundle's documents are gathered; with no bundle given, GetBundle is used.
        ''' Returns Nothing only when no document list could be obtained, otherwise a possibly empty
        ''' list of GetPath results. Generate throws DOCUMENTS_NOT_FOUND_FOR_GENERATION with this
        ''' list when it is not empty.
        ''' </summary>
        Public Function GetNotFoundDocumentForGeneration(Optional documents As List(Of Document) = Nothing, Optional bundle As Bundle = Nothing) As List(Of String)

            If bundle Is Nothing Then
                bundle = GetBundle()
            End If

            If documents Is Nothing Then
                bundle.GetAllDocuments(Context, documents)
            End If

            If documents IsNot Nothing AndAlso documents.Count > 0 Then
                ' ToList runs the filter at once, so each document raises exactly one progress
                ' step here. The step comes from the Finally block, whether the document is kept,
                ' dropped early or throws.
                documents = documents.Where(
                    Function(d)
                        Try
                            Dim _section As Section = d.GetParent(Context)
                            Dim _settings As SectionSettings = _section.GetSettings(Context)
                            ' A section without settings is not skipped: it is tested with a fresh
                            ' SectionSettings tied to its id. That object is not added to the
                            ' context.
                            If _settings Is Nothing Then
                                _settings = New SectionSettings With {
                                    .SectionId = _section.Id,
                                    .FileName = "|I#name|",
                                    .Location = "|I#absolutedirectory|\PDF"
                                }
                            End If
                            ' In this filter, a document without a vault file is never reported as
                            ' missing.
                            If d.EdmFile Is Nothing Then
                                Return False
                            End If
                            ' Files produced by generation, and PDF sources, must exist both in
                            ' the vault and on local disk. Or evaluates both sides, and the
                            ' document counts as missing when either check fails. Other documents
                            ' are judged by their image index, which flags a missing PDF or other
                            ' format in the normal or the advanced-add variant.
                            If _settings.ObtainFilesMode = ObtainFilesMode.GENERATE_FILES Or System.IO.Path.GetExtension(d.EdmFile.Name).ToLower = ".pdf" Then
                                Return Not PDM.PdmMgr.Instance.FileExists(Context.EdmVault, d.GetPath(Context), True) Or Not System.IO.File.Exists(d.GetPath(Context))
                            Else
                                Return d.GetImageIndexState(Context) = ImageIndex.PDF_NOT_FOUND OrElse
                                   d.GetImageIndexState(Context) = ImageIndex.OTHER_FORMAT_NOT_FOUND OrElse
                                   d.GetImageIndexState(Context) = ImageIndex.PDF_NOT_FOUND_ADV OrElse
                                   d.GetImageIndexState(Context) = ImageIndex.OTHER_FORMAT_NOT_FOUND_ADV
                            End If
                        Finally
                            _Context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg079", "", "", "", "", "", ""))
                        End Try
                    End Function).ToList
            End If

            If documents Is Nothing Then
                Return Nothing
            Else
                Return documents.Select(Function(d) d.GetPath(Context)).ToList
            End If
        End Function

        ''' <summary>
        ''' Removes documents whose vault file no longer exists. GetPath is called only to see
        ''' whether it throws. A COMException carrying either of the two listed HRESULT values marks
        ''' the document for removal, while any other exception escapes and stops the check. One
        ''' progress step is raised per document, and marked documents are logged by their last
        ''' saved path, then deleted without refresh.
        ''' </summary>
        Public Sub CheckDeletedDocuments(documents As List(Of Document))
            Dim nodesToDelete As New List(Of Node)
            For Each document In documents
                Try
                    Dim filePath As String = document.GetPath(_Context)
                Catch ex As COMException When ex.HResult = &H80040241 OrElse ex.HResult = &H80040213
                    nodesToDelete.Add(document)
                Finally
                    _Context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg080", "", "", "", "", "", ""))
                End Try
            Next
            If nodesToDelete.Count > 0 Then
                ' Each known last saved path goes on its own line behind a carriage return.
                ' Documents with no saved path are left out of the message but are still deleted.
                Dim files As String = ""
                For Each file In nodesToDelete.Select(Function(d) DirectCast(d, Document).LastSavedPath)
                    If file IsNot Nothing Then
                        files &= vbCr & file
                    End If
                Next
                DirectCast(_Shared.Standard, StandardShared).myCAD_WriteInLog(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg075", files, "", "", "", "", ""), _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg076", "", "", "", "", "", ""), Nothing)
                ' deleteLinkedDocumentsToAdvAdd is True, so removing an advanced-add entry also
                ' removes its linked documents instead of throwing LINKED_DOCUMENTS_TO_ADV_ADD.
                Delete(nodesToDelete, True, False, False, False)
            End If
        End Sub

        ''' <summary>
        ''' Matches the Action(Of String, String, String) signature used for Bundle.Info. An empty
        ''' or Nothing key clears the status line without logging; callers use this to reset the
        ''' status in their Finally blocks. Any other key is translated with up to two values, shown
        ''' and written to the log.
        ''' </summary>
        Private Sub ShowAndLogInfo(traductionKey As String, Optional stValue1 As String = "", Optional stValue2 As String = "")
            If String.IsNullOrEmpty(traductionKey) Then
                If _View IsNot Nothing Then
                    _View.StatusMsg = ""
                End If
            Else
                Dim msg As String = _Shared.Standard.mcmyCAD.Traduction2(traductionKey, stValue1, stValue2, "", "", "", "")
                If _View IsNot Nothing Then
                    _View.StatusMsg = msg
                End If
                DirectCast(_Shared.Standard, StandardShared).myCAD_WriteInLog(msg, False, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Produces the bundle output in this order: reset the shared run state, resolve and check
        ''' the target folder and name, and check that the fly leaf, intercalaire and watermark
        ''' templates resolve. It then runs three document checks, normalizes the folder path and
        ''' writes a PDF or a folder. Each ByRef ignore flag is set to True once its check passes,
        ''' so a caller that catches the exception, asks the user and calls again skips checks
        ''' already passed.
        ''' </summary>
        Public Sub Generate(bundle As Bundle, ByRef ignoreNotFoundFiles As Boolean, deleteIfExists As Boolean, ByRef ignoreNotPossibleConversion As Boolean, openResult As Boolean, ByRef ignoreDeletedDocuments As Boolean)
            If bundle Is Nothing Then Throw New ArgumentNullException
            _Context.ForceRefresh = True

            ' Clearing the cache, report, message and error flag keeps a previous run's results
            ' out of this one. CreateReport reads Report, MessageReport and the two dates after
            ' the run.
            _Shared.CashOfConcatIntercalaireAndDoc = Nothing
            _Shared.Report = Nothing

            _Shared.MessageReport = ""

            _Shared.DocBundleGenerateError = False


            Syncfusion.Licensing.SyncfusionLicenseProvider.RegisterLicense("YOUR_SYNCFUSION_LICENSE_KEY")

            Try

                DirectCast(_Shared.Standard, StandardShared).myCAD_WriteInLog("----------------------------------START GENERATION------------------------------------", False, Nothing)

                ' Start of the duration that CreateReport prints. EndDateGeneration is set in the
                ' Finally block, so it is recorded even for a failed run.
                _Shared.startDateGeneration = Date.Now

                ' From here until RaiseEventDetachInfo in the Finally block, the handlers set up
                ' by ManageHandlers route the bundle's Info messages to the status line and the
                ' log.
                bundle.RaiseEventAttachInfo()

                Dim Settings As Settings = GetSettings()

                Dim fieldConverter As FieldConverter2 = Nothing
                ' Resolves the configured generation path against the bundle's vault file and
                ' parent folder. The same fieldConverter variable is passed again when the name is
                ' resolved below.
                Dim fileName As String = PdmMgr.Instance.GetValue(Settings.GenerationPath, _Context.EdmFile, _Context.EdmParentFolder, fieldConverter, "")
                ' Each prohibited character becomes an underscore. The folder path keeps backslash
                ' and colon so that separators and a drive letter survive. The set used for the
                ' name below also replaces those two, since the name must be a single path
                ' segment.
                fileName = _Shared.Standard.mcIO.RemoveProhibitedCharacters(fileName, "_"c, "/*?""""<>|")
                fileName = fileName.TrimStart
                ' Leading spaces are trimmed first, so a path made only of spaces is reported as
                ' empty.
                If String.IsNullOrEmpty(fileName) Then Throw New DocBundleException(DocBundleErrorCode.EMPTY_GENERATION_PATH, Nothing)


                Dim fileNamePDFOrFolder As String = Settings.GetGenerationNameValue(_Context, fieldConverter)
                fileNamePDFOrFolder = _Shared.Standard.mcIO.RemoveProhibitedCharacters(fileNamePDFOrFolder, "_"c, "\/:*?""""<>|")
                ' MessageReport is HTML text joined with <BR>; CreateReport places it in the
                ' general group of the report.
                _Shared.MessageReport &= _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg168", fileNamePDFOrFolder, "", "", "", "", "")
                _Shared.MessageReport = _Shared.MessageReport & "<BR>" & _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg168-1", fileName, "", "", "", "", "")
                If String.IsNullOrEmpty(fileNamePDFOrFolder) Then Throw New DocBundleException(DocBundleErrorCode.EMPTY_GENERATION_NAME, Nothing)

                ' The fly leaf is checked only when it is enabled and points at a vault file whose
                ' path cannot be resolved. The message is shown before throwing so the user sees
                ' the reason. The outer Finally clears it again.
                If Settings.AddFlyLeaf AndAlso Settings.FlyLeafEdmId > 0 AndAlso String.IsNullOrEmpty(Settings.GetFlyLeafPath(_Context)) Then
                    ShowAndLogInfo("DocBundle.msg066")
                    Throw New DocBundleException(DocBundleErrorCode.EMPTY_FLYLEAF, Nothing)
                End If

                ' The VB = comparison treats Nothing as equal to String.Empty, so an unresolved
                ' path that comes back as Nothing also stops generation here.
                If Settings.InsertIntercalaire AndAlso Settings.IntercalaireType <> IntercalaireType.NONE AndAlso Settings.GetIntercalaireWordPath(_Context) = String.Empty Then
                    ShowAndLogInfo("DocBundle.msg151")
                    Throw New DocBundleException(DocBundleErrorCode.EMPTY_INTERCALAIRE_WORD, Nothing)
                End If

                ' Only image watermarks need a template file, so other watermark types skip this
                ' check.
                If Settings.AddWaterMark AndAlso Settings.WaterMarkImageEdmId > 0 AndAlso Settings.WaterMarkType = WaterMarkType.IMAGE AndAlso String.IsNullOrEmpty(Settings.GetWaterMarkImagePath(_Context)) Then
                    ShowAndLogInfo("DocBundle.msg068")
                    Throw New DocBundleException(DocBundleErrorCode.EMPTY_WATERMARK_IMG, Nothing)
                End If


                ' Context handlers are attached before the first progress event is raised. They
                ' are removed in the outer Finally.
                AddContextHandlers()

                Dim documents As List(Of Document)
                Try

                    ' documents starts unassigned and is filled through the ByRef argument.
                    ' Nothing means the bundle yielded no list at all.
                    bundle.GetAllDocuments(_Context, documents)
                    If documents Is Nothing Then
                        ShowAndLogInfo("DocBundle.msg156")
                        Throw New DocBundleException(DocBundleErrorCode.NOT_FOUND_DOCUMENTS, Nothing)
                    End If

                    ' Each of the three checks below raises one progress step per document, hence
                    ' three steps each: ten documents give a range of 30. Checks skipped through
                    ' their ignore flags leave their share of steps unused.
                    Dim maxProgressStep As Integer = 3 * documents.Count
                    _Context.RaiseProgressStartEvent(maxProgressStep)
                    ' Conversion impossibility matters only when some ordinary section, neither
                    ' generated nor advanced-add, has settings in GENERATE_FILES mode. If no such
                    ' section exists, the check is switched off on the bundle even when the caller
                    ' did not ask to ignore it.
                    bundle.IgnoreNotPossibleConversion = ignoreNotPossibleConversion OrElse Not _Context.Data.Sections.Any(Function(s) Not s.IsGenerated AndAlso Not s.IsAdvancedAddSettings AndAlso s.GetSettings(_Context) IsNot Nothing AndAlso s.GetSettings(_Context).ObtainFilesMode = ObtainFilesMode.GENERATE_FILES)
                    Try
                        ' CheckNotPossibleGeneration throws when any document is in a
                        ' generation-impossible state. Reaching the next line means the check
                        ' passed or was skipped, so the caller's flag is set and a retry does not
                        ' repeat it.
                        CheckNotPossibleGeneration(bundle, documents)
                        ignoreNotPossibleConversion = True
                    Finally
                        ShowAndLogInfo("")
                    End Try

                    ' Reset before the check, so the bundle carries True only when this run
                    ' confirms it or the caller asked for it.
                    bundle.IgnoreNotFoundFiles = False
                    If Not ignoreNotFoundFiles Then
                        ShowAndLogInfo("DocBundle.msg079")
                        Try
                            ' The list passed to the exception lets the caller show which paths
                            ' are missing. An empty result switches the check off for both the
                            ' bundle and any retry.
                            Dim notFoundDocuments As List(Of String) = GetNotFoundDocumentForGeneration(documents, bundle)
                            If notFoundDocuments IsNot Nothing AndAlso notFoundDocuments.Count > 0 Then
                                Throw New DocBundleException(DocBundleErrorCode.DOCUMENTS_NOT_FOUND_FOR_GENERATION, notFoundDocuments)
                            Else
                                bundle.IgnoreNotFoundFiles = True
                                ignoreNotFoundFiles = True
                            End If
                        Finally
                            ShowAndLogInfo("")
                        End Try
                    Else
                        bundle.IgnoreNotFoundFiles = ignoreNotFoundFiles
                    End If
                    ShowAndLogInfo("DocBundle.msg080")
                    Try
                        ' Deleted documents are not reported as an error. CheckDeletedDocuments
                        ' removes them and logs their paths, and generation carries on.
                        If Not ignoreDeletedDocuments Then
                            CheckDeletedDocuments(documents)
                            ignoreDeletedDocuments = True
                        End If
                    Finally
                        ShowAndLogInfo("")
                    End Try
                Finally
                    ' Ends the progress range even when one of the checks throws, matching the
                    ' start raised above.
                    _Context.RaiseProgressEndEvent()
                End Try

                Tools.Convert.Converter.Clear()

                ' Rebuilds the target folder from its non-blank segments, which drops doubled and
                ' trailing backslashes; segments are kept untrimmed. A leading double backslash is
                ' put back so network paths survive. Example: \\srv\share\\out\ splits into two
                ' blanks, srv, share, a blank, out and a blank. Joining gives srv\share\out, which
                ' becomes \\srv\share\out again.
                Dim tmp As String = ""
                For Each s In fileName.Split("\"c)
                    If Not s.Trim = "" Then
                        If tmp = "" Then
                            tmp = s
                        Else
                            tmp &= "\" & s
                        End If
                    End If
                Next
                If fileName.StartsWith("\\") Then
                    fileName = "\\" & tmp
                Else
                    fileName = tmp
                End If

                If String.IsNullOrEmpty(fileNamePDFOrFolder) Then
                    Throw New DocBundleException(DocBundleErrorCode.EMPTY_GENERATION_NAME, Nothing)
                End If

                ' Result file, comment and analysis flag are cleared on every document in the
                ' context before output is produced, not only on the documents gathered for this
                ' bundle.
                For Each d In _Context.Data.Documents
                    d.ResultFile = ""
                    d.Comment = ""
                    d.AlreadyAnalyse = False
                Next

                Select Case Settings.BundleCreationType
                    ' CombinePath joins folder, name and .pdf extension. The file that gets opened
                    ' is the path returned by GenerateAsPdf.
                    Case BundleCreationType.PDF
                        _Shared.MessageReport &= "<BR>" & _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg169", "", "", "", "", "", "")
                        fileName = CStr(IoMgr.INSTANCE.CombinePath(fileName, fileNamePDFOrFolder, ".pdf"))
                        Dim outputFile As String = bundle.GenerateAsPdf(_Context, fileName, deleteIfExists, Me)
                        If openResult Then
                            Process.Start(outputFile)
                        End If
                    ' For a folder output, the name becomes a subfolder of the target path.
                    Case BundleCreationType.FOLDER
                        _Shared.MessageReport &= "<BR>" & _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg170", "", "", "", "", "", "")
                        fileName = System.IO.Path.Combine(fileName, fileNamePDFOrFolder)
                        bundle.GenerateAsFolder(_Context, fileName, deleteIfExists, Me, openResult)
                        ' When the result is not zipped and the folder is a vault folder, it is
                        ' opened in the vault explorer. The first subfolder is tried first, and if
                        ' that lookup throws the folder itself is kept. A folder outside the vault
                        ' is opened by the shell instead.
                        If openResult AndAlso Not Settings.Zip Then
                            Dim fiParentFld As IEdmFolder5 = _Context.EdmVault.GetFolderFromPath(fileName)
                            If fiParentFld IsNot Nothing Then
                                Try
                                    fiParentFld = fiParentFld.GetNextSubFolder(fiParentFld.GetFirstSubFolderPosition())
                                Catch ex As Exception

                                End Try
                                DirectCast(_Context.EdmVault, IEdmVault8).OpenContainingFolder(0, fiParentFld.ID)
                            Else
                                Process.Start(fileName)
                            End If
                        End If

                End Select


            Finally
                ' Runs whether generation succeeded or threw. It removes the handlers attached
                ' earlier, closes the Info route and clears the status.
                _Context.ForceRefresh = False
                RemoveContextHandlers()
                bundle.RaiseEventDetachInfo()
                ShowAndLogInfo("")
                _Shared.EndDateGeneration = Date.Now
                DirectCast(_Shared.Standard, StandardShared).myCAD_WriteInLog("-----------------------------------END GENERATION-------------------------------------", False, Nothing)
            End Try

        End Sub
        ''' <summary>
        ''' Looks the bundle up by id; an id of zero or less is refused before any lookup.
        ''' </summary>
        Public Sub Generate(bundleId As Integer, ByRef ignoreNotFoundFiles As Boolean, deleteIfExists As Boolean, ByRef ignoreNotPossibleConversion As Boolean, openResult As Boolean, ByRef ignoreDeletedDocuments As Boolean)
            If bundleId <= 0 Then Throw New InvalidOperationException("bundleId lower than zero")

            Dim bundle As Bundle = GetById(bundleId)
            Generate(bundle, ignoreNotFoundFiles, deleteIfExists, ignoreNotPossibleConversion, openResult, ignoreDeletedDocuments)
        End Sub

        Public Sub Generate(ByRef ignoreNotFoundFiles As Boolean, deleteIfExists As Boolean, ByRef ignoreNotPossibleConversion As Boolean, openResult As Boolean, ByRef ignoreDeletedDocuments As Boolean)
            Dim bundle As Bundle = GetBundle()
            Generate(bundle, ignoreNotFoundFiles, deleteIfExists, ignoreNotPossibleConversion, openResult, ignoreDeletedDocuments)
        End Sub

        ''' <summary>
        ''' Builds the HTML report of the last generation from the shared state left by Generate.
        ''' The duration is printed as two-digit hours, minutes and seconds, so a run of 75 seconds
        ''' gives 00:01:15. The report also lists MessageReport and the counts of successful and
        ''' failed items.
        ''' </summary>
        Public Function CreateReport(Show As Boolean) As String
            Dim _duration As TimeSpan = _Shared.EndDateGeneration - _Shared.startDateGeneration

            Dim objsGroup1 As MyReportGeneral = _Shared.Report.AddGroupGeneral
            objsGroup1.addItem(_Shared.Standard.mcmyCAD.Traduction2("DocPublication.msg006", "", "", "", "", "", ""), _duration.Hours.ToString("d2") & ":" & _duration.Minutes.ToString("d2") & ":" & _duration.Seconds.ToString("d2"), "")
            objsGroup1.addItem(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg171", "", "", "", "", "", ""), _Shared.MessageReport, "")
            objsGroup1.addItem(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg157", "", "", "", "", "", ""), CStr(_Shared.ReportOk.GetItems.Count), "")
            objsGroup1.addItem(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg158", "", "", "", "", "", ""), CStr(_Shared.ReportEchec.GetItems.Count), "")

            ' The file name combines the machine name with a timestamp written with dots instead
            ' of colons, since colons are not allowed in Windows file names.
            Dim ReporFileName As String = My.Computer.Name & " - " & "DocBundle" & " " & Format(Date.Now, "yyyy-MM-dd HH.mm.ss") & ".html"
            _Shared.Standard.mcIO.CreateFolder(_Shared.GeneralOptionmyPDMtools.Configuration.General_PathReport)
            Dim Returnhtml As String
            Dim reportFullPath As String
            ' An empty report folder setting, or any error while combining the path, leaves
            ' reportFullPath empty before it is passed to Report.CreateReport. Returnhtml is
            ' handed to that call and returned as the result.
            Try
                If _Shared.GeneralOptionmyPDMtools.Configuration.General_PathReport <> "" Then
                    reportFullPath = Path.Combine(_Shared.GeneralOptionmyPDMtools.Configuration.General_PathReport, ReporFileName)
                Else
                    reportFullPath = ""
                End If
            Catch ex As Exception
                reportFullPath = ""
            End Try
            _Shared.Report.CreateReport(reportFullPath, Nothing, Returnhtml, Date.MinValue)

            If Show Then
                Dim exp As New Process
                Process.Start(reportFullPath)
            End If

            Return Returnhtml
        End Function

        ''' <summary>
        ''' Each sort leaves the order alone unless its checkbox is set on the view. SortDocuments
        ''' still refreshes the view flags.
        ''' </summary>
        Friend Sub SortAll()
            SortSections()
            SortDocuments()
        End Sub

        ''' <summary>
        ''' Only the first settings entry is used. A Nothing list throws InvalidOperationException,
        ''' and an empty list fails on the index.
        ''' </summary>
        Public Function GetSettings() As Settings
            If _Context.Data.Settings Is Nothing Then Throw New InvalidOperationException("There is no settings in the context")
            Return _Context.Data.Settings(0)
        End Function

        Public Sub AddDocuments(edmStrLst As EdmStrLst5, sectionId As Integer)
            If edmStrLst Is Nothing Then Throw New ArgumentNullException("edmStrLst")
            If sectionId <= 0 Then Throw New InvalidOperationException("sectionId lower than zero")

            ' The vault string list is turned into plain paths and passed to the path-based
            ' overload.
            Dim paths As List(Of String) = PdmMgr.Instance.GetValues(edmStrLst)
            AddDocuments(paths, sectionId)
        End Sub

        ''' <summary>
        ''' paths must hold at least one entry. The folder of that entry is remembered as the last
        ''' folder selected before the files are added.
        ''' </summary>
        Public Sub AddDocuments(paths As List(Of String), sectionId As Integer)
            _Shared.LastFolderSelect = Path.GetDirectoryName(paths(0))
            AddFiles(paths.ToArray, sectionId)
        End Sub


        ''' <summary>
        ''' Adds vault files to a section in order, with one progress step per file. Files with a
        ''' .DB extension, compared without case, are skipped without a step. A path that is not a
        ''' vault file stops the whole call: CANNOT_ADD_FOLDERS when it is a vault folder,
        ''' CANNOT_CHOOSE_NO_PDM_FILE otherwise. The Finally still resets status and progress.
        ''' </summary>
        Public Sub AddFiles(files() As String, sectionId As Integer)
            Dim addedDocuments As New List(Of Document)
            Dim newDoc As Document = Nothing
            Try


                _View.ProgressStart(files?.Count)
                _View.StatusMsg = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg137", "", "", "", "", "", "")
                For Each f In files
                    If Not ".DB".Equals(System.IO.Path.GetExtension(f).ToUpper) Then
                        Dim edmFolder As IEdmFolder5
                        Dim edmFile As IEdmFile5 = _Context.EdmVault.GetFileFromPath(f, edmFolder)
                        If edmFile IsNot Nothing Then
                            ' AddDocumentIfNotExists returns Nothing for a document already in the
                            ' section. It also returns Nothing for one placed in an auto-grouping
                            ' section, which refreshes the view itself, so only plain additions
                            ' are collected here.
                            newDoc = AddDocumentIfNotExists(edmFile.ID, edmFile, edmFolder.ID, sectionId, "")
                            If newDoc IsNot Nothing Then
                                addedDocuments.Add(newDoc)
                            End If
                        Else
                            edmFolder = _Context.EdmVault.GetFolderFromPath(f)
                            If edmFolder IsNot Nothing Then
                                Throw New DocBundleException(DocBundleErrorCode.CANNOT_ADD_FOLDERS, Nothing)
                            Else
                                Throw New DocBundleException(DocBundleErrorCode.CANNOT_CHOOSE_NO_PDM_FILE, Nothing)
                            End If
                        End If
                        _View.ProgressStep()
                    End If
                Next
            Finally
                _View.StatusMsg = ""
                _View.ProgressEnd()
            End Try
            ' The view hears about the new documents and their distinct sections only after the
            ' loop has finished without throwing.
            If addedDocuments.Count > 0 Then
                _View.DocumentsAdded(addedDocuments, _Context, False)
                _View.SectionsUpdated((From d In addedDocuments Select docSectionId = d.SectionId).Distinct.ToList, _Context, True)
            End If
        End Sub

        ''' <summary>
        ''' Picks the refresh that matches the section's current auto-grouping state.
        ''' </summary>
        Public Sub UpdateViewFormSection(sectionId As Integer)
            Dim section As Section = GetSectionById(sectionId)
            If section.IsAutoGrouping(Context) Then
                UpdateViewFormAutoGroupingSection(section)
            Else
                UpdateViewFormNotAutoGroupingSection(section)
            End If
        End Sub

        ''' <summary>
        ''' Regroups every auto-grouping section that is neither an advanced-add section nor itself
        ''' a generated group child. Those children are rebuilt through their parent.
        ''' </summary>
        Public Sub UpdateViewFormSection()
            For Each section In _Context.Data.Sections.FindAll(Function(p) p.IsAutoGrouping(Context) AndAlso Not p.IsAdvancedAddSettings AndAlso Not p.IsGeneratedChildOfAutoGroupingSection)
                UpdateViewFormAutoGroupingSection(section)
            Next
        End Sub

        ''' <summary>
        ''' Undoes auto-grouping for a section that no longer groups. Documents in its generated
        ''' group children are moved back into it, the children are removed, and the view gets one
        ''' batched update. The section itself is always in the updated list.
        ''' </summary>
        Private Sub UpdateViewFormNotAutoGroupingSection(section As Section)
            If section Is Nothing Then Throw New ArgumentNullException("section")
            If section.IsAutoGrouping(Context) Then Throw New NotSupportedException($"Section {section.GetName(Context)} is not an auto grouping section.")

            'Deal With Distinct creation of sections and documents
            '------------------------------------------------------
            Dim documentsToAdd As New List(Of Document)
            Dim sectionsToUpdate As New List(Of Integer) From {section.Id}
            Dim sectionsToRemove As New List(Of Integer)
            Dim documentsToRemove As New List(Of Integer)
            Dim documentsToUpdate As New List(Of Integer)
            Dim sectionsToAdd As New List(Of Section)
            '------------------------------------------------------

            Dim autoGroupingSections As List(Of Section) = section.GetAutoGroupingSectionChildren(Context).ToList
            If autoGroupingSections.Any Then
                ' Documents are moved before their sections are removed, because the document move
                ' still looks up each document's current section in the context.
                MoveAutoGroupingSectionChilrenUp(autoGroupingSections, section, documentsToAdd, documentsToRemove, documentsToUpdate, sectionsToUpdate, sectionsToAdd, sectionsToRemove)
                DeleteAll(autoGroupingSections)
            End If

            ' Move may already have listed a child it emptied, so each id is added only once.
            For Each sectionToDelete In From s In autoGroupingSections Select s.Id
                If Not sectionsToRemove.Contains(sectionToDelete) Then sectionsToRemove.Add(sectionToDelete)
            Next

            ' Every document now under the section is marked for update, which covers the ones
            ' just moved up.
            For Each documentToUpdate In From d In section.GetDocumentChildren(_Context) Select d.Id
                If Not documentsToUpdate.Contains(documentToUpdate) Then documentsToUpdate.Add(documentToUpdate)
            Next
            UpdateView(sectionsToAdd, sectionsToUpdate, sectionsToRemove, documentsToAdd, documentsToUpdate, documentsToRemove)
        End Sub

        ''' <summary>
        ''' Removes only the section entries; the caller has already moved their documents away.
        ''' </summary>
        Private Sub DeleteAll(sections As IEnumerable(Of Section))
            Context.Data.Sections.RemoveAll(Function(s) sections.Contains(s))
        End Sub

        ''' <summary>
        ''' Each document is moved as a Document-onto-Section drop, so it follows the same rules as
        ''' a user drag.
        ''' </summary>
        Private Sub MoveAutoGroupingSectionChilrenUp(childrenSections As IEnumerable(Of Section), parentSection As Section, ByRef documentsAdded As List(Of Document), ByRef documentsDeleted As List(Of Integer), ByRef documentsUpdated As List(Of Integer), ByRef sectionsUpdated As List(Of Integer), ByRef sectionsAdded As List(Of Section), ByRef sectionsDeleted As List(Of Integer))
            For Each section In childrenSections
                For Each document In section.GetDocumentChildren(Context)
                    Move(document, parentSection, documentsAdded, documentsDeleted, documentsUpdated, sectionsUpdated, sectionsAdded, sectionsDeleted, False)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Regroups an auto-grouping section and sends the resulting changes to the view at once.
        ''' </summary>
        Private Sub UpdateViewFormAutoGroupingSection(section As Section)
            If section Is Nothing Then Throw New ArgumentNullException("section")
            If Not section.IsAutoGrouping(Context) Then Throw New NotSupportedException($"Section {section.GetName(Context)} is an auto grouping section.")

            'Deal With Distinct creation of sections and documents
            '------------------------------------------------------
            Dim documentsToAdd As New List(Of Document)
            Dim sectionsToUpdate As New List(Of Integer) From {section.Id}
            Dim sectionsToRemove As New List(Of Integer)
            Dim documentsToRemove As New List(Of Integer)
            Dim documentsToUpdate As New List(Of Integer)
            Dim sectionsToAdd As New List(Of Section)
            '------------------------------------------------------

            UpdateViewFormAutoGroupingSection(section, sectionsToAdd, sectionsToUpdate, sectionsToRemove, documentsToAdd, documentsToUpdate, documentsToRemove)
            UpdateView(sectionsToAdd, sectionsToUpdate, sectionsToRemove, documentsToAdd, documentsToUpdate, documentsToRemove)
        End Sub


        ''' <summary>
        ''' Regroups the section's documents by their grouping attribute. Each group key gets a
        ''' generated child section named after it, created if missing, and every document of the
        ''' group is moved into that child. Generated children whose name matches no key are then
        ''' removed. Example: keys A and B with existing children A and C create B, keep A and
        ''' remove C. All changes go into the caller's lists.
        ''' </summary>
        Private Sub UpdateViewFormAutoGroupingSection(section As Section, ByRef sectionsAdded As List(Of Section), ByRef sectionsUpdated As List(Of Integer), ByRef sectionsDeleted As List(Of Integer), ByRef documentsAdded As List(Of Document), ByRef documentsUpdated As List(Of Integer), ByRef documentsDeleted As List(Of Integer))
            Dim groups As List(Of IGrouping(Of String, Document)) = section.GroupByGroupingAttribute(Context).ToList
            For Each group In groups
                Dim isCreated As Boolean = False
                ' isCreated tells whether the child is new, so it is reported as added rather than
                ' only updated.
                Dim parentSection As Section = CreateIfNotExists(section, group.Key, isCreated)
                If isCreated Then sectionsAdded.Add(parentSection)
                For Each document In group

                    Move(document, parentSection, documentsAdded, documentsDeleted, documentsUpdated, sectionsUpdated, sectionsAdded, sectionsDeleted, False)
                    If Not documentsUpdated.Contains(document.Id) Then documentsUpdated.Add(document.Id)
                Next
            Next


            RemoveOldSectionChildren(section, (From s In groups Select s.Key).ToList, sectionsDeleted)
        End Sub

        ''' <summary>
        ''' Sends collected changes to the view in a fixed order: document and section removals
        ''' first, then section additions before document additions, then updates. A document moved
        ''' between sections sits in both the deleted and the added list, so removing first lets the
        ''' re-add build its new node. Nothing and empty lists are skipped.
        ''' </summary>
        Private Sub UpdateView(sectionsAdded As List(Of Section), sectionsUpdated As List(Of Integer), sectionsDeleted As List(Of Integer), documentsAdded As List(Of Document), documentsUpdated As List(Of Integer), documentsDeleted As List(Of Integer))
            If documentsDeleted IsNot Nothing AndAlso documentsDeleted.Count > 0 Then
                _View.DocumentsDeleted(documentsDeleted, Context, False)
            End If
            If sectionsDeleted IsNot Nothing AndAlso sectionsDeleted.Count > 0 Then
                _View.SectionsDeleted(sectionsDeleted, Context, False)
            End If
            If sectionsAdded IsNot Nothing AndAlso sectionsAdded.Count > 0 Then
                _View.SectionsAdded(sectionsAdded, Context, False, True)
            End If
            If documentsAdded IsNot Nothing AndAlso documentsAdded.Count > 0 Then
                _View.DocumentsAdded(documentsAdded, Context, False)
            End If


            If sectionsUpdated IsNot Nothing AndAlso sectionsUpdated.Count > 0 Then
                _View.SectionsUpdated(sectionsUpdated, Context, False)
            End If
            If documentsUpdated IsNot Nothing AndAlso documentsUpdated.Count > 0 Then
                _View.DocumentsUpdated(documentsUpdated, Context, False)
            End If
        End Sub

        ''' <summary>
        ''' Name matching ignores case with the invariant culture, so a child named a is kept for
        ''' the key A. Removed children are listed as deleted for the view.
        ''' </summary>
        Private Sub RemoveOldSectionChildren(section As Section, keepSection As List(Of String), ByRef sectionsDeleted As List(Of Integer))
            For Each oldSection In section.GetGeneratedSectionChildren(Context)
                If Not keepSection.Contains(oldSection.Name, StringComparer.InvariantCultureIgnoreCase) Then
                    Context.Data.Sections.Remove(oldSection)
                    sectionsDeleted.Add(oldSection.Id)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns the generated child named sectionName under parentSection, creating it when
        ''' absent. A new child is expanded, belongs to the current bundle and is placed after its
        ''' last sibling by AddNewSection. isCreated stays False for a found section.
        ''' </summary>
        Private Function CreateIfNotExists(parentSection As Section, sectionName As String, ByRef isCreated As Boolean) As Section
            isCreated = False
            Dim section As Section = parentSection.FindAutoGroupingChildSectionByName(sectionName, Context)
            If section Is Nothing Then
                section = New Section() With {
                        .ParentSectionId = parentSection.Id,
                        .IsGeneratedChildOfAutoGroupingSection = True,
                        .Name = sectionName,
                        .Expended = True,
                        .BundleId = Me.GetBundle.Id,
                        .Id = GenerateId(Of Section)(Context.Data.Sections)
                                }
                AddNewSection(section)
                isCreated = True
            End If

            Return section
        End Function

        ''' <summary>
        ''' Returns Nothing when no section has that id.
        ''' </summary>
        Private Function GetSectionById(sectionId As Integer) As Section
            Return Context.Data.Sections.FirstOrDefault(Function(s) s.Id = sectionId)
        End Function

        ''' <summary>
        ''' Adds a vault file to a section unless the same file is already there. Returns the new
        ''' document only for ordinary sections. It returns Nothing for a duplicate, and also after
        ''' adding into an auto-grouping section, because that path regroups the section and reports
        ''' its own view changes. When getViewElementToRefresh is True, those changes go into the
        ''' caller's ByRef lists instead of straight to the view, so advanced add can batch them.
        ''' </summary>
        Private Function AddDocumentIfNotExists(edmFileId As Integer, edmFile As IEdmFile5, edmParentFolderId As Integer, sectionId As Integer, configuration As String, Optional advancedAddId As Integer = 0, Optional getViewElementToRefresh As Boolean = False, Optional ByRef sectionsAdded As List(Of Section) = Nothing, Optional ByRef sectionsUpdated As List(Of Integer) = Nothing, Optional ByRef sectionsDeleted As List(Of Integer) = Nothing, Optional ByRef documentsAdded As List(Of Document) = Nothing, Optional ByRef documentsUpdated As List(Of Integer) = Nothing, Optional ByRef documentsDeleted As List(Of Integer) = Nothing) As Document
            Dim section As Section
            ' IsDocumentExistsOnSection sets section whenever it returns False, so section is
            ' valid below.
            If IsDocumentExistsOnSection(edmFileId, edmParentFolderId, sectionId, section) Then
                Return Nothing
            End If

            If edmFile Is Nothing Then
                ' The vault file object is fetched by id when the caller only knows the id.
                edmFile = CType(Context.EdmVault.GetObject(EdmObjectType.EdmObject_File, edmFileId), IEdmFile5)
            End If

            CheckConversionIsPossible(edmFileId, edmFile, edmParentFolderId, sectionId)

            Dim doc As New Document With {
                .Id = GenerateId(Of Document)(_Context.Data.Documents),
                .EdmId = edmFileId,
                .EdmFile = edmFile,
                .EdmParentFolderId = edmParentFolderId,
                .SectionId = sectionId,
                .LinkedToAdvancedAddId = advancedAddId,
                .Configuration = configuration
            }
            _Context.Data.Documents.Add(doc)
            ' The parent is expanded so the new document is visible in the tree.
            section.Expended = True

            ' In an auto-grouping section the new document must be moved into its group child at
            ' once, so the section is regrouped here.
            If section.IsAutoGrouping(Context) Then
                If getViewElementToRefresh Then
                    UpdateViewFormAutoGroupingSection(section, sectionsAdded, sectionsUpdated, sectionsDeleted, documentsAdded, documentsUpdated, documentsDeleted)
                Else
                    UpdateViewFormAutoGroupingSection(section)
                End If

                Return Nothing
            End If

            Return doc
        End Function

        ''' <summary>
        ''' A document is identified by vault file id, parent folder id and section, so the same
        ''' file from another folder counts as different. For an auto-grouping section, the file
        ''' also counts as present when it sits in any of its group children. Example: file 12 from
        ''' folder 3 already in child G of section S makes a second add of 12 from folder 3 into S a
        ''' duplicate. section is assigned only when the first test fails.
        ''' </summary>
        Private Function IsDocumentExistsOnSection(edmFileId As Integer, edmParentFolderId As Integer, sectionId As Integer, ByRef section As Section) As Boolean
            If _Context.Data.Documents.Exists(Function(d) d.EdmId = edmFileId AndAlso d.EdmParentFolderId = edmParentFolderId AndAlso d.SectionId = sectionId) Then
                Return True
            End If

            section = GetSectionById(sectionId)
            If section.IsAutoGrouping(Context) Then
                Dim groupSectionIds As IEnumerable(Of Integer) = section.GetAutoGroupingSectionChildren(Context).Select(Function(s) s.Id)
                If _Context.Data.Documents.Exists(Function(d) d.EdmId = edmFileId AndAlso d.EdmParentFolderId = edmParentFolderId AndAlso groupSectionIds.Contains(d.SectionId)) Then
                    Return True
                End If
            End If

            Return False
        End Function

        Private Sub CheckConversionIsPossible(edmFileId As Integer, edmFile As IEdmFile5, edmParentFolderId As Integer, sectionId As Integer)
            Dim section As Section = _Context.Data.Sections.FirstOrDefault(Function(p) p.Id = sectionId)
            Dim settings As SectionSettings = section.GetSettings(_Context)
            If settings IsNot Nothing AndAlso settings.ObtainFilesMode <> ObtainFilesMode.RETRIEVE_SOURCE_FILES Then
                Dim targetFormat As FileExtension = If(GetBundle().GetSettings(Context).BundleCreationType = BundleCreationType.FOLDER, settings.ExportFormat, FileExtension.NONE)

                If edmFile IsNot Nothing Then
                    Dim localPath As String = edmFile.GetLocalPath(edmParentFolderId)
                    If Not FileExtensionMgr.PossibleConvertion(FileExtensionMgr.GetFormat(System.IO.Path.GetExtension(localPath))).Contains(targetFormat) Then
                        Dim msg As String = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg045", localPath, section.Name, FileExtensionMgr.GetExtension(targetFormat), "", "", "")
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Deletes sections and documents and tells the view. It refuses with
        ''' LINKED_DOCUMENTS_TO_ADV_ADD to delete an advanced-add entry that still has linked
        ''' documents, unless the caller chose to delete or detach them.
        ''' CheckDeleteSectionsLinkedToAdvAdd likewise refuses sections targeted by an active
        ''' advanced add unless allowed. Sections flagged IsGenerated are skipped. Documents in such
        ''' sections are deleted only when that section is the advanced-add one.
        ''' </summary>
        Public Sub Delete(nodes As List(Of Node), deleteLinkedDocumentsToAdvAdd As Boolean, detachLinkedDocumentsToAdvAdd As Boolean, deleteSectionsLinkedToAdvAdd As Boolean, refresh As Boolean)
            If nodes IsNot Nothing AndAlso nodes.Count > 0 Then
                If Not deleteLinkedDocumentsToAdvAdd AndAlso Not detachLinkedDocumentsToAdvAdd AndAlso nodes.Any(Function(n) TypeOf n Is Document AndAlso CType(n, Document).AdvancedAddSettings > 0 AndAlso CType(n, Document).GetAdvancedAdd(_Context).GetLinkedDocuments(_Context).Count > 0) Then
                    Throw New DocBundleException(DocBundleErrorCode.LINKED_DOCUMENTS_TO_ADV_ADD, Nothing)
                End If
                Dim currentDocument As Document = Nothing
                Dim currentSection As Section = Nothing
                Dim deletedDocuments As New List(Of Document)
                Dim deletedSections As New List(Of Section)
                Dim detachedDocuments As New List(Of Document)
                Dim updatedSections As New List(Of Integer)
                CheckDeleteSectionsLinkedToAdvAdd(nodes, deleteSectionsLinkedToAdvAdd)
                For Each node In nodes
                    ' Deleting a section first deletes its child sections recursively with the
                    ' same options. It then removes its documents, its settings and its
                    ' conditions, and finally the section.
                    If TypeOf node Is Section Then
                        currentSection = CType(node, Section)
                        If Not currentSection.IsGenerated Then
                            Dim sectionChildren As List(Of Section) = currentSection.GetSectionChildren(_Context)
                            If sectionChildren.Any Then
                                Delete(sectionChildren.Select(Function(s) DirectCast(s, Node)).ToList, deleteLinkedDocumentsToAdvAdd, detachLinkedDocumentsToAdvAdd, deleteSectionsLinkedToAdvAdd, refresh)
                            End If
                            Dim documentChildren As List(Of Document) = currentSection.GetDocumentChildren(_Context)
                            ' Documents of a deleted section are not added to deletedDocuments, so
                            ' the view is told only about the section.
                            If documentChildren IsNot Nothing Then
                                For Each documentChild In documentChildren
                                    currentDocument = documentChild
                                    _Context.Data.Documents.Remove(currentDocument)
                                Next
                            End If

                            ' Generated group children of an auto-grouping section have their
                            ' settings left in place.
                            If Not currentSection.IsGeneratedChildOfAutoGroupingSection Then
                                Dim _SectionSettings As SectionSettings = currentSection.GetSettings(_Context)
                                If _SectionSettings IsNot Nothing Then
                                    _Context.Data.SectionSettings.Remove(_SectionSettings)
                                End If
                            End If

                            Dim conditions As List(Of Condition) = currentSection.GetConditions(_Context)
                            If conditions IsNot Nothing Then
                                For Each c In conditions
                                    _Context.Data.Conditions.Remove(c)
                                Next
                            End If
                            _Context.Data.Sections.Remove(currentSection)
                            deletedSections.Add(currentSection)
                        End If
                    ElseIf TypeOf node Is Document Then

                        currentDocument = CType(node, Document)
                        currentSection = currentDocument.GetParent(_Context)
                        ' The advanced-add section is generated, but its entries may be deleted;
                        ' documents in other generated sections stay.
                        If Not currentSection.IsGenerated OrElse currentSection.IsAdvancedAddSettings Then
                            _Context.Data.Documents.Remove(currentDocument)
                            ' A document with AdvancedAddSettings set is the entry that represents
                            ' an advanced add. Deleting it also removes its conditions and its
                            ' settings record, and its linked documents are deleted or detached
                            ' according to the two flags. With neither flag, the guard above has
                            ' already thrown if any documents were linked.
                            If currentDocument.AdvancedAddSettings > 0 Then
                                Dim advancedAddSettings As AdvancedAddSettings = _Context.Data.AdvancedAddSettings.FirstOrDefault(Function(a) a.Id = currentDocument.AdvancedAddSettings)
                                If advancedAddSettings IsNot Nothing Then

                                    Dim conditions As List(Of Condition) = advancedAddSettings.GetConditions(_Context)
                                    If conditions IsNot Nothing Then
                                        For Each c In conditions
                                            _Context.Data.Conditions.Remove(c)
                                        Next
                                    End If

                                    Dim linkedDocuments As List(Of Document) = advancedAddSettings.GetLinkedDocuments(_Context)
                                    If linkedDocuments IsNot Nothing Then
                                        For Each d In linkedDocuments
                                            If deleteLinkedDocumentsToAdvAdd Then
                                                _Context.Data.Documents.Remove(d)
                                                deletedDocuments.Add(d)
                                            ElseIf detachLinkedDocumentsToAdvAdd Then
                                                ' Detaching keeps the document and sets
                                                ' LinkedToAdvancedAddId to zero, the value used for
                                                ' documents added without a link.
                                                d.LinkedToAdvancedAddId = 0
                                                detachedDocuments.Add(d)
                                            End If
                                        Next
                                    End If

                                    _Context.Data.AdvancedAddSettings.Remove(advancedAddSettings)
                                End If


                            End If
                            deletedDocuments.Add(currentDocument)

                        End If

                    End If

                Next


                Dim bundle As Bundle = GetBundle()

                If _View IsNot Nothing Then

                    If deletedDocuments.Count > 0 Then

                        ' Sections that lost documents are collected only to find the
                        ' auto-grouping parents that must regroup below.
                        updatedSections.AddRange((From d In deletedDocuments Select d.SectionId).Distinct.ToList)

                        _View.DocumentsDeleted((From d In deletedDocuments Select d.Id).ToList, _Context, True)
                        ' With numbering on, the remaining documents of each affected section are
                        ' refreshed, because their displayed numbers shift.
                        If bundle.Numbering Then
                            Dim sectionsWithNewNames As List(Of Section) = (From d In deletedDocuments Select d.GetParent(_Context)).Distinct.ToList
                            For Each s In sectionsWithNewNames
                                _View.DocumentsUpdated((From d In s.GetDocumentChildren(_Context) Select d.Id).ToList, _Context, refresh)
                            Next
                        End If

                        UpdateViewFromContext(False)
                    End If

                    If deletedSections.Count > 0 Then
                        _View.SectionsDeleted((From s In deletedSections Select s.Id).ToList, _Context, refresh)
                        If bundle.Numbering Then
                            ' Numbering spans all sections, so every section is refreshed after a
                            ' section deletion.
                            _View.SectionsUpdated((From s In _Context.Data.Sections Select s.Id).ToList, _Context, refresh)
                        End If

                        UpdateViewFromContext(False)
                    End If
                    If detachedDocuments.Count > 0 Then
                        _View.DocumentsUpdated((From d In detachedDocuments Select d.Id).ToList, _Context, refresh)
                    End If

                    ' currentSection is the section of the last node handled in the loop. If it is
                    ' a generated group child, its auto-grouping parent is regrouped. The same is
                    ' then done once for the parent of every group child that lost documents.
                    If currentSection IsNot Nothing Then
                        If currentSection.IsGeneratedChildOfAutoGroupingSection Then
                            Dim autoGroupingParentSection As Section = currentSection.GetParent(_Context)
                            UpdateViewFormAutoGroupingSection(autoGroupingParentSection)
                        End If

                        Dim parentToUpdate As List(Of Integer) = New List(Of Integer)

                        For Each sectionId In updatedSections
                            Dim section As Section = _Context.Data.Sections.Find(Function(m) m.Id = sectionId AndAlso m.IsGeneratedChildOfAutoGroupingSection)
                            If section IsNot Nothing AndAlso Not parentToUpdate.Exists(Function(m) m = section.ParentSectionId) Then
                                parentToUpdate.Add(section.ParentSectionId)
                            End If
                        Next
                        For Each sectionId In parentToUpdate
                            Dim section As Section = _Context.Data.Sections.Find(Function(m) m.Id = sectionId)
                            If section IsNot Nothing Then
                                UpdateViewFormAutoGroupingSection(section)
                            End If
                        Next
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Adds a user section under parentId. Names must be unique among siblings, compared
        ''' case-insensitively, or SECTION_NAME_EXIST is thrown; the same name under another parent
        ''' is allowed.
        ''' </summary>
        Public Sub AddSection(sectionName As String, parentId As Integer)
            If String.IsNullOrEmpty(sectionName) Then Throw New ArgumentNullException("sectionName")

            Dim find As Section = _Context.Data.Sections.FirstOrDefault(Function(s) sectionName.ToLower.Equals(s.Name.ToLower) AndAlso s.ParentSectionId = parentId)

            If find IsNot Nothing Then
                Throw New DocBundleException(DocBundleErrorCode.SECTION_NAME_EXIST, Nothing)
            End If

            Dim bundle As Bundle = GetBundle()

            Dim sect As New Section With {
                .Id = GenerateId(Of Section)(_Context.Data.Sections),
                .Name = sectionName,
                .BundleId = bundle.Id,
                .ParentSectionId = parentId,
                .Expended = True
            }

            AddNewSection(sect)
            _View.SectionsAdded(New List(Of Section) From {sect}, _Context, True, True)
        End Sub

        ''' <summary>
        ''' Puts a new section at its place in the list. A child goes after the last entry that
        ''' shares its parent, or right after the parent when it has none. A section with no parent
        ''' stays in front of the generated sections at the tail: before the last two when both a
        ''' generated ordinary and an advanced-add section exist, before the last one when only one
        ''' of them does, and otherwise at the end. Example: S1, S2, G, A gives S1, S2, new, G, A.
        ''' </summary>
        Private Sub AddNewSection(newSection As Section)
            If newSection.ParentSectionId > 0 Then
                Dim index As Integer = 0
                Dim collection As IEnumerable(Of Section) = _Context.Data.Sections.Where(Function(s) s.ParentSectionId = newSection.ParentSectionId)
                If collection.Any Then
                    Dim last As Section = collection.LastOrDefault
                    index = _Context.Data.Sections.IndexOf(last)
                Else
                    Dim first As Section = _Context.Data.Sections.FirstOrDefault(Function(s) s.Id = newSection.ParentSectionId)
                    index = _Context.Data.Sections.IndexOf(first)
                End If
                _Context.Data.Sections.Insert(index + 1, newSection)
            Else
                If _Context.Data.Sections.Exists(Function(s) s.IsGenerated AndAlso Not s.IsAdvancedAddSettings) AndAlso _Context.Data.Sections.Exists(Function(s) s.IsGenerated AndAlso s.IsAdvancedAddSettings) Then
                    _Context.Data.Sections.Insert(_Context.Data.Sections.Count - 2, newSection)
                ElseIf _Context.Data.Sections.Exists(Function(s) s.IsGenerated AndAlso Not s.IsAdvancedAddSettings) OrElse _Context.Data.Sections.Exists(Function(s) s.IsGenerated AndAlso s.IsAdvancedAddSettings) Then
                    _Context.Data.Sections.Insert(_Context.Data.Sections.Count - 1, newSection)
                Else
                    _Context.Data.Sections.Insert(_Context.Data.Sections.Count, newSection)
                End If

            End If
        End Sub

        Public Sub Expand(node As Node, isExpanded As Boolean)
            node.Expended = isExpanded
        End Sub

        ''' <summary>
        ''' Renames a document or section, then either re-sorts or refreshes the single node. For an
        ''' ordinary document the stored name is cleared first, so GetName returns the default name.
        ''' The new name is stored only when it differs from that default, so typing the default
        ''' back removes the override. An advanced-add entry stores the name on both the document
        ''' and its settings.
        ''' </summary>
        Public Sub Rename(node As Node, newName As String)
            If TypeOf node Is Document Then
                Dim document As Document = CType(node, Document)
                If document.AdvancedAddSettings > 0 Then
                    node.Name = newName
                    document.GetAdvancedAdd(_Context).AdvName = newName
                Else
                    node.Name = Nothing
                    If Not document.GetName(_Context, True, True).Equals(newName) Then
                        node.Name = newName
                    End If
                End If

                If _View.SortDocumentsChecked Then
                    Me.SortDocuments()
                Else
                    _View.DocumentsUpdated(New List(Of Integer) From {document.Id}, _Context, False)
                    UpdateViewFromContext(False)
                End If
            ElseIf TypeOf node Is Section Then
                ' A section is touched only when its name really changes; Equals here is
                ' case-sensitive.
                If Not node.Name.Equals(newName) Then
                    node.Name = newName

                    If _View.SortSectionsChecked Then
                        Me.SortSections()
                    Else
                        _View.SectionsUpdated(New List(Of Integer) From {node.Id}, _Context, False)
                        UpdateViewFromContext(False)
                    End If
                End If
            End If


        End Sub


        ''' <summary>
        ''' Adds to a section the drawings that reference the first selected vault file. The file
        ''' must resolve in the vault, because its folder id is used. The references come back as
        ''' Objects, and FileId, File and FolderId are read through late binding.
        ''' AddDocumentIfNotExists skips duplicates, and only plain additions reach the view.
        ''' </summary>
        Public Sub AddParentReferences(edmStrLst As EdmStrLst5, sectionId As Integer)
            If edmStrLst Is Nothing Then Throw New ArgumentNullException("edmStrLst")
            If sectionId <= 0 Then Throw New InvalidOperationException("sectionId lower than zero")
            Dim paths As List(Of String) = PdmMgr.Instance.GetValues(edmStrLst)
            Dim fileName As String = paths(0)
            Dim edmFolder As IEdmFolder5 = Nothing
            Dim edmFile As IEdmFile5 = _Context.EdmVault.GetFileFromPath(fileName, edmFolder)
            _Shared.LastFolderSelect = Path.GetDirectoryName(fileName)
            Dim refs As List(Of Object) = PdmMgr.Instance.GetDrawings(_Context.EdmVault, edmFile, edmFolder.ID, "@", False, False)
            If refs IsNot Nothing Then
                Dim addedDocuments As New List(Of Document)
                Dim newDoc As Document = Nothing
                For Each d In refs
                    newDoc = AddDocumentIfNotExists(d.FileId, DirectCast(d.File, IEdmFile5), d.FolderId, sectionId, "")
                    If newDoc IsNot Nothing Then
                        addedDocuments.Add(newDoc)
                    End If
                Next
                If addedDocuments.Count > 0 Then
                    _View.DocumentsAdded(addedDocuments, _Context, False)
                    _View.SectionsUpdated((From d In addedDocuments Select docSectionId = d.SectionId).Distinct.ToList, _Context, False)
                End If
            End If

        End Sub

        ''' <summary>
        ''' An id of zero or less selects the settings entry not bound to a bundle, the one
        ''' AddAdvancedAddSettings copies from. A positive id selects the entry with that id.
        ''' Returns Nothing when nothing matches.
        ''' </summary>
        Private Function GetAdvancedAddSettings(advancedAddId As Integer) As AdvancedAddSettings
            Return If(advancedAddId <= 0, _Context.Data.AdvancedAddSettings.FirstOrDefault(Function(aas) aas.BundleId <= 0), _Context.Data.AdvancedAddSettings.FirstOrDefault(Function(aas) aas.Id = advancedAddId))
        End Function
        ''' <summary>
        ''' Runs one advanced add. Documents it produced before are deleted, and vault references
        ''' are collected by analysis mode: file with dependencies, folder, or file alone. Each
        ''' reference is matched against the conditions to add documents. Context handlers stay
        ''' attached for the whole run and are removed in the Finally; view changes are batched and
        ''' sent once at the end, and the advanced-add section is then flagged as generated.
        ''' </summary>
        Public Sub AddDocumentsAdvanced(advancedAddId As Integer)

            Dim documents As New List(Of Document)
            Dim sectionsAdded As New List(Of Section)
            AddContextHandlers()

            'Deal With Distinct creation of sections and documents
            '------------------------------------------------------
            Dim sectionsToAdd As New List(Of Section)
            Dim sectionsToUpdate As New List(Of Integer)
            Dim sectionsToRemove As New List(Of Integer)
            Dim documentsToAdd As New List(Of Document)
            Dim documentsToUpdate As New List(Of Integer)
            Dim documentsToRemove As New List(Of Integer)
            '------------------------------------------------------
            Try
                Dim advancedAddSettings As AdvancedAddSettings = GetAdvancedAddSettings(advancedAddId)
                ShowAndLogInfo("DocBundle.msg120", advancedAddSettings.AdvName)

                Dim linkedDocuments As List(Of Document) = advancedAddSettings.GetLinkedDocuments(_Context)
                If linkedDocuments IsNot Nothing AndAlso linkedDocuments.Count > 0 Then
                    ShowAndLogInfo("DocBundle.msg121", advancedAddSettings.AdvName)
                    ' Earlier results are removed first, so the run rebuilds them from the current
                    ' references.
                    Delete(linkedDocuments.Select(Function(d) DirectCast(d, Node)).ToList, True, False, False, False)
                End If

                Dim references As List(Of Object) = Nothing
                ' The progress range is ended here and again in the outer Finally, covering throws
                ' from both the reference lookup and the analysis.
                _Context.RaiseProgressStartEvent(0)
                Try
                    Select Case advancedAddSettings.AnalyseMode
                        Case AnalyseMode.FILE
                            ShowAndLogInfo("DocBundle.msg122", advancedAddSettings.GetAsmPath(Context))
                            references = advancedAddSettings.GetFileReferences(_Context)
                        Case AnalyseMode.FOLDER
                            Dim folder As IEdmFolder5 = CType(_Context.EdmVault.GetObject(EdmObjectType.EdmObject_Folder, advancedAddSettings.FolderId), IEdmFolder5)
                            ShowAndLogInfo("DocBundle.msg123", folder.LocalPath)
                            references = advancedAddSettings.GetFolderReferences(_Context)
                        Case AnalyseMode.FILEWITHOUTDEPENDENCIES
                            ShowAndLogInfo("DocBundle.msg122", advancedAddSettings.GetAsmPath(Context))
                            references = advancedAddSettings.GetFile(_Context)
                        Case Else
                            Throw New NotSupportedException
                    End Select

                Finally
                    _Context.RaiseProgressEndEvent()
                End Try

                AnalyseRefencesAndCreateDocuments(references, advancedAddSettings, documents, sectionsAdded, sectionsToAdd, sectionsToUpdate, sectionsToRemove, documentsToAdd, documentsToUpdate, documentsToRemove)
            Finally
                _Context.RaiseProgressEndEvent()
                ShowAndLogInfo("")
                RemoveContextHandlers()
            End Try
            If _View IsNot Nothing Then
                UpdateView(sectionsToAdd, sectionsToUpdate, sectionsToRemove, documentsToAdd, documentsToUpdate, documentsToRemove)
                _View.SectionsAdded(sectionsAdded, _Context, False, True)
                _View.DocumentsAdded(documents, _Context, True)
                _View.SectionsUpdated((From d In documents Select d.SectionId).Distinct.ToList, _Context, True)
                Dim advancedAddSectionSetting As Section = _Context.Data.Sections.FirstOrDefault(Function(s) s.IsAdvancedAddSettings)
                If advancedAddSectionSetting IsNot Nothing Then
                    advancedAddSectionSetting.IsAdvancedAddSettingsGenerated = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Matches references against the advanced add's conditions and adds documents. With
        ''' ISAllSectionConditionIsTrue, conditions are grouped by target section, and a reference
        ''' joins a section only if every condition of its group matches. Otherwise each condition
        ''' adds the references it matches on its own, so one reference can land in several
        ''' sections. Missing target sections are created from the condition's favorite item along
        ''' with its settings. Returns True on every path.
        ''' </summary>
        Private Function AnalyseRefencesAndCreateDocuments(references As List(Of Object), ByRef advancedAddSettings As AdvancedAddSettings, ByRef documents As List(Of Document), newSections As List(Of Section), ByRef sectionsAdded As List(Of Section), ByRef sectionsUpdated As List(Of Integer), ByRef sectionsDeleted As List(Of Integer), ByRef documentsAdded As List(Of Document), ByRef documentsUpdated As List(Of Integer), ByRef documentsDeleted As List(Of Integer))
            Dim step1 As Boolean
            Dim result As Boolean
            If references Is Nothing OrElse references.Count <= 0 Then
                Return True
            End If

            Dim conditions As List(Of Condition) = advancedAddSettings.GetConditions(_Context)
            If conditions Is Nothing Then
                Return True
            End If
            ShowAndLogInfo("DocBundle.msg124", advancedAddSettings.AdvName)
            Dim document As Document = Nothing
            ' The range is conditions times references, so 3 conditions and 10 references give 30.
            ' The grouped branch steps once per reference, so it raises only 10 of those.
            _Context.RaiseProgressStartEvent(conditions.Count * references.Count)
            If advancedAddSettings.ISAllSectionConditionIsTrue Then
                ' Grouping uses the SectionId values as they are before any section is created
                ' below.
                Dim GroupBySection As Linq.IGrouping(Of Integer, Condition)() = conditions.GroupBy(Function(m) m.SectionId).ToArray
                For Each group In GroupBySection
                    Dim uniqueCondition As Condition = group.First
                    Dim section As Section = uniqueCondition.GetSection(_Context)
                    If section Is Nothing OrElse section.Id <= 0 Then
                        section = group.First.FavoriteItem.Section
                        ' The favorite item's section object itself gets a fresh id and is
                        ' inserted, so it becomes the live section for this run.
                        section.Id = GenerateId(Of Section)(_Context.Data.Sections)
                        AddNewSection(section)
                        newSections.Add(section)
                        ' Only the first condition of a group is rebound; the document add below
                        ' resolves the section through group.First alone.
                        group.First.SectionId = section.Id
                        Dim settings As SectionSettings = group.First.FavoriteItem.SectionSettings
                        If settings IsNot Nothing Then
                            settings.Id = GenerateId(Of SectionSettings)(_Context.Data.SectionSettings)
                            _Context.Data.SectionSettings.Add(settings)
                        End If
                    End If
                Next
                For Each reference In references
                    For Each group In GroupBySection
                        ' step1 stays True only if no condition in the group fails; the loop exits
                        ' at the first mismatch.
                        step1 = True
                        For Each condition In group
                            Dim result1 As Boolean = condition.Match(_Context.EdmVault, reference.FileId, DirectCast(reference.File, IEdmFile5), reference.FolderId, reference.FoundPath, reference.RefConfiguration, _Context)
                            If Not result1 Then
                                step1 = False
                                Exit For
                            End If
                        Next
                        If step1 Then
                            ' The document is linked to the advanced add only when that settings
                            ' entry belongs to a bundle; an unbound entry passes 0. Passing True
                            ' makes AddDocumentIfNotExists record auto-grouping changes into the
                            ' batch lists.
                            document = AddDocumentIfNotExists(reference.FileId, DirectCast(reference.File, IEdmFile5), reference.FolderId, If(DirectCast(group.First.GetSection(_Context), Section), DirectCast(group.First.FavoriteItem.Section, Section)).Id, reference.RefConfiguration, If(advancedAddSettings.BundleId > 0, advancedAddSettings.Id, 0), True, sectionsAdded, sectionsUpdated, sectionsDeleted, documentsAdded, documentsUpdated, documentsDeleted)
                            If document IsNot Nothing Then
                                documents.Add(document)
                            End If
                        End If

                    Next
                    _Context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg124", "", "", "", "", "", ""))
                Next
            Else
                ' Each condition is evaluated on its own over all references, with one progress
                ' step per condition and reference.
                For Each condition In conditions
                    Dim section As Section = CType(condition.GetSection(_Context), Section)
                    If section Is Nothing OrElse section.Id <= 0 Then
                        section = condition.FavoriteItem.Section
                        section.Id = GenerateId(Of Section)(_Context.Data.Sections)
                        AddNewSection(section)
                        newSections.Add(section)
                        condition.SectionId = section.Id
                        Dim settings As SectionSettings = condition.FavoriteItem.SectionSettings
                        If settings IsNot Nothing Then
                            settings.Id = GenerateId(Of SectionSettings)(_Context.Data.SectionSettings)
                            _Context.Data.SectionSettings.Add(settings)
                        End If
                    End If
                    For Each reference In references
                        result = condition.Match(_Context.EdmVault, reference.FileId, DirectCast(reference.File, IEdmFile5), reference.FolderId, reference.FoundPath, reference.RefConfiguration, _Context)
                        If result Then
                            document = AddDocumentIfNotExists(reference.FileId, DirectCast(reference.File, IEdmFile5), reference.FolderId, If(DirectCast(condition.GetSection(_Context), Section), DirectCast(condition.FavoriteItem.Section, Section)).Id, reference.RefConfiguration, If(advancedAddSettings.BundleId > 0, advancedAddSettings.Id, 0), True, sectionsAdded, sectionsUpdated, sectionsDeleted, documentsAdded, documentsUpdated, documentsDeleted)
                            If document IsNot Nothing Then
                                documents.Add(document)
                            End If
                        End If
                        _Context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg124", "", "", "", "", "", ""))
                    Next
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' Only a real change is applied. UpdateNames is called so the view shows names with or
        ''' without numbers.
        ''' </summary>
        Public Sub ChangeNumbering(numbering As Boolean)
            Dim bundle As Bundle = GetBundle()
            If bundle.Numbering <> numbering Then
                bundle.Numbering = numbering
                _View.UpdateNames(_Context)
                UpdateViewFromContext(False)
            End If
        End Sub

        Public Sub SortSections()
            If _View.SortSectionsChecked Then
                ' Sections are dequeued in name order, and each one, with its children, goes behind
                ' its last brother. Generated sections are left out of both the queue and the target
                ' lookup.
                Dim queueUnSortedElements As Queue(Of Section) = GetQueueSections()

                While queueUnSortedElements.Count > 0
                    Dim section As Section = queueUnSortedElements.Dequeue
                    ' The target is the current last non-generated sibling. When the section is
                    ' already last, nothing moves.
                    Dim targetSection As Section = _Context.Data.Sections.LastOrDefault(Function(s) Not s.IsGenerated AndAlso s.ParentSectionId = section.ParentSectionId)

                    If targetSection IsNot Nothing AndAlso targetSection.Id <> section.Id Then
                        ' The section and its descendants leave the list first. The target's
                        ' indexes are read after that removal, so the insertion point already
                        ' reflects the shift. Math.Max falls back to a section's own index when
                        ' its last-child index is smaller. Example with siblings C, A, B: A goes
                        ' behind B giving C, B, A; B goes behind A giving C, A, B; C goes behind B
                        ' giving A, B, C.
                        Dim block As List(Of Section) = RemoveSectionsFrom(section.GetIndex(Context), Math.Max(section.GetIndexOfLastChild(Context), section.GetIndex(Context)))
                        InsertSectionsAt(Math.Max(targetSection.GetIndexOfLastChild(Context), targetSection.GetIndex(Context)) + 1, block)
                    End If
                End While
                queueUnSortedElements = Nothing

                ' All non-generated sections are refreshed, since any of them may have moved.
                UpdateView(Nothing, (From s In _Context.Data.Sections Where Not s.IsGenerated Select s.Id).ToList, Nothing, Nothing, Nothing, Nothing)

                UpdateViewFromContext(False)
            End If
        End Sub

        ''' <summary>
        ''' Builds the processing order for SortSections: all non-generated sections, whatever their
        ''' parent, sorted by NodeComparer. Mixing parents does no harm, because each move only
        ''' places a section behind its own last sibling.
        ''' </summary>
        Private Function GetQueueSections() As Queue(Of Section)
            Dim queueUnSortedElements As Queue(Of Section) = New Queue(Of Section)(_Context.Data.Sections.Count)
            Dim listOfSectionSorted As List(Of Section) = (From sect In _Context.Data.Sections Where Not sect.IsGenerated).ToList()
            listOfSectionSorted.Sort(New NodeComparer(_Context))

            For Each sectionSorted As Section In listOfSectionSorted
                queueUnSortedElements.Enqueue(sectionSorted)
            Next

            Return queueUnSortedElements
        End Function

        ''' <summary>
        ''' Sorts the whole document list, across all sections, by display name with the
        ''' alphanumeric comparer, then refreshes every document. The flag refresh at the end runs
        ''' even when sorting is off.
        ''' </summary>
        Public Sub SortDocuments()
            If _View.SortDocumentsChecked Then
                _Context.Data.Documents.Sort(New NodeComparer(_Context))
                UpdateView(Nothing, Nothing, Nothing, Nothing, (From d In _Context.Data.Documents Select d.Id).ToList, Nothing)
            End If
            UpdateViewFromContext(False)
        End Sub

        ''' <summary>
        ''' Dispatches a drop by node types. A document onto a section moves it there and asks for a
        ''' document sort. A document onto a document reorders within a section only while document
        ''' sorting is off. A section onto a section either reorders or reparents. A section dropped
        ''' on a document is ignored, and all changes go into the caller's ByRef lists.
        ''' </summary>
        Public Sub Move(draggedNode As Node, targetNode As Node, ByRef documentsAdded As List(Of Document), ByRef documentsDeleted As List(Of Integer), ByRef documentsUpdated As List(Of Integer), ByRef sectionsUpdated As List(Of Integer), ByRef sectionsAdded As List(Of Section), ByRef sectionsDeleted As List(Of Integer), buttonClicked As Boolean, Optional ByRef toSortDocuments As Boolean = False, Optional ByRef toSortSections As Boolean = False)
            If TypeOf draggedNode Is Document AndAlso TypeOf targetNode Is Section Then
                DragDocumentIntoSection(draggedNode, targetNode, documentsAdded, documentsDeleted, documentsUpdated, sectionsUpdated, sectionsDeleted)
                toSortDocuments = True
            ElseIf TypeOf draggedNode Is Document AndAlso TypeOf targetNode Is Document Then
                If _View.SortDocumentsChecked = False Then
                    DragDocumentUpToDocument(draggedNode, targetNode, documentsAdded, documentsDeleted, documentsUpdated, sectionsUpdated, sectionsAdded, sectionsDeleted)
                End If
            ElseIf TypeOf draggedNode Is Section AndAlso TypeOf targetNode Is Section Then
                DragSectionIntoSection(draggedNode, targetNode, documentsAdded, sectionsUpdated, sectionsAdded, sectionsDeleted, buttonClicked, toSortSections)
            End If

        End Sub

        ''' <summary>
        ''' With buttonClicked and two siblings, the sections swap places; this is ignored while
        ''' sections are sorted. Otherwise the dragged section and its subtree become the last
        ''' children of the target.
        ''' </summary>
        Private Sub DragSectionIntoSection(draggedNode As Node, targetNode As Node, ByRef documentsAdded As List(Of Document), ByRef sectionsUpdated As List(Of Integer), ByRef sectionsAdded As List(Of Section), ByRef sectionsDeleted As List(Of Integer), buttonClicked As Boolean, ByRef toSortSections As Boolean)

            Dim sectionTarget As Section = CType(targetNode, Section)
            Dim sectionDragged As Section = CType(draggedNode, Section)
            If buttonClicked AndAlso sectionTarget.ParentSectionId = sectionDragged.ParentSectionId Then
                If _View.SortSectionsChecked Then
                    Exit Sub
                End If
                Dim draggedIndex As Integer = sectionDragged.GetIndex(Context)
                Dim targetIndex As Integer = sectionTarget.GetIndex(Context)

                ' The two are exchanged so the dragged one is always the earlier. The block from
                ' just after its subtree to the end of the target's subtree is then cut and
                ' reinserted at its index. Example with A, A1, B, B1, dragging A onto B: the
                ' indexes are 0 and 2 and the subtree ends 1 and 3, so B and B1 move to index 0,
                ' giving B, B1, A, A1.
                If draggedIndex > targetIndex Then
                    Dim t As Section = sectionDragged
                    sectionDragged = sectionTarget
                    sectionTarget = t

                    draggedIndex = sectionDragged.GetIndex(Context)
                    targetIndex = sectionTarget.GetIndex(Context)
                End If

                Dim indexOfLastTargetChild As Integer = sectionTarget.GetIndexOfLastChild(Context)
                Dim indexOfLastDraggedChild As Integer = sectionDragged.GetIndexOfLastChild(Context)
                If indexOfLastTargetChild < 0 Then indexOfLastTargetChild = targetIndex
                If indexOfLastDraggedChild < 0 Then indexOfLastDraggedChild = draggedIndex

                Dim sectionsAddElement As List(Of Section) = RemoveSectionsFrom(indexOfLastDraggedChild + 1, indexOfLastTargetChild)

                InsertSectionsAt(draggedIndex, sectionsAddElement)

                If sectionsUpdated Is Nothing Then
                    sectionsUpdated = New List(Of Integer)
                End If

                ' With numbering on, every section is refreshed because numbers follow list
                ' position; otherwise only the moved block is.
                sectionsUpdated.AddRange((From s In If(GetBundle().Numbering, _Context.Data.Sections, sectionsAddElement) Select s.Id).ToList)

            Else
                ' A drop onto a section for which the dragged section IsParentOf is refused, which
                ' keeps a section out of its own subtree.
                If DirectCast(draggedNode, Section).IsParentOf(DirectCast(targetNode, Section), Context) Then
                    Exit Sub
                End If
                Dim draggedIndex As Integer = DirectCast(draggedNode, Section).GetIndex(Context)
                Dim indexOfLastDraggedChild As Integer = DirectCast(draggedNode, Section).GetIndexOfLastChild(Context)
                indexOfLastDraggedChild = If(indexOfLastDraggedChild > 0, indexOfLastDraggedChild, draggedIndex)


                ' The dragged block is removed before the target's end index is read, so that
                ' index already accounts for the removal.
                Dim sectionsAddElement As List(Of Section) = RemoveSectionsFrom(draggedIndex, indexOfLastDraggedChild)

                Dim indexOfLastTargetChild As Integer = DirectCast(targetNode, Section).GetIndexOfLastChild(Context)
                indexOfLastTargetChild = If(indexOfLastTargetChild > 0, indexOfLastTargetChild, DirectCast(targetNode, Section).GetIndex(Context))

                InsertSectionsAt(indexOfLastTargetChild + 1, sectionsAddElement)
                DirectCast(draggedNode, Section).ParentSectionId = DirectCast(targetNode, Section).Id
                ' The dragged section is reported as deleted, while its child sections and
                ' documents are collected as added under the new parent.
                sectionsDeleted = If(sectionsDeleted, New List(Of Integer))
                sectionsDeleted.Add(CType(draggedNode, Section).Id)
                CType(draggedNode, Section).GetAllSectionChildren(Context, sectionsAdded)
                CType(draggedNode, Section).GetAllDocumentChildren(Context, documentsAdded)
                toSortSections = True
            End If
            UpdateViewFromContext(False)
        End Sub

        ''' <summary>
        ''' Reorders a document within its section by placing it right after the target. Documents
        ''' in generated sections keep their order. When the two documents are in different
        ''' sections, the drop is handled as a drop onto the target's section.
        ''' </summary>
        Private Sub DragDocumentUpToDocument(draggedNode As Node, targetNode As Node, ByRef documentsAdded As List(Of Document), ByRef documentsDeleted As List(Of Integer), ByRef documentsUpdated As List(Of Integer), ByRef sectionsUpdated As List(Of Integer), ByRef sectionsAdded As List(Of Section), ByRef sectionsDeleted As List(Of Integer))


            Dim draggedDocument As Document = CType(draggedNode, Document)
            Dim targetDocument As Document = CType(targetNode, Document)

            Dim targetSection As Section = targetDocument.GetParent(_Context)
            Dim draggedSection As Section = draggedDocument.GetParent(_Context)

            If targetSection Is draggedSection Then
                If Not targetSection.IsGenerated Then
                    Dim indexTarget As Integer = 0
                    ' When the passed instance is not the stored one, the stored entry with the
                    ' same Id is removed instead.
                    If _Context.Data.Documents.Contains(draggedDocument) Then
                        _Context.Data.Documents.Remove(draggedDocument)
                    Else
                        indexTarget = _Context.Data.Documents.FindIndex(Function(d) d.Id = draggedDocument.Id)
                        _Context.Data.Documents.RemoveAt(indexTarget)
                    End If


                    ' The target index is looked up after the removal, so inserting at index plus
                    ' one places the dragged document directly after the target.
                    indexTarget = _Context.Data.Documents.FindIndex(Function(d) d.Id = targetDocument.Id)
                    _Context.Data.Documents.Insert(indexTarget + 1, draggedDocument)

                    'Change mgt if bundle numbering = true
                    Dim documentsToUpdate As List(Of Document) = New List(Of Document)
                    ' With numbering, all documents of the section are refreshed, because their
                    ' numbers follow their order.
                    If Not GetBundle.Numbering Then
                        documentsToUpdate.Add(draggedDocument)
                    Else
                        documentsToUpdate = targetSection.GetDocumentChildren(_Context)
                    End If
                    If documentsUpdated Is Nothing Then
                        documentsUpdated = New List(Of Integer)
                    End If
                    documentsUpdated.AddRange((From d In documentsToUpdate Select d.Id).ToList)
                    documentsUpdated = documentsUpdated.Distinct.ToList

                    UpdateViewFromContext(False)
                End If
            Else
                Move(draggedDocument, targetDocument.GetParent(_Context), documentsAdded, documentsDeleted, documentsUpdated, sectionsUpdated, sectionsAdded, sectionsDeleted, False)
            End If
        End Sub
        ''' <summary>
        ''' Handles a document dropped on a section; advanced-add entries are not moved. A document
        ''' from an ordinary section is moved unless the target already holds the same file. A
        ''' document from a generated section is copied, leaving the original in place. When the
        ''' source is a generated group child that would become empty, that child is removed. An
        ''' auto-grouping target receives the document through AddDocumentIfNotExists, which
        ''' regroups it.
        ''' </summary>
        Private Sub DragDocumentIntoSection(draggedNode As Node, targetNode As Node, ByRef documentsAdded As List(Of Document), ByRef documentsDeleted As List(Of Integer), ByRef documentsUpdated As List(Of Integer), ByRef sectionsUpdated As List(Of Integer), ByRef sectionsDeleted As List(Of Integer))
            Dim targetSection As Section = CType(targetNode, Section)
            Dim draggedDocument As Document = CType(draggedNode, Document)

            If draggedDocument.AdvancedAddSettings <= 0 Then
                If Not draggedDocument.GetParent(_Context).IsGenerated Then
                    CheckConversionIsPossible(draggedDocument.EdmId, draggedDocument.EdmFile, draggedDocument.EdmParentFolderId, targetSection.Id)
                    If Not _Context.Data.Documents.Exists(Function(d) d.EdmId = draggedDocument.EdmId AndAlso d.EdmParentFolderId = draggedDocument.EdmParentFolderId AndAlso d.SectionId = targetSection.Id) Then

                        If draggedDocument.EdmFile IsNot Nothing Then


                            Dim section As Section = Nothing
                            If Not IsDocumentExistsOnSection(draggedDocument.EdmFile.ID, draggedDocument.EdmParentFolderId, targetSection.Id, section) Then

                                Dim sourceSection As Section = draggedDocument.GetParent(_Context)
                                ' A count of one means the dragged document is the group's last
                                ' one, so the group section goes with it.
                                If _Context.Data.Sections.Find(Function(d) d.Id = draggedDocument.SectionId).IsGeneratedChildOfAutoGroupingSection Then
                                    Dim documents As New List(Of Document)
                                    sourceSection.GetAllDocuments(Context, documents)

                                    If documents.Count = 1 Then
                                        sectionsDeleted = If(sectionsDeleted, New List(Of Integer))
                                        _Context.Data.Sections.Remove(sourceSection)
                                        sectionsDeleted.Add(sourceSection.Id)
                                    End If
                                End If
                                ' The document keeps its id and is taken out of the list before it
                                ' is reinserted or re-added.
                                draggedDocument.SectionId = targetSection.Id
                                If _Context.Data.Documents.Contains(draggedDocument) Then
                                    _Context.Data.Documents.Remove(draggedDocument)
                                Else
                                    Dim indexTarget As Integer = _Context.Data.Documents.FindIndex(Function(d) d.Id = draggedDocument.Id)
                                    _Context.Data.Documents.RemoveAt(indexTarget)
                                End If

                                If targetSection.IsAutoGrouping(Context) Then
                                    AddDocumentIfNotExists(draggedDocument.EdmFile.ID, draggedDocument.EdmFile, draggedDocument.EdmFolder.ID, draggedDocument.SectionId, "")
                                Else


                                    ' Appended at the end of the list, so it shows after the
                                    ' existing documents of its new section.
                                    _Context.Data.Documents.Insert(_Context.Data.Documents.Count, draggedDocument)

                                    ' The same id is reported as deleted and the object as added,
                                    ' so UpdateView removes the old node before creating the new
                                    ' one.
                                    If documentsDeleted Is Nothing Then
                                        documentsDeleted = New List(Of Integer)
                                    End If
                                    If Not documentsDeleted.Contains(draggedDocument.Id) Then
                                        documentsDeleted.Add(draggedDocument.Id)
                                    End If

                                    If documentsAdded Is Nothing Then
                                        documentsAdded = New List(Of Document)
                                    End If
                                    If Not documentsAdded.Contains(draggedDocument) Then
                                        documentsAdded.Add(draggedDocument)
                                    End If


                                    If sectionsUpdated Is Nothing Then
                                        sectionsUpdated = New List(Of Integer)
                                    End If
                                    If Not sectionsUpdated.Contains(draggedDocument.SectionId) Then
                                        sectionsUpdated.Add(draggedDocument.SectionId)
                                    End If

                                    ' With numbering on, the documents of both the target and the
                                    ' source section are refreshed, since both sequences change.
                                    If GetBundle.Numbering Then
                                        If documentsUpdated Is Nothing Then
                                            documentsUpdated = New List(Of Integer)
                                        End If
                                        documentsUpdated.AddRange((From d In targetSection.GetDocumentChildren(_Context) Select d.Id).ToList)
                                        documentsUpdated.AddRange((From d In sourceSection.GetDocumentChildren(_Context) Select d.Id).ToList)
                                        documentsUpdated = documentsUpdated.Distinct.ToList
                                    End If

                                    UpdateViewFromContext(False)
                                End If

                            End If
                        End If
                    End If
                Else

                    Dim document As Document = AddDocumentIfNotExists(draggedDocument.EdmId, draggedDocument.EdmFile, draggedDocument.EdmParentFolderId, targetSection.Id, "")
                    ' Nothing here means a duplicate, or an auto-grouping target that has already
                    ' reported its own changes.
                    If document IsNot Nothing Then


                        If documentsAdded Is Nothing Then
                            documentsAdded = New List(Of Document)
                        End If
                        If Not documentsAdded.Contains(document) Then
                            documentsAdded.Add(document)
                        End If


                        If sectionsUpdated Is Nothing Then
                            sectionsUpdated = New List(Of Integer)
                        End If
                        If Not sectionsUpdated.Contains(document.SectionId) Then
                            sectionsUpdated.Add(document.SectionId)
                        End If

                        UpdateViewFromContext(False)
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Inserts the sections one after another from index, keeping their order.
        ''' </summary>
        Private Sub InsertSectionsAt(index As Integer, sectionsToInsert As List(Of Section))
            For i As Integer = 0 To If(sectionsToInsert Is Nothing, 0, sectionsToInsert.Count - 1)
                _Context.Data.Sections.Insert(index + i, sectionsToInsert(i))
            Next
        End Sub

        ''' <summary>
        ''' Removes the inclusive range from startIndex to lastIndex and returns it in order. Each
        ''' pass removes at startIndex because the list shifts left after every removal, so
        ''' startIndex 2 and lastIndex 3 remove the items at 2 and 3. A lastIndex below startIndex
        ''' removes nothing.
        ''' </summary>
        Private Function RemoveSectionsFrom(startIndex As Integer, lastIndex As Integer) As List(Of Section)
            Dim listToReturn As New List(Of Section)
            For i As Integer = startIndex To lastIndex
                listToReturn.Add(_Context.Data.Sections(startIndex))
                _Context.Data.Sections.RemoveAt(startIndex)
            Next
            Return listToReturn
        End Function

        Public Sub ShowHelp() Implements IHelpService.ShowHelp
            _Shared.Standard.mcmyCAD.ShowHelp("DocBundle", "", Nothing)
        End Sub


        ''' <summary>
        ''' Prefix this service reports for its favorite names.
        ''' </summary>
        Public Overrides ReadOnly Property StartFavoriteName As String
            Get
                Return "DOCBUNDLE_BUNDLE_"
            End Get
        End Property


        ''' <summary>
        ''' Decides whether saved favorites keep the document list.
        ''' </summary>
        Public Property AddDocumentsToSavedFavorite As Boolean

        ''' <summary>
        ''' Builds the data saved as a favorite from Clone of the context data. With
        ''' AddDocumentsToSavedFavorite, documents are kept except those marked -1; without it, the
        ''' document list is emptied and only the structure is stored.
        ''' </summary>
        Public Overrides ReadOnly Property ObjectToSerialize As Data.Data
            Get
                Dim dataToReturn As Data.Data = Nothing
                If AddDocumentsToSavedFavorite Then


                    dataToReturn = DirectCast(_Context.Data.Clone, Data.Data)
                    dataToReturn.Documents.RemoveAll(Function(m) m.LinkedToAdvancedAddId = -1) ' Document linked to adv Save is not serialize
                Else
                    dataToReturn = DirectCast(_Context.Data.Clone, Data.Data)
                    dataToReturn.Documents.Clear()
                End If

                Return dataToReturn
            End Get
        End Property


        ''' <summary>
        ''' Returns the smallest positive id that neither list uses. Both lists are checked, so a
        ''' new id collides neither with the live sections nor with saved ids not yet remapped.
        ''' Example: ids 1, 2 and 4 give 3.
        ''' </summary>
        Private Function GenerateSectionId(collection1 As List(Of Section), collection2 As List(Of Section)) As Integer
            Dim listId As List(Of Integer) = (From m In collection1 Select itemId = m.Id).ToList

            listId.AddRange(From m In collection2 Select itemId = m.Id)

            listId = listId.Distinct.ToList
            Dim id As Integer = 0
            Dim idFind As Boolean = False
            While Not idFind
                id += 1
                If Not listId.Contains(id) Then
                    idFind = True
                End If
            End While


            Return id
        End Function


        ''' <summary>
        ''' Merges a saved favorite into the current bundle. Each non-generated saved section gets a
        ''' new id, with its children, documents and settings remapped, and is renamed if its name
        ''' clashes anywhere in the bundle. Sections are added before documents, because
        ''' AddDocumentIfNotExists looks up the section in the context; that call also skips
        ''' duplicates, and documents of generated saved sections are skipped. Every saved settings
        ''' entry is then added with a fresh id.
        ''' </summary>
        Public Overrides Sub AddFavorite()
            Dim dataSaved As DocBundle.Data.Data = GetSerializedData()
            If dataSaved Is Nothing Then Exit Sub

            Dim newSectionId As Integer = 0
            Dim parentBundleId As Integer = GetBundle().Id

            For Each section In dataSaved.Sections
                If Not section.IsGenerated Then
                    newSectionId = GenerateSectionId(_Context.Data.Sections, dataSaved.Sections)
                    ' Child sections, documents and settings are matched by the saved section's old
                    ' id, so they must be remapped before section.Id is overwritten below.
                    For Each k In From s In dataSaved.Sections Where s.ParentSectionId = section.Id
                        k.ParentSectionId = newSectionId
                    Next

                    For Each doc In From d In dataSaved.Documents Where d.SectionId = section.Id
                        doc.SectionId = newSectionId
                    Next

                    For Each sectionSettings In From s In dataSaved.SectionSettings Where s.SectionId = section.Id
                        sectionSettings.SectionId = newSectionId
                    Next

                    ' Example: when Plans exists, the section becomes Plans_2, then Plans_3 if
                    ' that name is taken too; the comparison ignores case.
                    Dim userIndex As Integer = 2
                    Dim sectionTmp As String = section.Name


                    While Context.Data.Sections.Exists(Function(s) s.Name.ToUpper.Equals(section.Name.ToUpper))
                        section.Name = sectionTmp & "_" & userIndex
                        userIndex += 1
                    End While
                    section.Id = newSectionId
                    section.BundleId = parentBundleId
                    AddNewSection(section)


                End If
            Next

            For Each document In dataSaved.Documents
                If Not dataSaved.Sections.FirstOrDefault(Function(s) s.Id = document.SectionId).IsGenerated Then
                    AddDocumentIfNotExists(document.EdmId, document.EdmFile, document.EdmParentFolderId, document.SectionId, "")
                End If
            Next

            For Each sectionSettings In dataSaved.SectionSettings
                sectionSettings.Id = GenerateId(Of SectionSettings)(_Context.Data.SectionSettings)
                _Context.Data.SectionSettings.Add(sectionSettings)
            Next
        End Sub


        ''' <summary>
        ''' Replaces the bundle's user content with a saved favorite. Sections linked to an active
        ''' advanced add stop the call unless deleteSectionsLinkedToAdvAdd is True. Documents are
        ''' removed before sections, because GetSection needs their section to still be present.
        ''' Saved sections get new ids with children, settings and documents remapped, and settings,
        ''' conditions and the numbering flag are taken from the favorite, while generated sections
        ''' in the context stay.
        ''' </summary>
        Public Overloads Sub OverWriteFavorite(deleteSectionsLinkedToAdvAdd As Boolean)
            Dim dataSaved As Data.Data = GetSerializedData()

            If dataSaved IsNot Nothing Then
                CheckDeleteSectionsLinkedToAdvAdd((From s In _Context.Data.Sections Where Not s.IsGenerated).Select(Of Node)(Function(s) s).ToList(), deleteSectionsLinkedToAdvAdd)
                _Context.Data.Documents.RemoveAll(Function(d) d.GetSection(_Context).IsGenerated = False)
                _Context.Data.Sections.RemoveAll(Function(s) Not s.IsGenerated)
                UpdateViewFromContext(True)

                Dim sectionsToAdd As List(Of Section) = (From sect In dataSaved.Sections Where Not sect.IsGenerated).ToList
                Dim mappingKeysValues As Dictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)
                Dim newSectionId As Integer = 0
                If sectionsToAdd IsNot Nothing Then
                    For Each section In sectionsToAdd

                        Dim oldId As Integer = section.Id

                        newSectionId = GenerateSectionId(_Context.Data.Sections, dataSaved.Sections)
                        For Each k In From s In sectionsToAdd Where s.ParentSectionId = oldId
                            k.ParentSectionId = newSectionId
                        Next

                        For Each sectionSettings In From s In dataSaved.SectionSettings Where s.SectionId = section.Id
                            sectionSettings.SectionId = newSectionId
                        Next

                        For Each doc In From d In dataSaved.Documents Where d.SectionId = section.Id
                            doc.SectionId = newSectionId
                        Next

                        section.Id = newSectionId
                        AddNewSection(section)
                    Next
                End If

                ' The settings list is replaced as a whole by the saved one, and so is the
                ' conditions list below.
                _Context.Data.SectionSettings = dataSaved.SectionSettings

                ' Runs after the sections are added, so GetSection resolves the remapped ids.
                ' Documents whose section is missing or generated are dropped.
                _Context.Data.Documents.AddRange((From d In dataSaved.Documents Where d.GetSection(_Context) IsNot Nothing AndAlso Not d.GetSection(_Context).IsGenerated Select d).ToList)
                _Context.Data.Conditions = dataSaved.Conditions

                _Context.Data.Bundles(0).Numbering = dataSaved.Bundles(0).Numbering

            End If
        End Sub


        ''' <summary>
        ''' Favorites load only into a bundle without sections; otherwise PARAMS_EXIST is thrown.
        ''' </summary>
        Public Overrides Sub LoadFavorite()
            If _Context.Data.Sections.Count > 0 Then
                Throw New DocBundleException(DocBundleErrorCode.PARAMS_EXIST, Nothing)
            End If

            AddFavorite()
        End Sub

        ''' <summary>
        ''' Disposes the shared converter instance; any error during disposal is ignored.
        ''' </summary>
        Public Sub DisposeSw()
            Try
                If Tools.Convert.Converter.Instance IsNot Nothing Then
                    Tools.Convert.Converter.Instance(Context).Dispose()
                End If
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Deletes each recorded temporary file that still exists. A failure on one file is
        ''' ignored, so the remaining files are still tried.
        ''' </summary>
        Public Sub DeleteTemporaryFiles()
            If _Shared.TempFile IsNot Nothing Then
                For Each fd In _Shared.TempFile
                    Try
                        If System.IO.File.Exists(fd) Then
                            System.IO.File.Delete(fd)
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If
        End Sub

        ''' <summary>
        ''' Throws NOT_POSSIBLE_GENERATION when any document is in one of the four
        ''' generation-impossible image states: PDF or other format, normal or advanced-add. One
        ''' progress step is raised per document from the Finally block. The check does nothing when
        ''' the bundle's IgnoreNotPossibleConversion is set.
        ''' </summary>
        Private Sub CheckNotPossibleGeneration(bundle As Bundle, documents As List(Of Document))
            If Not bundle.IgnoreNotPossibleConversion Then
                ShowAndLogInfo("DocBundle.msg078")
                If bundle Is Nothing Then
                    bundle = GetBundle()
                End If
                If documents IsNot Nothing AndAlso documents.Count > 0 Then
                    documents = documents.Where(
                        Function(d)
                            Try
                                Return d.GetImageIndexState(Context) = ImageIndex.PDF_GENERATION_IMPOSSIBLE OrElse
                                   d.GetImageIndexState(Context) = ImageIndex.OTHER_FORMAT_GENERATION_IMPOSSIBLE OrElse
                                   d.GetImageIndexState(Context) = ImageIndex.PDF_GENERATION_IMPOSSIBLE_ADV OrElse
                                       d.GetImageIndexState(Context) = ImageIndex.OTHER_FORMAT_GENERATION_IMPOSSIBLE_ADV
                            Finally
                                _Context.RaiseProgressStepEvent(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg078", "", "", "", "", "", ""))
                            End Try
                        End Function).ToList
                End If

                If documents IsNot Nothing AndAlso documents.Count > 0 Then
                    Throw New DocBundleException(DocBundleErrorCode.NOT_POSSIBLE_GENERATION, Nothing)
                End If
            End If

        End Sub

        Public Sub OpenContainingFolder(ByVal edmFileId As Integer)
            ' Missing.Value fills the optional COM argument of OpenContainingFolder.
            DirectCast(_Context.EdmVault, IEdmVault8).OpenContainingFolder(edmFileId, Reflection.Missing.Value)
        End Sub

        Public Sub UnlockCvdFileCmd()
            _Context.EdmFile.UnlockFile(0, "", 4, Nothing)
        End Sub


        ''' <summary>
        ''' Saves an advanced add on the bundle. A settings entry already bound to a bundle is only
        ''' renamed, together with its entry document. The unbound entry is copied into a new bound
        ''' entry with a fresh id, returned through advancedAddId, and its conditions are copied to
        ''' point at the new entry. The advanced-add section is created if needed and always
        ''' retitled, and it receives one entry document for the new settings.
        ''' </summary>
        Public Sub AddAdvancedAddSettings(ByRef advancedAddId As Integer, advName As String)

            Dim advancedAddSettings As AdvancedAddSettings = GetAdvancedAddSettings(advancedAddId)

            If advancedAddSettings.BundleId > 0 Then
                advancedAddSettings.AdvName = advName
                Dim doc As Document = advancedAddSettings.GetDocument(_Context)

                If doc IsNot Nothing Then
                    doc.Name = advName

                    _View.DocumentsUpdated(New List(Of Integer) From {doc.Id}, _Context, True)
                End If

                UpdateViewFromContext(False)



            Else
                Dim newAdvancedAddSettings As New AdvancedAddSettings
                ' Copy transfers every public property, Id and BundleId included, so those two are
                ' overwritten right after.
                Copy(Of AdvancedAddSettings)(advancedAddSettings, newAdvancedAddSettings)
                newAdvancedAddSettings.BundleId = GetBundle.Id
                newAdvancedAddSettings.Id = GenerateId(Of AdvancedAddSettings)(_Context.Data.AdvancedAddSettings)
                _Context.Data.AdvancedAddSettings.Add(newAdvancedAddSettings)

                advancedAddId = newAdvancedAddSettings.Id


                Dim advancedConditions As List(Of Condition) = advancedAddSettings.GetConditions(_Context)
                If advancedConditions IsNot Nothing Then

                    Dim condition As Condition = Nothing
                    For Each c In advancedConditions
                        condition = New Condition
                        Copy(Of Condition)(c, condition)
                        ' Copy handles properties only; FavoriteItem is assigned explicitly so the
                        ' new condition refers to the same favorite item as the original.
                        condition.FavoriteItem = c.FavoriteItem
                        condition.Id = GenerateId(Of Condition)(_Context.Data.Conditions)
                        condition.AdvancedAddSettingsId = newAdvancedAddSettings.Id
                        _Context.Data.Conditions.Add(condition)
                    Next
                End If

                ' The first section flagged IsAdvancedAddSettings is reused; only when none exists
                ' is a generated one created and placed by AddNewSection.
                Dim section As Section = _Context.Data.Sections.FirstOrDefault(Function(d) d.IsAdvancedAddSettings)
                If section Is Nothing Then
                    section = New Section  'Add Generated element at the end collection
                    With section
                        .Id = GenerateId(Of Section)(_Context.Data.Sections)
                        .BundleId = GetBundle().Id
                        .IsAdvancedAddSettings = True
                        .IsGenerated = True
                    End With

                    AddNewSection(section)

                    _View.SectionsAdded(New List(Of Section) From {section}, _Context, False, True)
                End If

                section.Name = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg112", "", "", "", "", "", "")
                _View.SectionsUpdated(New List(Of Integer) From {section.Id}, _Context, False)

                ' The entry document carries the settings id in AdvancedAddSettings. Delete and
                ' ApplyAllAdvancedAdd use that field to reach the advanced add.
                If Not _Context.Data.Documents.Exists(Function(d) d.AdvancedAddSettings = newAdvancedAddSettings.Id AndAlso d.SectionId = section.Id) Then
                    Dim document As New Document With {
                    .Id = GenerateId(Of Document)(_Context.Data.Documents),
                    .SectionId = section.Id,
                    .Name = advName,
                    .AdvancedAddSettings = newAdvancedAddSettings.Id
                }
                    _Context.Data.Documents.Add(document)
                    _View.DocumentsAdded(New List(Of Document) From {document}, _Context, False)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Shallow copy: each public property of T is read from source and written to destination,
        ''' so values of reference type end up shared by both objects.
        ''' </summary>
        Private Sub Copy(Of T)(source As T, destination As T)
            Dim props As Reflection.PropertyInfo() = GetType(T).GetProperties()
            For Each p In props
                p.SetValue(destination, p.GetValue(source))
            Next
        End Sub

        ''' <summary>
        ''' Reruns each advanced add whose entry document sits in the advanced-add section, in list
        ''' order, through AddDocumentsAdvanced. Log markers bracket the run, and the status is
        ''' cleared in the Finally. Afterwards the start command is enabled and the section is
        ''' flagged as generated.
        ''' </summary>
        Public Sub ApplyAllAdvancedAdd(ForceApply As Boolean)

            Dim section As Section = _Context.Data.Sections.FirstOrDefault(Function(s) s.IsAdvancedAddSettings)

            If section IsNot Nothing Then
                Dim docs As List(Of Document)
                section.GetAllDocuments(_Context, docs)

                If docs IsNot Nothing Then

                    DirectCast(_Shared.Standard, StandardShared).myCAD_WriteInLog("-------------------START APPLY ADVANCED ADD------------------------", False, Nothing)
                    Try
                        For Each d In docs
                            AddDocumentsAdvanced(d.AdvancedAddSettings)
                        Next
                    Finally
                        ShowAndLogInfo("")
                        DirectCast(_Shared.Standard, StandardShared).myCAD_WriteInLog("-------------------END APPLY ADVANCED ADD------------------------", False, Nothing)
                    End Try
                    _Context.RaiseEnableStartEvent(True)
                    section.IsAdvancedAddSettingsGenerated = True
                End If
            End If

        End Sub

        ''' <summary>
        ''' Throws DELETE_SECTION_LINKED_TO_ADV_ADD when deletion is not allowed and a selected
        ''' section is the target of a condition whose advanced add has an entry document in the
        ''' bundle. Example: deleting section 5 while a condition of such an advanced add targets
        ''' section 5 throws.
        ''' </summary>
        Private Sub CheckDeleteSectionsLinkedToAdvAdd(ByVal nodes As List(Of Node), deleteSectionsLinkedToAdvAdd As Boolean)
            Dim idOfSelectedLinkedSectionToAdvSave As IEnumerable(Of Integer) = From n In nodes Where TypeOf n Is Section Select n.Id

            If Not deleteSectionsLinkedToAdvAdd AndAlso idOfSelectedLinkedSectionToAdvSave.Any AndAlso Context.Data.Conditions.Any(Function(c) Context.Data.Documents.FirstOrDefault(Function(d) d.AdvancedAddSettings = c.AdvancedAddSettingsId) IsNot Nothing AndAlso idOfSelectedLinkedSectionToAdvSave.Contains(c.SectionId)) Then
                Throw New DocBundleException(DocBundleErrorCode.DELETE_SECTION_LINKED_TO_ADV_ADD, Nothing)
            End If

        End Sub

        Public Overrides Sub OverWriteFavorite()

        End Sub

        ''' <summary>
        ''' Runs advanced adds without a user interface. The ids must be positive. The settings mock
        ''' locks the bundle file when needed and validates the settings, and a main mock loads the
        ''' bundle. Each file and then each folder goes through AddMock, which saves after each one.
        ''' For a file, the configuration is looked up by file id in ListFileConfig when that list
        ''' is given, falling back to configName.
        ''' </summary>
        Public Sub TaskGenerateBundle(edmVault As EdmVault5, edmFileId As Integer, edmParentFolderId As Integer, favoriteName As String, lstFile As List(Of ePDMFile), lstFolder As List(Of IEdmFolder5), currentUserId As Integer, insertHeadFile As Boolean, AnalyseMode As AnalyseMode, subfolder As Boolean, DrawSameNamed3D As Boolean, DrawSameFolder3D As Boolean, DrawRefConfig As Boolean, AddDocOnSectionIfAllIsTrue As Boolean, Optional configName As String = "", Optional usedInFilesTypes As String = "", Optional ListFileConfig As List(Of Tuple(Of Integer, String)) = Nothing)

            If edmVault Is Nothing Then Throw New ArgumentNullException("edmVault")
            If edmFileId <= 0 Then Throw New ArgumentOutOfRangeException("edmFileId")
            If edmParentFolderId <= 0 Then Throw New ArgumentOutOfRangeException("edmParentFolderId")

            _Shared.CURRENT_USER_ID = currentUserId

            Dim settingMock As Mock.SettingsMock = LoadSettingMock(edmVault, edmFileId, edmParentFolderId)
            Dim mainMock As Mock.MainMock = LoadMainMock(edmVault, edmFileId, edmParentFolderId, settingMock)

            Dim configurationName As String = configName
            ' Without ListFileConfig, configurationName keeps configName for every file.
            For Each efile In lstFile
                If ListFileConfig IsNot Nothing Then
                    Dim TupleConfig = ListFileConfig.Find(Function(m) m.Item1 = efile.File.ID)
                    If TupleConfig IsNot Nothing Then
                        configurationName = TupleConfig.Item2
                    Else
                        configurationName = configName
                    End If
                End If
                Dim AdvAddMock As Mock.AdvancedAddMock = New Mock.AdvancedAddMock
                AdvAddMock.EdmVault = edmVault
                AdvAddMock.EdmFileId = edmFileId
                AdvAddMock.EdmFolderId = edmParentFolderId
                AdvAddMock.IsTaskMode = True

                DirectCast(_Shared.Standard, StandardShared).myCAD_WriteInLog("Advanced Add file " & efile.FullPath & "Config -> " & configurationName, False, Nothing)
                AddMock(AdvAddMock, favoriteName, insertHeadFile, AnalyseMode, configurationName, usedInFilesTypes, mainMock, efile, Nothing, subfolder, DrawSameNamed3D, DrawSameFolder3D, DrawRefConfig, AddDocOnSectionIfAllIsTrue)
            Next

            For Each folder In lstFolder
                Dim AdvAddMock As Mock.AdvancedAddMock = New Mock.AdvancedAddMock
                AdvAddMock.EdmVault = edmVault
                AdvAddMock.EdmFileId = edmFileId
                AdvAddMock.EdmFolderId = edmParentFolderId
                AdvAddMock.IsTaskMode = True
                DirectCast(_Shared.Standard, StandardShared).myCAD_WriteInLog("Advanced Add Folder " & folder.LocalPath, False, Nothing)

                AddMock(AdvAddMock, favoriteName, insertHeadFile, AnalyseMode, configName, usedInFilesTypes, mainMock, Nothing, folder, subfolder, DrawSameNamed3D, DrawSameFolder3D, DrawRefConfig, AddDocOnSectionIfAllIsTrue)
            Next

        End Sub

        ''' <summary>
        ''' Configures one advanced-add presenter and applies it. Folders are analysed in FOLDER
        ''' mode, and in FOLDER mode a file is analysed alone; both cases drop the same-name 3D and
        ''' same-configuration options. For other file modes, configName picks the configuration: *
        ''' takes the first one other than @, and any other non-empty value takes the first match
        ''' found by CheckEgalityWithJoker.
        ''' </summary>
        Private Shared Sub AddMock(AdvancedAddMock As Mock.AdvancedAddMock, favoriteName As String, insertHeadFile As Boolean, AnalyseMode As AnalyseMode, configName As String, usedInFilesTypes As String, mainMock As Mock.MainMock, efile As ePDMFile, efolder As IEdmFolder5, subfolder As Boolean, DrawSameNamed3D As Boolean, DrawSameFolder3D As Boolean _
                , DrawSameConfig As Boolean, AddDocOnSectionIfAllIsTrue As Boolean)

            AdvancedAddMock.LoadPresenter()
            Dim analyse As AnalyseMode

            If efile Is Nothing Then
                analyse = Core.AnalyseMode.FOLDER
                AdvancedAddMock.SubFolder = subfolder
                AdvancedAddMock.RaiseAddFolder(efolder.LocalPath)
                DrawSameNamed3D = False
                DrawSameConfig = False
            Else
                AdvancedAddMock.RaiseAddAsmCmd(efile)
                If AnalyseMode = AnalyseMode.FOLDER Then
                    analyse = Core.AnalyseMode.FILEWITHOUTDEPENDENCIES
                    DrawSameNamed3D = False
                    DrawSameConfig = False
                Else
                    analyse = AnalyseMode
                    If configName = "*" Then
                        If AdvancedAddMock.Configurations?.Count > 0 Then
                            For Each s In AdvancedAddMock.Configurations
                                If Not s = "@" Then
                                    AdvancedAddMock.ConfigName = s
                                    Exit For
                                End If
                            Next
                        End If
                    Else

                        If Not String.IsNullOrEmpty(configName) Then
                            If AdvancedAddMock.Configurations?.Count > 0 Then
                                For Each s In AdvancedAddMock.Configurations
                                    If _Shared.Standard.mcStrings.CheckEgalityWithJoker(s, configName) Then
                                        AdvancedAddMock.ConfigName = s
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If

                    DirectCast(_Shared.Standard, StandardShared).myCAD_WriteInLog("Advanced Add configuration " & AdvancedAddMock.ConfigName, False, Nothing)
                End If
            End If

            AdvancedAddMock.AnalyseMode = analyse
            AdvancedAddMock.InsertHeadFile = insertHeadFile
            AdvancedAddMock.DrawSameNamed3D = DrawSameNamed3D
            AdvancedAddMock.DrawSameFolder3D = DrawSameFolder3D
            AdvancedAddMock.DrawSameReferencedConfiguration = DrawSameConfig
            AdvancedAddMock.AddUsedInFiles = Not String.IsNullOrEmpty(usedInFilesTypes)
            AdvancedAddMock.UsedInFilesTypes = usedInFilesTypes
            AdvancedAddMock.Favorite = favoriteName
            AdvancedAddMock.ISAllSectionConditionIsTrue = AddDocOnSectionIfAllIsTrue

            ' After the favorite is written and applied, saving on the main mock returns the id
            ' that its apply command then takes, and the bundle is saved.
            AdvancedAddMock.RaiseOverWriteFavoriteCmd()
            AdvancedAddMock.Apply()
            AdvancedAddMock.Id = mainMock.RaiseSaveAdvancedAddSettingsCmd()
            mainMock.RaiseApplyAdvancedAddSettingsCmd(AdvancedAddMock.Id)

            mainMock.Save()
        End Sub

        ''' <summary>
        ''' Prepares the main presenter in task mode. Its NoSave comes from the settings mock, which
        ''' sets it to False.
        ''' </summary>
        Private Shared Function LoadMainMock(edmVault As EdmVault5, edmFileId As Integer, edmParentFolderId As Integer, settingMock As Mock.SettingsMock) As Mock.MainMock

            Dim mainMock As Mock.MainMock = New Mock.MainMock
            mainMock.EdmVault = edmVault
            mainMock.EdmFileId = edmFileId
            mainMock.EdmFolderId = edmParentFolderId
            mainMock.IsTaskMode = True
            mainMock.NoSave = settingMock.NoSave

            mainMock.LoadPresenter(True)

            Return mainMock
        End Function

        ''' <summary>
        ''' Prepares and validates the settings presenter before the main presenter is built.
        ''' RaiseValidateCmd runs after LoadPresenter, so it validates the loaded settings.
        ''' </summary>
        Private Shared Function LoadSettingMock(edmVault As EdmVault5, edmFileId As Integer, edmParentFolderId As Integer) As Mock.SettingsMock

            Dim settingMock As Mock.SettingsMock = New Mock.SettingsMock

            settingMock.EdmVault = edmVault
            settingMock.EdmFileId = edmFileId
            settingMock.EdmFolderId = edmParentFolderId

            'Si le fichier n'est pas verrouillé, il faut le verrouiller
            Dim settingService As SettingsService
            settingService = New SettingsService()
            settingMock.NoSave = False
            If Not settingService.IsFileLocked(edmFileId, edmVault) Then
                settingService.LockFile(edmFileId, edmParentFolderId, edmVault)
            End If

            settingMock.LoadPresenter()

            settingMock.RaiseValidateCmd(False)

            Return settingMock
        End Function

        ''' <summary>
        ''' Orders nodes by display name with AlphanumComparatorFast. Documents are compared with
        ''' GetName(context, True, True), other nodes as sections with GetName(context, True). Each
        ''' list sorted here holds one kind only: documents in SortDocuments and sections in
        ''' GetQueueSections.
        ''' </summary>
        Private Class NodeComparer : Implements IComparer(Of Node)
            Private _context As Context

            Public Sub New(context As Context)
                _context = context
            End Sub

            Public Function Compare(x As Node, y As Node) As Integer Implements IComparer(Of Node).Compare
                Dim sort As AlphanumComparatorFast = New AlphanumComparatorFast
                If TypeOf x Is Document AndAlso TypeOf y Is Document Then
                    Dim docX As Document = CType(x, Document)
                    Dim docY As Document = CType(y, Document)
                    Return sort.Compare(docX.GetName(_context, True, True), docY.GetName(_context, True, True))
                Else
                    Dim secX As Section = CType(x, Section)
                    Dim secY As Section = CType(y, Section)
                    Return sort.Compare(secX.GetName(_context, True), secY.GetName(_context, True))
                End If

            End Function

        End Class

        ''' <summary>
        ''' Stores the sort choice on the bundle and pushes it back to the view.
        ''' </summary>
        Public Sub UpdateSortSectionProp(b As Boolean)
            GetBundle.SortSectionsChecked = b
            UpdateViewFromContext(False)
        End Sub

        Public Sub UpdateSortDocumentsProp(b As Boolean)
            GetBundle.SortDocumentsChecked = b
            UpdateViewFromContext(False)
        End Sub

        ''' <summary>
        ''' Natural-order string comparison. Strings are cut into runs of digits and runs of
        ''' non-digits, runs are compared pairwise, and digit runs compare by numeric value.
        ''' Example: Doc2 sorts before Doc10, because 2 is less than 10, although 1 comes before 2
        ''' as text.
        ''' </summary>
        Public Class AlphanumComparatorFast
            Implements System.Collections.IComparer


            ''' <summary>
            ''' A non-string argument makes the pair compare as equal.
            ''' </summary>
            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
                Dim s1 As String = TryCast(x, String)
                If s1 Is Nothing Then
                    Return 0
                End If
                Dim s2 As String = TryCast(y, String)
                If s2 Is Nothing Then
                    Return 0
                End If

                Dim len1 As Integer = s1.Length
                Dim len2 As Integer = s2.Length
                Dim marker1 As Integer = 0
                Dim marker2 As Integer = 0

                ' Walk through two the strings with two markers.
                While marker1 < len1 AndAlso marker2 < len2
                    Dim ch1 As Char = s1(marker1)
                    Dim ch2 As Char = s2(marker2)

                    ' Some buffers we can build up characters in for each chunk.
                    Dim space1 As Char() = New Char(len1 - 1) {}
                    Dim loc1 As Integer = 0
                    Dim space2 As Char() = New Char(len2 - 1) {}
                    Dim loc2 As Integer = 0

                    ' Walk through all following characters that are digits or
                    ' characters in BOTH strings starting at the appropriate marker.
                    ' Collect char arrays.
                    Do
                        ' Stores ch1 at the current loc1 and advances it. Interlocked.Increment
                        ' returns the new value, while loc1 - 1 is read after the increment and is
                        ' the old value, so Min picks the old one.
                        space1(System.Math.Min(System.Threading.Interlocked.Increment(loc1), loc1 - 1)) = ch1
                        marker1 += 1

                        ' The run ends at the end of the string, or at the first character whose
                        ' digit-ness differs from the run's first character.
                        If marker1 < len1 Then
                            ch1 = s1(marker1)
                        Else
                            Exit Do
                        End If
                    Loop While Char.IsDigit(ch1) = Char.IsDigit(space1(0))

                    Do
                        space2(System.Math.Min(System.Threading.Interlocked.Increment(loc2), loc2 - 1)) = ch2
                        marker2 += 1

                        If marker2 < len2 Then
                            ch2 = s2(marker2)
                        Else
                            Exit Do
                        End If
                    Loop While Char.IsDigit(ch2) = Char.IsDigit(space2(0))


                    ' If we advanced both markers, both are numeric and of equal value, continue comparing.
                    Dim str1 As String = New [String](space1)
                    Dim str2 As String = New [String](space2)
                    Dim result As Integer

                    ' Two digit runs are compared as integers. If parsing fails, for instance on a
                    ' run too long for Integer, the text comparison is used instead.
                    If Char.IsDigit(space1(0)) AndAlso Char.IsDigit(space2(0)) Then
                        Try
                            Dim thisNumericChunk As Integer = Integer.Parse(str1)
                            Dim thatNumericChunk As Integer = Integer.Parse(str2)
                            result = thisNumericChunk.CompareTo(thatNumericChunk)
                        Catch ex As Exception
                            result = str1.CompareTo(str2)
                        End Try
                    Else
                        result = str1.CompareTo(str2)
                    End If

                    ' The first pair of runs that differs decides the order.
                    If result <> 0 Then
                        Return result
                    End If
                End While

                ' All compared runs are equal, so the shorter string comes first: A1 against A1B
                ' gives 2 - 3 = -1.
                Return len1 - len2
            End Function
        End Class

    End Class

End Namespace

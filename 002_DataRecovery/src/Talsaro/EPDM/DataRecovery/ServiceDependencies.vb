' Repairs SolidWorks file references stored in files of a PDM vault. Files with part, assembly or
' drawing extensions are listed from one or more vault folders separated by "|", and each file's
' references are read through SolidWorks. ChangeDependencies passes the list through
' ModifyReferencies to ModifySingleReferencies, which rewrites an old path prefix to a new one and
' checks the file back in. AnalyseDependencies uses GetBrokenDependencies to find references
' absent from the vault's reference tree and record vault search hits; ChangeFileReferencesAuto
' later relinks them. The SolidWorks instance, the name table and StopProcess are shared across
' these calls, and closeSW must come last.
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMReport
Imports myPDMSWManager.myPDMSolidWorks
Imports myPDMSWManager
Imports System.IO
Imports EPDM.Interop.epdm
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Namespace Talsaro.EPDM.DataRecovery
''' <summary>
''' Holds one SolidWorks session and one vault connection for the object's whole life; the public
''' option properties and report groups must be set by the caller before any analysis or
''' modification method runs.
''' </summary>
Public Class ServiceDependencies

    ''' <summary>
    ''' CheckPart, CheckAssembly and CheckDrawing choose which extensions CreateFileList keeps;
    ''' ChangeDependencies refuses to run when all three are False.
    ''' </summary>
    Public Property CheckPart As Boolean
    Public Property CheckAssembly As Boolean
    Public Property CheckDrawing As Boolean
    ''' <summary>
    ''' When True, CreateFileList descends into every subfolder; otherwise only the files directly
    ''' in each root folder are listed.
    ''' </summary>
    Public Property Recursivity As Boolean
    ''' <summary>
    ''' When True, GetBrokenDependencies queues the vault files that references point to, so
    ''' AnalyseDependencies analyses them in further waves.
    ''' </summary>
    Public Property AddChildRerencesToProcess As Boolean
    ''' <summary>
    ''' Makes ModifySingleReferencies fetch the current version with a different GetFileCopy flag; a
    ''' failed fetch then aborts that file, unlike the default path, which only logs the failure.
    ''' </summary>
    Public Property GetAsBuildVersion As Boolean
    ''' <summary>
    ''' When True, file names are mapped through the CSV table in CorrespondingFile, both when
    ''' searching the vault and when building new reference paths.
    ''' </summary>
    Public Property UseCorrespondingFile As Boolean
    Public Property CorrespondingFile As String
    ''' <summary>
    ''' Selects which pair of UnlockFile flag values is used when a modified file is checked back
    ''' in.
    ''' </summary>
    Public Property ReplaceVersionCheckin As Boolean

    ''' <summary>
    ''' Rows read from the corresponding-name CSV: column 0 holds the current name and column 1 the
    ''' replacement. It is filled only by AnalyseDependencies, so GetCorrespondingName needs that
    ''' call to have run first with UseCorrespondingFile set.
    ''' </summary>
    Private ListCorresponding As List(Of List(Of String))
    ''' <summary>
    ''' True when the first cell of the table contains a ".", meaning the table's names carry their
    ''' extensions; GetCorrespondingName then matches and returns full names instead of base names.
    ''' </summary>
    Private UseCorrespondingExtension As Boolean

    ' Report process
    Public Property ReportModify As MyReportGroup
    ''' <summary>
    ''' ReportDependenceNoModified receives files whose references matched no old path,
    ''' ReportWithoutDependence files for which SolidWorks returned no dependency list, and
    ''' ReportError files skipped because of locks or failed check-in.
    ''' </summary>
    Public Property ReportDependenceNoModified As MyReportGroup
    Public Property ReportWithoutDependence As MyReportGroup
    Public Property ReportError As MyReportGroup


    Private myCADstandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Wrapper used both to start SolidWorks and to read a document's dependency paths through
    ''' GetAllDocumentDependencies.
    ''' </summary>
    Dim myCADSolidWorks As myPDMSolidWorks.SolidWorks
    Private g_swApp As SldWorks


    ' Windows win the current command
    Private oFormDataRevovery As frmDataRecovery

    Dim edmVault As IEdmVault8
    Dim stLocalPath As String

    ' Info user
    Dim stComputerName As String
    ''' <summary>
    ''' intUserId and stComputerName identify the current session so a file locked by this same user
    ''' on this same computer can still be modified.
    ''' </summary>
    Dim intUserId As Integer

    ''' <summary>
    ''' Polled by the list, analysis and relink loops, which return early once it is True; nothing
    ''' in this class sets it back to False.
    ''' </summary>
    Public StopProcess As Boolean
    Public IsOnProcess As Boolean
    '------------------------------------------------------
    ' Constructor and destructor
    '------------------------------------------------------
    Public Sub New(_myCADstandard As myPDMStandard2013.Standard, _edmVault As IEdmVault8, _oFormDataRevovery As frmDataRecovery, SWversion As String)
        ' A SolidWorks instance must be available before any other work, so the constructor throws
        ' when none can be obtained and no object is created.
        myCADstandard = _myCADstandard
        myCADSolidWorks = New myPDMSolidWorks.SolidWorks("CLIENTX2014", Nothing, "")
        Dim intVersion As myPDMSolidWorks.Application.e_swVersion
        ' The version string is converted to the enum by an implicit conversion; if that
        ' conversion throws, intVersion is left as Nothing, and an empty string skips the
        ' conversion entirely.
        If Not String.IsNullOrEmpty(SWversion) Then Try : intVersion = SWversion : Catch ex As Exception : intVersion = Nothing : End Try
        g_swApp = myCADSolidWorks.mcSolidWorks.GetSolidWorks3(-1, swDocTemplateTypes_e.swDocTemplateTypeInContext, False, False, True, Nothing, True, Nothing, intVersion)
        If g_swApp Is Nothing Then Throw New Exception(myCADstandard.mcmyCAD.Traduction("Dependencies.msg53"))

        edmVault = _edmVault
        ' GetLoggedInUser is reached by casting the same vault object to the user manager
        ' interface; its ID and the lowercased machine name are later compared against the file's
        ' lock owner.
        stLocalPath = edmVault.RootFolderPath

        oFormDataRevovery = _oFormDataRevovery

        ' Info User
        Dim lLogin As IEdmUser5 = DirectCast(edmVault, IEdmUserMgr5).GetLoggedInUser()
        intUserId = lLogin.ID
        stComputerName = My.Computer.Name.ToLower

    End Sub

    ''' <summary>
    ''' Only raises the flag; running loops notice it at their next check, and the DoEvents calls
    ''' inside them let a form event reach this method while work is in progress.
    ''' </summary>
    Public Sub _StopProcess()
        StopProcess = True
    End Sub
    '------------------------------

    Private Function ReadCsvFile(ByVal stPathFile As String, ByVal stSeparator As String) As List(Of List(Of String))
        ' Each CSV line becomes one list of fields, split on stSeparator with quoted fields
        ' allowed so a name may contain the separator.
        Dim cligneCorresponding As New List(Of List(Of String))
        Try
            Using _parser1 As New Microsoft.VisualBasic.FileIO.TextFieldParser(stPathFile, System.Text.Encoding.UTF8)
                _parser1.Delimiters = New String() {stSeparator}
                _parser1.HasFieldsEnclosedInQuotes = True
                _parser1.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            End Using

            Using _parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(stPathFile, System.Text.Encoding.UTF8)
                _parser.Delimiters = New String() {stSeparator}
                _parser.HasFieldsEnclosedInQuotes = True
                _parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited

                Do Until _parser.EndOfData
                    Try
                        ' A line that fails to parse is skipped on its own, so one bad row does
                        ' not stop the rest of the table from loading.
                        cligneCorresponding.Add(New List(Of String)(_parser.ReadFields()))
                    Catch ee As Exception
                    End Try
                Loop
                _parser.Close()
                _parser.Dispose()
            End Using
        Catch ex As Exception
            ' If the file cannot be opened or read, the error is shown and the rows read so far
            ' are returned, which may be an empty list.
            MsgBox(Err.Description)
        End Try
        Return cligneCorresponding
    End Function


    ''' <summary>
    ''' Sets the progress maximum to the number of steps the caller expects and disables navigation
    ''' buttons while work runs; every form helper swallows its own errors so UI problems never stop
    ''' processing.
    ''' </summary>
    Public Sub InitialiseForm(lSteps As Integer)
        Try
            oFormDataRevovery.swfProgress.Maximum = lSteps
            oFormDataRevovery.swfProgress.Value = 0
            oFormDataRevovery.swfProgress.Visible = True
            oFormDataRevovery.btnOk.Enabled = False
            oFormDataRevovery.btnPrevious.Enabled = False
            oFormDataRevovery.Cursor = Cursors.WaitCursor
            oFormDataRevovery.swflInfo.Visible = True
            oFormDataRevovery.Panel6.ScrollControlIntoView(oFormDataRevovery.swflInfo)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ProgressForm()
        ' Advances the progress by one per processed file; once the maximum is passed, any error
        ' raised is swallowed and the progress simply stops moving.
        Try : oFormDataRevovery.swfProgress.Value += 1 : Catch ex As Exception : End Try
    End Sub
    Public Sub UpdateLabelForm(stFolder As String)
        Try : oFormDataRevovery.swflInfo.Text = stFolder : Catch ex As Exception : End Try
    End Sub
    ''' <summary>
    ''' Restores the form after a run: hides progress and status, re-enables the buttons and scrolls
    ''' the panel back to the top.
    ''' </summary>
    Public Sub FinaliseForm()
        Try
            oFormDataRevovery.swfProgress.Value = 0
            oFormDataRevovery.swfProgress.Visible = False
            oFormDataRevovery.Cursor = Cursors.Arrow
            oFormDataRevovery.swflInfo.Text = ""
            oFormDataRevovery.btnOk.Enabled = True
            oFormDataRevovery.btnPrevious.Enabled = True
            oFormDataRevovery.swflInfo.Visible = False
            oFormDataRevovery.Panel6.VerticalScroll.Value = 0

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Change all references for a specific name
    ''' </summary>
    ''' <param name="stPath">Folder path</param>
    ''' <param name="sttbReference"></param>
    ''' <param name="stNewReference"></param>
    ''' <param name="blCase"></param>
    Public Function ChangeDependencies(stPath As String, sttbReference As String, stNewReference As String, blCase As Boolean) As Boolean
        ' Old references may be given one per line or separated by "|"; newlines are folded into
        ' "|" so both forms split the same way.
        Dim tbReference() As String = sttbReference.Replace(vbNewLine, "|").Split(New Char() {"|"})
        Dim CorrectReference As New List(Of String)
        Dim stSearchRef As String = ""

        Dim clFileList As New List(Of FileAndParent)

        Try
            ' Check reference
            For Each stReference As String In tbReference
                ' Blank entries are ignored; the trimmed text is kept as the old reference, while
                ' the copy with a trailing backslash is used only for validation and for the
                ' confirmation text.
                If Trim(stReference) <> "" Then
                    CorrectReference.Add(Trim(stReference))
                    If Right(stReference, 1) <> "\" Then stReference = stReference + "\"
                    ' A reference must look absolute, containing either "\\" or a drive colon; for
                    ' example "Projects\Old" fails both tests and aborts the whole call.
                    If InStr(stReference, "\\", CompareMethod.Text) < 1 And InStr(stReference, ":", CompareMethod.Text) < 1 Then
                        MsgBox(myCADstandard.mcmyCAD.Traduction("Dependencies.msg33"), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.SystemModal)
                        Return False
                    End If
                    ' Only the last valid reference is kept here, and it is used solely in the
                    ' sample paths of the confirmation message.
                    stSearchRef = stReference
                End If
            Next

            Dim stReportError As String = System.IO.Path.Combine(Environ("Temp"), "Referencies - " & Replace(Now.ToLongTimeString, ":", "-") & ".log")

            Dim blErrorAnalyse As Boolean = False

            If CheckPart = False And CheckAssembly = False And CheckDrawing = False Then
                MsgBox(myCADstandard.mcmyCAD.Traduction("Dependencies.msg01"), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.SystemModal)
                Return False
            ElseIf stPath.Contains("|") = False AndAlso IO.Directory.Exists(stPath) = False Then
                MsgBox(myCADstandard.mcmyCAD.Traduction("Dependencies.msg02"), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.SystemModal)
                Return False
            End If

            ' The new reference gets a trailing backslash so that replacing an old prefix such as
            ' "C:\Old\" keeps the separator, giving "\\srv\New\Proj\Axe.sldprt" rather than a
            ' joined name.
            If Right(stNewReference, 1) <> "\" Then stNewReference = stNewReference + "\"
            If InStr(stNewReference, "\\", CompareMethod.Text) < 1 And InStr(stNewReference, ":", CompareMethod.Text) < 1 Then
                blErrorAnalyse = True
            End If

            If blErrorAnalyse = True Then
                MsgBox(myCADstandard.mcmyCAD.Traduction("Dependencies.msg33"), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.SystemModal)
                Return False
            End If

            'Analyse
            If clFileList.Count > 0 Then clFileList.Clear()
            ' Each "|"-separated root contributes to one combined file list, so overlapping roots
            ' can list the same file twice.
            Dim tbPath() As String = stPath.Split("|")
            For Each stRootFolder As String In tbPath
                Dim oEdmFolderRoot As IEdmFolder5 = edmVault.GetFolderFromPath(stRootFolder)
                UpdateLabelForm(myCADstandard.mcmyCAD.Traduction("Dependencies.msg45") & ": " & stRootFolder)
                CreateFileList(oEdmFolderRoot, clFileList)
            Next

            InitialiseForm(clFileList.Count)

            ' The confirmation shows one sample path built from the old and new prefixes plus the
            ' number of files found; with zero files the question is not asked.
            Dim stQuestionAnswer As String = myCADstandard.mcmyCAD.Traduction("Dependencies.msg34") & vbNewLine & vbTab & stSearchRef & "Projet1\Axe.sldprt" & vbNewLine & myCADstandard.mcmyCAD.Traduction("Dependencies.msg35") & vbNewLine & vbTab & stNewReference & "Projet1\Axe.sldprt" & vbNewLine & clFileList.Count.ToString & myCADstandard.mcmyCAD.Traduction("Dependencies.msg03") & vbNewLine
            ' Modif
            If clFileList.Count > 0 Then
                If myCADstandard.mcControl.ShowMessage(stQuestionAnswer, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, oFormDataRevovery) = DialogResult.No Then Return False
            End If

            ' Every old reference is paired with the same new reference, as [old, new], which is
            ' the shape ModifySingleReferencies expects.
            Dim clOldReference As New List(Of String())
            For Each tpRef As String In CorrectReference
                clOldReference.Add(New String() {tpRef, stNewReference})
            Next

            ModifyReferencies(clFileList, clOldReference, blCase)
            FinaliseForm()
            Return True
        Catch ex As Exception
            ' On any exception the error is logged and the function returns False by default,
            ' without calling FinaliseForm.
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Change all references for a specific name
    ''' </summary>
    ''' <param name="clFileList">File list that can be modify</param>
    ''' <param name="clReferences">List of referencies to change</param>
    ''' <param name="blCase"></param>
    Public Sub ModifyReferencies(clFileList As List(Of FileAndParent), clReferences As List(Of String()), blCase As Boolean)
        '--------------------
        ' on charge les fichiers
        Try
            ' Files are processed one by one in list order; ModifySingleReferencies reports its
            ' own results, so a failed file does not stop the following ones.
            myCADstandard.myCAD_WriteInLog("Modify referencies")
            For Each oFileAndParent As FileAndParent In clFileList
                ModifySingleReferencies(oFileAndParent, clReferences, blCase, False)
            Next
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites matching references in one file and checks it back in. blFullFileName keeps old
    ''' references as given instead of forcing a trailing backslash, IsPreviewInteface suppresses
    ''' the corresponding-name swap, and stComment is placed at the head of the report text. Returns
    ''' False when the file is skipped or cannot be locked, and True otherwise, even if check-in
    ''' fails, because that is reported to ReportError.
    ''' </summary>
    Public Function ModifySingleReferencies(edmDocument As FileAndParent, clOldReferences As List(Of String()), blCase As Boolean, IsPreviewInteface As Boolean, Optional blFullFileName As Boolean = False, Optional stComment As String = "") As Boolean
        Dim stFilePath As String
        Dim stFileName As String
        Dim stReferenceCompare As String
        Dim stNewFileName As String
        Dim blLockByMe As Boolean = False
        Dim stLogIsModify As String = ""
        Dim blErrorAnalyse As Boolean

        blErrorAnalyse = False
        ProgressForm()
        Dim stErrReference As String = ""

        ' The local path is computed before anything else because every report entry, SolidWorks
        ' call and status message keys on it.
        stFilePath = edmDocument.EpdmFile.GetLocalPath(edmDocument.ParentFolder.ID)
        UpdateLabelForm(myCADstandard.mcmyCAD.Traduction("Dependencies.msg46") & stFilePath)
        If stComment <> "" Then stComment &= "<BR>"
        ' Is Lock
        If edmDocument.EpdmFile.IsLocked Then
            ' A lock held by another user, or by this user on another computer, makes the file
            ' unmodifiable here; a lock held by this user on this computer lets processing
            ' continue.
            If edmDocument.EpdmFile.LockedByUserID <> intUserId Then
                ReportError.AddItem(stFilePath, myCADstandard.mcmyCAD.Traduction("msg044"), myCADstandard.mcmyCAD.Traduction("Dependencies.msg20-1") & edmDocument.EpdmFile.LockedByUser.Name)
                Return False
            ElseIf edmDocument.EpdmFile.LockedOnComputer.ToLower <> stComputerName.ToLower Then
                ReportError.AddItem(stFilePath, myCADstandard.mcmyCAD.Traduction("msg044"), myCADstandard.mcmyCAD.Traduction("Dependencies.msg20-2") & edmDocument.EpdmFile.LockedOnComputer)
                Return False
            End If
        End If

        ' Get last version file
        If GetAsBuildVersion = True Then
            Try
                edmDocument.EpdmFile.GetFileCopy(0, edmDocument.EpdmFile.CurrentVersion, edmDocument.ParentFolder.ID, &H4)
            Catch ex As Exception
                stErrReference &= "Impossible to get as Build referenced version ->" & ex.Message & "<BR>"
                myCADstandard.myCAD_WriteInLog("GetAsBuildVersion ->" & ex.Message)
                Return False
            End Try
        Else
            ' Without the as-built option, the latest copy is fetched only for unlocked files,
            ' because a file locked here already has its working copy; a failed fetch is logged
            ' and the file is still processed.
            If edmDocument.EpdmFile.IsLocked = False Then
                Try
                    edmDocument.EpdmFile.GetFileCopy(0, edmDocument.EpdmFile.CurrentVersion, edmDocument.ParentFolder.ID)
                Catch ex As Exception
                    stErrReference &= ex.Message & "<BR>"
                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("DocPublication.msg013") & ex.Message)
                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("DocPublication.msg014"))
                End Try
            End If
        End If

        ' Get component
        Dim blNewReferences As Boolean = False
        ' SolidWorks returns the reference paths stored in the file; Nothing means no list was
        ' obtained and routes the file to ReportWithoutDependence at the end.
        Dim arr As Array = myCADSolidWorks.mcSolidWorks.GetAllDocumentDependencies(g_swApp, stFilePath)
        stLogIsModify &= stComment

        ' modify the file
        If arr IsNot Nothing Then
            For Each stReference As String In arr
                ' References through a "\VC~~\" folder are left unchanged and noted in green in
                ' the report; the log call's return value is appended to the same text.
                If stReference.ToLower.Contains("\VC~~\".ToLower) Then
                    stLogIsModify &= "<BR><BR>-" & stReference & "<BR><FONT COLOR=" & Chr(34) & "green" & Chr(34) & ">" & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg20-4") & "</FONT>" & myCADstandard.myCAD_WriteInLog(stFilePath & " virtual referency no modify" & stReference)
                    GoTo suivant
                End If
                For Each tbOldReference As String() In clOldReferences
                    Dim stOldReference As String = tbOldReference(0)
                    If blFullFileName = False AndAlso Right(stOldReference, 1) <> "\" Then stOldReference += "\"
                    ' InStr uses text comparison, so matching ignores case either way; blCase only
                    ' lowercases the reference that the new path is built from. For example
                    ' "C:\Old\Proj\Axe.sldprt" with old "C:\Old\" and new "\\srv\New\" becomes
                    ' "\\srv\New\proj\axe.sldprt" when blCase is True and
                    ' "\\srv\New\Proj\Axe.sldprt" when it is False.
                    If blCase Then
                        stFileName = stOldReference.ToLower
                        stReferenceCompare = stReference.ToLower
                    Else
                        stFileName = stOldReference
                        stReferenceCompare = stReference
                    End If
                    If InStr(stReferenceCompare, stFileName, CompareMethod.Text) > 0 Then
                        ' document to modify
                        UpdateLabelForm(myCADstandard.mcmyCAD.Traduction("Dependencies.msg47") & stFilePath)
                        Try
                            UpdateLabelForm(myCADstandard.mcmyCAD.Traduction("Dependencies.msg47") & stFilePath & vbNewLine & myCADstandard.mcmyCAD.Traduction("Dependencies.msg48"))
                            ' The file is locked only at the first matching reference, and
                            ' blLockByMe records that the lock was taken here so later recovery
                            ' can undo it.
                            If edmDocument.EpdmFile.IsLocked = False Then
                                edmDocument.EpdmFile.LockFile(edmDocument.ParentFolder.ID)
                                blLockByMe = True
                            End If
                        Catch ex As Exception
                            ReportError.AddItem(stFilePath, myCADstandard.mcmyCAD.Traduction("msg044"), myCADstandard.mcmyCAD.Traduction("Dependencies.msg52") & ex.Message)
                            myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg52") & stFilePath)
                            myCADstandard.myCAD_WriteErrInLog(ex, Err)
                            ' A failed lock ends the scan of the remaining references and makes
                            ' the method return False without touching the file.
                            blErrorAnalyse = True
                            GoTo suivant
                        End Try
                        ' Every occurrence of the old prefix is replaced, ignoring case, with the
                        ' new one.
                        stNewFileName = Replace(stReferenceCompare, stFileName, tbOldReference(1), 1, -1, vbTextCompare)
                        If UseCorrespondingFile = True AndAlso IsPreviewInteface = False Then
                            ' The lookup key is the lowercased file name of the original
                            ' reference, and only the name part of the new path is swapped. For
                            ' example, with the table row "axe;shaft" and no extensions in the
                            ' table, ".\Axe.sldprt" ends as ".\shaft.sldprt".
                            Dim stNewNameref As String = GetCorrespondingName(IO.Path.GetFileName(stReference).ToLower)
                            If stNewNameref = "" Then
                                stLogIsModify &= myCADstandard.mcmyCAD.Traduction2("Dependencies.msg69-1") & "<BR>"
                            Else
                                stLogIsModify &= myCADstandard.mcmyCAD.Traduction2("Dependencies.msg69-2", IO.Path.GetFileName(stReference).ToLower, stNewNameref) & "<BR>"
                                ' The name is swapped ignoring case, so it is found whatever
                                ' the case of the new path.
                                stNewFileName = Replace(stNewFileName, IO.Path.GetFileName(stReference), stNewNameref, 1, -1, vbTextCompare)
                            End If
                        End If
                        stLogIsModify &= stReference & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg20-3") & stNewFileName & "<BR>"

                        ' The replacement is written through SolidWorks into the file at
                        ' stFilePath; the vault sees the change only at the check-in below.
                        g_swApp.ReplaceReferencedDocument(stFilePath, stReference, stNewFileName)

                        blNewReferences = True
                        ' After the first old reference that matches, the remaining pairs are not
                        ' tried for this reference, so list order decides which pair wins when
                        ' several match.
                        GoTo suivant
                    End If
                Next
suivant:
                If blErrorAnalyse Then Exit For
            Next
        End If

        If blErrorAnalyse Then
            Return False
        End If
        ' load the document  for change
        If blNewReferences Then
            Try
                UpdateLabelForm(myCADstandard.mcmyCAD.Traduction("Dependencies.msg47") & stFilePath & vbNewLine & myCADstandard.mcmyCAD.Traduction("Dependencies.msg48") & vbNewLine & myCADstandard.mcmyCAD.Traduction("Dependencies.msg49"))
                If ReplaceVersionCheckin = True Then
                    ' Check-in is attempted whether the lock was taken here or was already held by
                    ' this session; the flag value depends only on ReplaceVersionCheckin.
                    edmDocument.EpdmFile.UnlockFile(0, "Dependencies", 96)
                Else
                    edmDocument.EpdmFile.UnlockFile(0, "Dependencies", 32)
                End If
                ReportModify.AddItem(stFilePath, "Ok", stLogIsModify)
            Catch ex As Exception
                ' When check-in fails and the lock was taken here, a second UnlockFile with other
                ' flag values is tried; success is still reported as modified, with an extra
                ' message first.
                If blLockByMe = True Then
                    Try
                        If ReplaceVersionCheckin = True Then
                            edmDocument.EpdmFile.UnlockFile(0, "Dependencies", 104)
                        Else
                            edmDocument.EpdmFile.UnlockFile(0, "Dependencies", 40)
                        End If
                        ReportModify.AddItem(stFilePath, "Ok", myCADstandard.mcmyCAD.Traduction("Dependencies.msg63") & "<BR>" & stLogIsModify)
                    Catch ex1 As Exception
                        ReportError.AddItem(stFilePath, myCADstandard.mcmyCAD.Traduction("msg044"), myCADstandard.mcmyCAD.Traduction2("Dependencies.msg44") & "<BR>" & ex.Message & "<BR>" & stLogIsModify)
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg44") & stFilePath)
                        myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    End Try
                Else
                    ReportError.AddItem(stFilePath, myCADstandard.mcmyCAD.Traduction("msg044"), myCADstandard.mcmyCAD.Traduction2("Dependencies.msg44") & "<BR>" & ex.Message & "<BR>" & stLogIsModify)
                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg44") & stFilePath)
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                End If
            End Try
        ElseIf arr Is Nothing Then
            ' Files with no dependency list and files whose references matched nothing both return
            ' True, but go to different report groups.
            ReportWithoutDependence.AddItem(stFilePath, myCADstandard.mcmyCAD.Traduction2("Dependencies.msg040"), myCADstandard.mcmyCAD.Traduction2("Dependencies.msg26"))
        Else
            ReportDependenceNoModified.AddItem(stFilePath, myCADstandard.mcmyCAD.Traduction2("Dependencies.msg040"), myCADstandard.mcmyCAD.Traduction2("Dependencies.msg67"))
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the files to analyse, each carrying its out-of-vault references in lstRefOutOfePDM,
    ''' or Nothing on error. The CSV table is loaded first because GetBrokenDependencies needs it
    ''' for every file.
    ''' </summary>
    Public Function AnalyseDependencies(stPath As String) As List(Of FileAndParent)
        Try
            If UseCorrespondingFile = True Then
                ' Load the CSV file
                ListCorresponding = ReadCsvFile(CorrespondingFile, ";")
                ' Check extension for all line

                If ListCorresponding IsNot Nothing AndAlso ListCorresponding.Count <> 0 Then
                    ' The extension mode is taken from the first row alone: "axe.sldprt" splits
                    ' into two parts and sets the mode, while "axe" leaves it off for the whole
                    ' table.
                    Dim NamePart() As String = ListCorresponding(0)(0).Split(".")
                    UseCorrespondingExtension = NamePart.Count > 1
                End If
            End If

            'Analyse
            Dim commands As New List(Of FileAndParent)

            Dim tbPath() As String = stPath.Split("|")
            For Each stRootFolder As String In tbPath
                Dim oEdmFolderRoot As IEdmFolder5 = edmVault.GetFolderFromPath(stRootFolder)
                UpdateLabelForm(myCADstandard.mcmyCAD.Traduction("Dependencies.msg45") & ": " & stRootFolder)
                CreateFileList(oEdmFolderRoot, commands)
            Next

            UpdateLabelForm(myCADstandard.mcmyCAD.Traduction("Dependencies.msg46"))

            ' Init form
            InitialiseForm(commands.Count + 1)
            Dim newCommand As New List(Of FileAndParent)
            Dim lIdx As Integer = 0
            ' Under a free licence the first pass stops once lIdx exceeds 50, so at most 51 root
            ' files are analysed, and the wave loop below then exits at once.
            For Each oFileAndParent As FileAndParent In commands
                ' Watch licence limitation if necessary
                If myPDMStandard2013.Standard.IsFreeLicence = True AndAlso lIdx > 50 Then Exit For
                ' Analysing a file can append newly found referenced files to newCommand; checking
                ' against commands keeps files already listed from being queued again.
                AnalyseFileDependencies(oFileAndParent, commands, newCommand)
                lIdx += 1
            Next
            If newCommand.Count = 0 Then GoTo suivant

            Do
                ' Watch licence limitation if necessary
                If myPDMStandard2013.Standard.IsFreeLicence = True AndAlso lIdx > 50 Then Exit Do
                ' Init form
                InitialiseForm(newCommand.Count + 1)
                Dim processFile As New List(Of FileAndParent)
                processFile.AddRange(newCommand)
                newCommand = New List(Of FileAndParent)
                ' A wave joins commands before it is analysed, so its files are not queued again
                ' and are returned along with the roots.
                commands.AddRange(processFile)
                For Each oFileAndParent As FileAndParent In processFile
                    AnalyseFileDependencies(oFileAndParent, commands, newCommand)
                Next
                ' In this loop lIdx counts waves rather than files, so under a free licence up to
                ' 50 further waves may run, of any size.
                lIdx += 1
            Loop Until newCommand.Count = 0
suivant:
            'end du progress form
            FinaliseForm()
            UpdateLabelForm("")
            Return commands
            '-----------------------

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fetches the latest copy of an unlocked file so SolidWorks reads current references, then
    ''' delegates to GetBrokenDependencies; a failed fetch is logged but analysis still runs on the
    ''' local copy.
    ''' </summary>
    Private Function AnalyseFileDependencies(File As FileAndParent, allFile As List(Of FileAndParent), NewAllFile As List(Of FileAndParent)) As Boolean
        Try
            ' A stop request makes every remaining file in the loop return False right away.
            If StopProcess = True Then Return False
            ProgressForm()

            ' Get last version file
            If File.EpdmFile.IsLocked = False Then
                Try
                    File.EpdmFile.GetFileCopy(0, File.EpdmFile.CurrentVersion, File.ParentFolder.ID, 1)
                Catch ex As Exception
                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("DocPublication.msg013") & ex.Message)
                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("DocPublication.msg014"))
                End Try
            End If
            UpdateLabelForm(myCADstandard.mcmyCAD.Traduction("Dependencies.msg46") & File.EpdmFile.GetLocalPath(File.ParentFolder.ID))
            GetBrokenDependencies(File, allFile, NewAllFile)
            Return True
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends the vault files under the folder whose extension, in any case, is one of the three
    ''' SolidWorks types enabled by the Check properties; other files are ignored.
    ''' </summary>
    Public Sub CreateFileList(iedmfolder As IEdmFolder5, ByRef clFileList As List(Of FileAndParent))
        Try
            ' Lets the form repaint and handle a stop request between folders during long
            ' listings.
            System.Windows.Forms.Application.DoEvents()

            UpdateLabelForm(iedmfolder.LocalPath)
            'Init pos for all file
            Dim iedmposFile As IEdmPos5 = iedmfolder.GetFirstFilePosition
            While Not iedmposFile.IsNull
                ' Stop process
                If StopProcess = True Then Return
                Dim iedmPropertyFile As IEdmFile5 = iedmfolder.GetNextFile(iedmposFile)

                Select Case IO.Path.GetExtension(iedmPropertyFile.Name).ToUpper
                    Case ".SLDPRT"
                        If CheckPart = True Then clFileList.Add(New FileAndParent(iedmPropertyFile, iedmfolder))
                    Case ".SLDASM"
                        If CheckAssembly = True Then clFileList.Add(New FileAndParent(iedmPropertyFile, iedmfolder))
                    Case ".SLDDRW"
                        If CheckDrawing = True Then clFileList.Add(New FileAndParent(iedmPropertyFile, iedmfolder))
                End Select
            End While

            ' Subfolders are visited depth-first after the folder's own files, so the list holds
            ' each folder's files before those of its subfolders.
            If Recursivity Then
                ' Next folder
                Dim iedmposFolder As IEdmPos5 = iedmfolder.GetFirstSubFolderPosition
                'Init pos folder
                While Not iedmposFolder.IsNull
                    Dim iedmPropertyFolder As IEdmFolder5 = iedmfolder.GetNextSubFolder(iedmposFolder)
                    ' Next folder
                    CreateFileList(iedmPropertyFolder, clFileList)
                End While
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Compare Solidworks dependencies with EPDM Dep
    ''' </summary>
    ''' <param name="File"></param>
    ''' <param name="allFile"></param>
    ''' <returns></returns>
    Public Function GetBrokenDependencies(File As FileAndParent, allFile As List(Of FileAndParent), allNewFile As List(Of FileAndParent)) As Boolean
        Try
            Dim filePath As String = File.EpdmFile.GetLocalPath(File.ParentFolder.ID)

            Dim arr As Array = myCADSolidWorks.mcSolidWorks.GetAllDocumentDependencies(g_swApp, filePath)

            Dim refsList = New List(Of IEdmReference9)

            Dim oRefTree As IEdmReference9
            Dim oRefPos As IEdmPos5
            Dim refPath As String = ""
            Dim lstVaultRefs = New List(Of IEdmReference9)
            Try
                ' The vault's own reference tree gives the children the vault already knows; if
                ' reading it fails the list stays empty, and every reference is then searched for.
                oRefTree = File.EpdmFile.GetReferenceTree(File.ParentFolder.ID)
                oRefPos = CObj(oRefTree).GetFirstChildPosition4(refPath, True, False, True, EdmRefFlags.EdmRef_File, "", 0)

                While Not oRefPos.IsNull
                    lstVaultRefs.Add(oRefTree.GetNextChild(oRefPos))
                    System.Windows.Forms.Application.DoEvents()
                    If StopProcess = True Then Return False
                End While
            Catch ex As Exception
            End Try

            'Modif the file
            If arr IsNot Nothing Then
                Dim oSearch As IEdmSearch7

                Try
                    ' One search object is reused for all references and cleared before each
                    ' query; if it cannot be created, the file is abandoned with False.
                    oSearch = edmVault.CreateSearch()
                Catch ex As Exception
                    myCADstandard.myCAD_WriteInLog(vbTab & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg69") & ex.Message)
                    Return False
                End Try
                If oSearch Is Nothing Then
                    myCADstandard.myCAD_WriteInLog(vbTab & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg69"))
                    Return False
                End If

                For Each stReference As String In arr
                    Try
                        Dim stRefCorresponding As String
                        ' Blocking virtual Part
                        If stReference.ToLower.Contains("\VC~~\".ToLower) Then
                            myCADstandard.myCAD_WriteInLog(filePath & " virtual referency no modify" & stReference)
                            Continue For
                        End If

                        ' definer le bon reference
                        If UseCorrespondingFile = True Then
                            ' With the name table, the expected child name is the mapped name when
                            ' a row exists; otherwise the reference's own lowercased file name is
                            ' used.
                            stRefCorresponding = GetCorrespondingName(IO.Path.GetFileName(stReference).ToLower)
                            If stRefCorresponding = "" Then
                                myCADstandard.myCAD_WriteInLog(vbTab & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg69-1"))
                                stRefCorresponding = IO.Path.GetFileName(stReference).ToLower
                            End If
                        Else
                            stRefCorresponding = IO.Path.GetFileName(stReference).ToLower
                        End If

                        ' Check if the reference already exist
                        If lstVaultRefs.Find(Function(m1) m1.Name.ToLower = stRefCorresponding.ToLower) Is Nothing Then
                            ' Search the reference into the vault
                            Dim stFoundPath As String = ""
                            If oSearch IsNot Nothing Then
                                oSearch.Clear()
                                oSearch.SetToken(EdmSearchToken.Edmstok_Recursive, True)
                                oSearch.SetToken(EdmSearchToken.Edmstok_Name, stRefCorresponding)
                                oSearch.SetToken(EdmSearchToken.Edmstok_FindFolders, False)
                                Dim oResult As IEdmSearchResult5 = oSearch.GetFirstResult()
                                While oResult IsNot Nothing
                                    ' Search hits are kept only when the whole file name matches,
                                    ' ignoring case; every such path is joined with "|", so
                                    ' duplicates in several folders are all kept.
                                    If stRefCorresponding.ToLower = IO.Path.GetFileName(oResult.Path).ToLower Then
                                        If stFoundPath = "" Then
                                            stFoundPath = oResult.Path
                                        Else
                                            stFoundPath = stFoundPath & "|" & oResult.Path
                                        End If
                                    End If
                                    oResult = oSearch.GetNextResult()
                                End While
                            End If
                            ' Nothing found leaves stFoundPath empty, which differs from the
                            ' reference and is still recorded; ChangeFileReferencesAuto treats an
                            ' empty second value as no solution.
                            If stReference.ToLower <> stFoundPath.ToLower Then
                                File.lstRefOutOfePDM.Add(New String() {stReference, stFoundPath})
                            End If
                            If AddChildRerencesToProcess Then
                                ' Several candidates are narrowed to the one sharing the most
                                ' trailing folders with the reference, or to an empty string,
                                ' which means nothing is queued.
                                If stFoundPath.Contains("|") Then stFoundPath = AnalyseAllValue(stFoundPath, stReference, True)
                                Try
                                    If Not String.IsNullOrEmpty(stFoundPath) Then
                                        Dim pParentFolder As IEdmFolder5 = Nothing
                                        Dim pfile As IEdmFile5 = edmVault.GetFileFromPath(stFoundPath, pParentFolder)
                                        If pfile IsNot Nothing Then
                                            ' Files are identified by vault ID, so a file reached
                                            ' through two references or already listed is added
                                            ' only once.
                                            If allFile.Exists(Function(m) m.EpdmFile.ID = pfile.ID) = False AndAlso
                                            allNewFile.Exists(Function(m) m.EpdmFile.ID = pfile.ID) = False Then
                                                allNewFile.Add(New FileAndParent(pfile, pParentFolder))
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        Else
                            ' When the vault already knows the child, the reference path itself is
                            ' resolved in the vault; a path outside the vault or a failed lookup
                            ' silently queues nothing.
                            If AddChildRerencesToProcess Then
                                Try
                                    If Not String.IsNullOrEmpty(stReference) Then
                                        Dim pParentFolder As IEdmFolder5 = Nothing
                                        Dim pfile As IEdmFile5 = edmVault.GetFileFromPath(stReference, pParentFolder)
                                        If pfile IsNot Nothing Then
                                            If allFile.Exists(Function(m) m.EpdmFile.ID = pfile.ID) = False AndAlso
                                        allNewFile.Exists(Function(m) m.EpdmFile.ID = pfile.ID) = False Then
                                                allNewFile.Add(New FileAndParent(pfile, pParentFolder))
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        ' An error in one reference is logged and the loop moves to the next one,
                        ' but a stop request ends the whole file with False.
                        If StopProcess = True Then Return False
                    Catch ex As Exception
                        myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    End Try
                Next
                oSearch = Nothing
            End If
            Return True
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Return the corresponding name with csv file
    ''' </summary>
    ''' <param name="stName">Actual name to replace</param>
    ''' <returns></returns>
    Public Function GetCorrespondingName(stName As String) As String
        ' Maps a file name through the CSV table, ignoring case, and returns "" when no row has a
        ' non-empty second column. Without extension mode "Axe.sldprt" is looked up as "axe" and a
        ' row "axe;shaft" returns "shaft.sldprt"; with extension mode the full name is looked up
        ' and column 1 is returned as written.
        Dim stActualName As String = stName
        Dim stextension As String = IO.Path.GetExtension(stActualName)
        If UseCorrespondingExtension = False Then stActualName = IO.Path.GetFileNameWithoutExtension(stActualName)

        Dim txt As List(Of String) = ListCorresponding.Find(Function(m) m.First.ToLower = stActualName.ToLower)

        If txt IsNot Nothing AndAlso txt.Count > 1 AndAlso String.IsNullOrEmpty(txt(1)) = False Then
            If UseCorrespondingExtension = True Then
                Return txt(1)
            Else
                Return txt(1) & stextension
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Change all broken reference that actually exist into EPDM.
    ''' </summary>
    ''' <param name="edmDocument">Document path</param>
    ''' <returns></returns>
    Public Function ChangeFileReferencesAuto(edmDocument As FileAndParent, ByRef stLogReferencedChanged As String, CheckInAnalyseMultiAuto As Boolean) As Boolean
        '--------------------
        Dim stFilePath As String = edmDocument.EpdmFile.GetLocalPath(edmDocument.ParentFolder.ID)
        Dim stFileName As String
        Dim stReferenceLower As String
        Try
            Dim stNewFileName As String
            ' A file with nothing recorded gets a green note and counts as success without
            ' SolidWorks being asked for its dependencies.
            If edmDocument.lstRefOutOfePDM.Count = 0 Then stLogReferencedChanged &= "             <FONT COLOR=" & Chr(34) & "green" & Chr(34) & ">" & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg65-1") & "</FONT><BR>" : Return True

            Dim arr As Array = myCADSolidWorks.mcSolidWorks.GetAllDocumentDependencies(g_swApp, stFilePath)
            'modify the file
            If arr IsNot Nothing Then
                For Each stReference As String In arr
                    If StopProcess Then Return False
                    System.Windows.Forms.Application.DoEvents()
                    For Each external As String() In edmDocument.lstRefOutOfePDM
                        If StopProcess Then Return False
                        System.Windows.Forms.Application.DoEvents()
                        ' The virtual check sits inside the loop over recorded pairs, so a virtual
                        ' reference adds its note once for each recorded pair.
                        If stReference.ToLower.Contains("\VC~~\".ToLower) Then
                            stLogReferencedChanged &= "<BR><BR>-" & stReference & "<BR><FONT COLOR=" & Chr(34) & "green" & Chr(34) & ">" & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg20-4") & "</FONT>" & myCADstandard.myCAD_WriteInLog(stFilePath & " virtual referency no modify" & stReference)
                        Else
                            stFileName = external(0).ToLower
                            stReferenceLower = stReference.ToLower
                            ' The stored first value is the complete reference path, so matching
                            ' and replacement work on the whole lowercased path.
                            If InStr(stReferenceLower, stFileName, CompareMethod.Text) > 0 Then
                                ' Pas de solution
                                If external(1) = "" Then
                                    stLogReferencedChanged &= "-" & stReference & "<FONT COLOR=" & Chr(34) & "red" & Chr(34) & ">" & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg65") & "</FONT><BR>"
                                Else
                                    ' Recupere une reference
                                    Dim stNewRef As String = AnalyseAllValue(external(1), stReferenceLower, CheckInAnalyseMultiAuto)

                                    If stNewRef = "" Then
                                        If CheckInAnalyseMultiAuto Then
                                            stLogReferencedChanged &= "<BR>-" & stReference & "<FONT COLOR=" & Chr(34) & "red" & Chr(34) & "><BR> -> " & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg62") & "<BR>" & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg62-2a") & "</FONT><BR>" & external(1).Replace("|", "<BR>") & "<BR>"
                                        Else
                                            stLogReferencedChanged &= "<BR>-" & stReference & "<FONT COLOR=" & Chr(34) & "red" & Chr(34) & "><BR>" & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg62") & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg62-2") & "</FONT><BR>" & external(1).Replace("|", "<BR>") & "<BR>"
                                        End If
                                    Else
                                        If external(1).Contains("|") Then stLogReferencedChanged &= "<BR>-" & stReference & "<FONT COLOR=" & Chr(34) & "red" & Chr(34) & "><BR> -> " & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg62") & "<BR></FONT><BR>" & external(1).Replace("|", "<BR>") & "<FONT COLOR=" & Chr(34) & "green" & Chr(34) & "><BR>" & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg62-1") & "</FONT><BR>" & stNewRef & "<BR>"
                                        ' Because the whole reference equals the stored path, the
                                        ' new name is simply the chosen candidate:
                                        ' "d:\local\axe.sldprt" becomes "C:\Vault\P1\Axe.sldprt".
                                        stNewFileName = Replace(stReferenceLower, stFileName, stNewRef)
                                        stLogReferencedChanged &= "<BR><BR>-" & stReference & "<BR><FONT COLOR=" & Chr(34) & "green" & Chr(34) & ">" & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg20-3") & "</FONT><BR>" & stNewFileName & "<BR>"
                                        g_swApp.ReplaceReferencedDocument(stFilePath, stReference, stNewFileName)
                                    End If
                                End If
                                ' Once a reference matches a recorded pair, the other pairs are
                                ' skipped and the next reference is taken.
                                Exit For
                            End If
                        End If
                    Next
                Next
            Else
                ' Assignment here replaces any text the caller passed in rather than appending to
                ' it.
                stLogReferencedChanged = "             " & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg26") & "<BR>"
            End If
            Return True
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Chooses one path from a "|"-joined list: a single entry is returned as is, so an empty input
    ''' returns "", while several entries are resolved only when blCheckAll is True. Any exception,
    ''' including one from GetFirstLevelPath, gives "".
    ''' </summary>
    Public Function AnalyseAllValue(stfile As String, stRef As String, blCheckAll As Boolean) As String
        Try
            Dim paths = stfile.Split(New Char() {"|"})
            If paths.Length = 1 Then  ' une source propose
                Return paths(0)
            Else
                If blCheckAll Then
                    Return GetFirstLevelPath(paths, stRef)
                Else
                    Return ""
                End If
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Scores each candidate by walking both paths backwards from the file name and counting
    ''' matching folder segments, then returns the single best candidate or "" on a tie that cannot
    ''' be broken.
    ''' </summary>
    Private Function GetFirstLevelPath(stPath() As String, stfile As String) As String
        ' determiner le responsable: celui dont les premiers elements commun sont proche
        Dim dico As New Dictionary(Of String, Integer) ' clé: path; Valeur: nombre de level commun
        For Each stValue As String In stPath
            Dim lIdx As Integer = -1
            Dim stElement() As String = stfile.Split(New Char() {"\"})
            Dim stRef As List(Of String) = stValue.Split(New Char() {"\"}).Reverse.ToList

            Dim lRefIdx As Integer = 0
            For Each tbfElement As String In stElement.Reverse
                ' Cas particulier
                If UseCorrespondingFile = True AndAlso lRefIdx = 0 Then
                    lRefIdx += 1
                    Continue For
                End If

                ' The candidate's first segment, usually the drive or share root, is never
                ' compared, so two paths differing only by drive can still match fully.
                If stRef.Count = lRefIdx + 1 Then Exit For
                If tbfElement.ToLower <> stRef(lRefIdx).ToLower Then Exit For
                ' lIdx starts at -1, so a candidate scores the number of matching segments minus
                ' one. For example "C:\A\Proj\Sub\Axe.sldprt" against
                ' "C:\Vault\Proj\Sub\Axe.sldprt" matches Axe.sldprt, Sub and Proj, then stops at
                ' A, giving 2.
                lIdx += 1
                lRefIdx += 1
            Next
            ' Candidates with no matching segment are dropped; a path listed twice makes Add
            ' throw.
            If lIdx >= 0 Then
                dico.Add(stValue, lIdx)
            End If
        Next

        ' Analyse correspondance
        If dico.Count = 0 Then
            Return ""
        Else
            Dim tbLevel = dico.Where(Function(m) m.Value = dico.Values.Max)
            If tbLevel.Count = 1 Then
                Return tbLevel.ToList(0).Key
            Else
                ' more than 1 result
                ' Ne premiere proposition dont le fichier n'est pas lock sur le serveur epdm
                ' choisir le premier fichier disponible
                Dim dicoFile As New Dictionary(Of String, Integer)
                ' Ties are broken by dropping candidates that are locked and still at version 1; a
                ' candidate whose vault lookup throws is kept.
                For Each fullPath As KeyValuePair(Of String, Integer) In tbLevel.ToList
                    Try
                        Dim oParentFolder As IEdmFolder5 = Nothing
                        Dim nodeEpdm As IEdmFile5 = edmVault.GetFileFromPath(fullPath.Key, oParentFolder)
                        If nodeEpdm.IsLocked AndAlso nodeEpdm.CurrentVersion = 1 Then Continue For
                        nodeEpdm = Nothing
                    Catch ex As Exception
                    End Try
                    dicoFile.Add(fullPath.Key, fullPath.Value)
                Next
                ' More than one survivor, or none, gives "", and the reference is reported as
                ' unresolved.
                If dicoFile.Count = 1 Then
                    Return dicoFile.ToList(0).Key
                Else
                    Return ""
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Exits the SolidWorks session and clears the reference; every method that reads dependencies
    ''' or replaces references needs it, so this call must come after all other work.
    ''' </summary>
    Friend Sub closeSW()
        Try
            If g_swApp IsNot Nothing Then
                g_swApp.ExitApp()
                g_swApp = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace

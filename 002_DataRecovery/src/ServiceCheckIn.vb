' Gathers locked files from the configured vault folders, optionally one search per extension, and
' sorts them by entype. When dependency analysis is enabled, it repairs SolidWorks references on
' files locked by the connected user on this computer, then checks each file in and records an OK
' or KO line in the two report groups. Callers set those report groups before ArchiveFolderEpdm,
' since ChedkInFiles adds to them. StopProcess is set by _StopProcess or by the clShared time
' limit, and it is polled between folders and files. In auto mode, LstFilesAnalyseDependencies
' lets a stopped run skip files it has already analysed.
Imports System.IO
Imports myPDMStandard2013.myPDMReport
Imports myPDMStandard2013.ucCheckinOptions
Imports myPDMStandard2013.DataRecovery

Imports DataRecovery.Talsaro.EPDM.DataRecovery

Imports EPDM.Interop.epdm

Class ServiceCheckIn

    Private _iedmGlobalVault As IEdmVault10
    Private _myCADstandard As myPDMStandard2013.Standard
    Private _oform As frmDataRecovery

    ''' <summary>
    ''' Created on the first SolidWorks file that ProcessDependencies meets, then reused for the
    ''' rest of this instance.
    ''' </summary>
    Dim oServiceDependencies As ServiceDependencies

    ''' <summary>
    ''' Checked after each folder and file, so a stop request ends the run after the current item,
    ''' not during it.
    ''' </summary>
    Dim StopProcess As Boolean
    Public Property myReportOk_Checkin As MyReportGroup
    Public Property myReportError_Checkin As MyReportGroup
    Public Property OptionsCheckin As New SettingCheckIn
    ''' <summary>
    ''' Number of files found, taken before the free-licence cap of 50 is applied in the loops.
    ''' </summary>
    Public Property CheckinFileCount As Integer
    ''' <summary>
    ''' When True, an empty search raises no message box, and files already keyed in
    ''' LstFilesAnalyseDependencies are skipped in the dependency pass.
    ''' </summary>
    Dim AutoMode As Boolean

    Dim stUserConnect As String

    ''' <summary>
    ''' StopDefined gates every call to clShared.CheckCloseAuto; TimeToStop is an "HH:mm" string
    ''' read by that call.
    ''' </summary>
    Dim StopDefined As Boolean
    Dim TimeToStop As String
    Dim TimeToProcess As DataRecoveryConfigData.enTimeProcess
    Dim Watch As Stopwatch

    Dim _SWVersion As String

    Public Sub New(myCADstandard As myPDMStandard2013.Standard, oform As frmDataRecovery,
                   iedmGlobalVault As IEdmVault10,
                   _StopDefined As Boolean, _Watch As Stopwatch, SWVersion As String,
                   Optional _TimeToStop As String = "", Optional _TimeToProcess As DataRecoveryConfigData.enTimeProcess = Nothing)

        _myCADstandard = myCADstandard
        _oform = oform
        _iedmGlobalVault = iedmGlobalVault

        StopDefined = _StopDefined
        TimeToStop = _TimeToStop
        Watch = _Watch
        TimeToProcess = _TimeToProcess
        _SWVersion = SWVersion

        Dim user As IEdmUser5
        ' The lower-cased user name is compared with each file's lock owner in
        ' ProcessDependenciesAllFile.
        user = CType(iedmGlobalVault, IEdmUserMgr7).GetLoggedInUser
        stUserConnect = user.Name.ToLower
    End Sub

    ''' <summary>
    ''' Returns True once the check-in pass ends, even if it stopped part-way. It returns False when
    ''' nothing is found in manual mode, and the default False when stopped during collection or on
    ''' an exception.
    ''' </summary>
    Public Function ArchiveFolderEpdm(_AutoMode As Boolean) As Boolean

        Try

            Dim LstFilesToArchive As New List(Of FileAndParent)

            AutoMode = _AutoMode

            _oform.lblTraitement.Text = _myCADstandard.mcmyCAD.Traduction2("msg073-1") 'Récupération des fichiers 
            _oform.lblTraitement.Refresh()

            For Each FolderID As Integer In OptionsCheckin.LstArchiveFoldersID
                ' DoEvents lets the form's stop action run between folder searches.
                Application.DoEvents()

                Dim oFolder As IEdmFolder5 = _iedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, FolderID)
                GetAllFilesToArchive(oFolder, LstFilesToArchive)

                If StopProcess Then Exit Function
            Next

            ' In auto mode an empty list goes on and returns True with nothing checked in.
            If LstFilesToArchive.Count = 0 And AutoMode = False Then
                _myCADstandard.myCAD_WriteInLog(vbTab & _myCADstandard.mcmyCAD.Traduction2("msg074"))
                MessageBox.Show(_myCADstandard.mcmyCAD.Traduction2("msg074"), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return False
            End If

            CheckinFileCount = LstFilesToArchive.Count
            ' OrderBy is a stable sort, so files of the same entype keep their search order.
            LstFilesToArchive = LstFilesToArchive.OrderBy(Function(x) x.entype).ToList

            If OptionsCheckin.AnalyseDependencies Then

                _oform.lblTraitement.Refresh()
                ProcessDependenciesAllFile(LstFilesToArchive)

            End If


            _oform.lblTraitement.Text = _myCADstandard.mcmyCAD.Traduction2("msg072") 'Récupération des fichiers 
            _oform.lblTraitement.Refresh()

            ChedkInFiles(LstFilesToArchive)

            ' The progress keys are cleared and saved only after an unstopped run, so a stopped
            ' run keeps them for its resume.
            If StopProcess = False Then
                If IsNothing(OptionsCheckin.LstFilesAnalyseDependencies) = False Then
                    OptionsCheckin.LstFilesAnalyseDependencies.Clear()
                    frmDataRecovery.SaveProgressCheckIn(False)
                End If
            End If

            Return True

        Catch ex As Exception
            _myCADstandard.myCAD_WriteInLog("Error in ArchiveFolderEpdm")
            _myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Function

    ''' <summary>
    ''' Appends into oFile. Example: "SLDPRT;sldprt;pdf;" runs two searches, SLDPRT and pdf. With
    ''' CheckExtension on and ListExtension Nothing, nothing is added for this folder.
    ''' </summary>
    Private Function GetAllFilesToArchive(folder As IEdmFolder5, oFile As List(Of FileAndParent)) As Boolean

        Try

            If OptionsCheckin.CheckExtension = True Then
                If IsNothing(OptionsCheckin.ListExtension) = False Then

                    ' Each distinct, non-empty entry runs its own search. Empty entries, as
                    ' from a trailing ";", and repeated extensions are dropped. A list with no
                    ' entry at all runs one search without an extension token.
                    Dim LstExtension() As String = OptionsCheckin.ListExtension.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).Distinct(StringComparer.OrdinalIgnoreCase).ToArray()
                    If LstExtension.Length = 0 Then LstExtension = {""}

                    For Each _Extension As String In LstExtension
                        GetAllFilesbyExtension(folder, oFile, _Extension)
                    Next

                End If
            Else
                GetAllFilesbyExtension(folder, oFile)
            End If
 
        Catch ex As Exception
            _myCADstandard.myCAD_WriteInLog("Error in GetAllFilesToArchive")
            _myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Function

    ''' <summary>
    ''' Lists only locked files, recursively under the folder. The name token uses % as wildcard, so
    ''' "pdf" matches "%.pdf".
    ''' </summary>
    Private Function GetAllFilesbyExtension(folder As IEdmFolder5, oFile As List(Of FileAndParent), Optional stExtension As String = "") As Boolean

        Try
            Dim search As IEdmSearch6
            search = _iedmGlobalVault.CreateSearch
            search.StartFolderID = folder.ID
            search.FindLockedFiles = True
            search.FindUnlockedFiles = False
            search.FindFolders = False
            search.Recursive = True

            If OptionsCheckin.CheckExtension Then
                If stExtension <> "" Then
                    search.SetToken(EdmSearchToken.Edmstok_Name, "%." & stExtension)
                End If
            End If

            Dim res As IEdmSearchResult5 = Nothing

            res = search.GetFirstResult
            Dim Count As Integer

            While Not res Is Nothing

                Try

                    Dim epdmefil As IEdmFile5 = _iedmGlobalVault.GetObject(EdmObjectType.EdmObject_File, res.ID)
                    Dim Folderepdm As IEdmFolder5 = _iedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, res.ParentFolderID)

                    If Not epdmefil Is Nothing AndAlso Not Folderepdm Is Nothing Then
                        oFile.Add(New FileAndParent(epdmefil, Folderepdm))
                    End If

                Catch ex As Exception
                    ' A result that cannot be resolved is logged and skipped; the search goes on
                    ' with the next result.
                    _myCADstandard.myCAD_WriteInLog(ex.Message & " ->> FileID: " & res.ID & " ->> FolderID: " & res.ParentFolderID)
                End Try

                res = search.GetNextResult
                ' Count is checked before its increment, so the first refresh comes at the 41st
                ' result and then every 40.
                If Count = 40 Then
                    Count = 0
                    _oform.swfProgress.Refresh()
                End If
                Count += 1

            End While

        Catch ex As Exception
            _myCADstandard.myCAD_WriteInLog("Error in GetAllFilesToArchive")
            _myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Function

    ''' <summary>
    ''' LgCount includes skipped files, so under the free licence the pass ends after 50 positions,
    ''' done or skipped.
    ''' </summary>
    Sub ProcessDependenciesAllFile(oFiles As List(Of FileAndParent))
        Try

            Dim LgCount As Integer = 1
            Dim LgTot As Integer = oFiles.Count

            If IsNothing(OptionsCheckin.LstFilesAnalyseDependencies) Then
                OptionsCheckin.LstFilesAnalyseDependencies = New List(Of String)
            End If

            For Each oFile In oFiles

                If myPDMStandard2013.Standard.IsFreeLicence AndAlso LgCount > 50 Then Exit Sub

                ' The key joins the two IDs as digits, e.g. file 12 in folder 345 gives "12345".
                Dim stKey As String = CStr(oFile.EpdmFile.ID) & CStr(oFile.ParentFolder.ID)

                If AutoMode AndAlso OptionsCheckin.LstFilesAnalyseDependencies.Contains(stKey) Then
                    LgCount += 1
                    Continue For
                End If

                'Check if exist a dateTime to stop process
                If StopDefined Then
                    ' On timeout, progress is saved with True and the check below exits before
                    ' this file, so its key is not added.
                    If clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch) Then
                        frmDataRecovery.ProcessStoped = True
                        StopProcess = True
                        frmDataRecovery.SaveProgressCheckIn(True)
                        _myCADstandard.myCAD_WriteInLog(_myCADstandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                    End If
                End If


                Application.DoEvents()
                If StopProcess Then Exit Sub

                oFile.EpdmFile.GetLocalPath(oFile.ParentFolder.ID)

                _oform.lblTraitement.Text = _myCADstandard.mcmyCAD.Traduction2("msg096-1", CStr(LgCount), CStr(LgTot)) & "   (" & oFile.EpdmFile.Name & ")" 'Traitement file ({0} / {1}
                _oform.lblTraitement.Refresh()
                _oform.swfProgress.Refresh()

                Try
                    ' Analyses only files locked by the connected user on this computer; names are
                    ' compared in lower case.
                    If oFile.EpdmFile.IsLocked = True AndAlso Not (oFile.EpdmFile.LockedByUser.Name.ToLower <> stUserConnect Or oFile.EpdmFile.LockedOnComputer.ToLower <> My.Computer.Name.ToLower) Then
                        ProcessDependencies(oFile)
                    End If
                Catch ex As System.Runtime.InteropServices.COMException

                End Try

                LgCount += 1

                ' The key is recorded even when the file was not analysed or a COM error was
                ' swallowed, so a resumed auto run skips it.
                OptionsCheckin.LstFilesAnalyseDependencies.Add(stKey)

                oFile = Nothing

            Next
        Catch ex As Exception
            _myCADstandard.myCAD_WriteInLog("Error in Checkin")
            _myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Sub ChedkInFiles(oFiles As List(Of FileAndParent))
        Dim stPathFile As String
        Try

            Dim LgCount As Integer = 1

            ' One check-in service is built per pass with the options, vault and language.
            Dim clServiceCheckIn = New myPDMStandard2013.clServiceCheckIn(OptionsCheckin, _iedmGlobalVault, _myCADstandard.iLanguage)

            Dim LgErr As Integer = 0
            Dim LgTot As Integer = oFiles.Count
            For Each oFile In oFiles

                Application.DoEvents()
                ' The cap is checked before any work, so the 51st file ends the loop.
                If myPDMStandard2013.Standard.IsFreeLicence AndAlso LgCount > 50 Then Exit Sub

                'Check if exist a dateTime to stop process
                If StopDefined Then
                    If clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch) Then
                        frmDataRecovery.ProcessStoped = True
                        StopProcess = True
                        frmDataRecovery.SaveProgressCheckIn(True)
                        _myCADstandard.myCAD_WriteInLog(_myCADstandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                    End If
                End If

                If StopProcess Then Exit Sub

                ' The path is read before check-in so the report line shows the local file path.
                stPathFile = oFile.EpdmFile.GetLocalPath(oFile.ParentFolder.ID)

                _oform.lblTraitement.Text = _myCADstandard.mcmyCAD.Traduction2("msg096", CStr(LgCount), CStr(LgTot)) & "   (" & oFile.EpdmFile.Name & ")" 'Traitement file ({0} / {1}
                _oform.lblTraitement.Refresh()
                _oform.swfProgress.Refresh()

                Dim stError As String = String.Empty
                If clServiceCheckIn.CheckInFile(oFile.EpdmFile, stError) Then
                    ' Each report line carries the dependency text from ProcessDependencies
                    ' followed by the check-in error text.
                    myReportOk_Checkin.AddItem(stPathFile, "OK", oFile.stReportDependencies & stError, 0, 0)
                Else
                    myReportError_Checkin.AddItem(stPathFile, "KO", "-" & oFile.stReportDependencies & stError, 0, 0)
                    LgErr += 1
                End If

                LgCount += 1

                oFile = Nothing

            Next
        Catch ex As Exception
            _myCADstandard.myCAD_WriteInLog("Error in Checkin")
            _myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Extensions are compared in upper case. Files that are not .SLDPRT, .SLDASM or .SLDDRW return
    ''' True at once and leave stReportDependencies as it was.
    ''' </summary>
    Private Function ProcessDependencies(oFile As FileAndParent) As Boolean
        Dim stReport As String
        Try

            Select Case Path.GetExtension(oFile.EpdmFile.Name).ToUpper
                Case ".SLDPRT", ".SLDASM", ".SLDDRW"
                    stReport = "-" & _myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swfcbCheckInAnalyse.Text") & "<BR>"
                Case Else
                    stReport = "-" & _myCADstandard.mcmyCAD.Traduction2("msg170") & "<BR>"
                    Return True
            End Select

            'Analyse Dependencies 
            If oServiceDependencies Is Nothing Then
                oServiceDependencies = New ServiceDependencies(_myCADstandard, _iedmGlobalVault, Nothing, _SWVersion)
            End If

            ' Broken references are gathered before the automatic reference change runs on the
            ' same file.
            oServiceDependencies.GetBrokenDependencies(oFile, Nothing, Nothing)
            oServiceDependencies.ChangeFileReferencesAuto(oFile, stReport, OptionsCheckin.CheckInAnalyseMultiAuto)

        Catch ex As Exception
            ' On error the header text is replaced by the exception message, indented by 13
            ' spaces.
            stReport = Space(13) & ex.Message
        End Try

        ' Report fragments are joined with <BR> line breaks.
        stReport &= "<BR>"
        oFile.stReportDependencies = stReport

    End Function

    ''' <summary>
    ''' Only sets the flag; the loops save progress and exit at their next check.
    ''' </summary>
    Public Sub _StopProcess()
        StopProcess = True
    End Sub

End Class

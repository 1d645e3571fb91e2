' Runs a one-shot vault maintenance job for this machine when the form is first shown, using the
' EPDM interop API. swffCacheRefresh_Shown logs into the vault from settings stored next to the
' executable, loads the task options and calls CacheRefreshWork. That method picks the first
' configured computer entry whose names match this machine and runs five steps in a fixed order:
' two check-in passes by lock owner, clearing the local cache, a batch get of listed folders, and
' destroying deleted items. Each step adds rows to its own report group and raises ByRef counters,
' which are then written to an HTML report. All steps share myPDMStandard for logging and
' translated messages, rtOptions for configuration, and the form's status label and progress bar.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools

Imports myPDMStandard2013.myPDMReport


Imports System.IO

Imports System.Windows.Forms

''' <summary>
''' All work runs on the UI thread from the Shown event. The steps call Application.DoEvents and
''' Refresh so that the status label and progress bar keep repainting during long vault calls.
''' </summary>
Public Class swffCacheRefresh

    ''' <summary>
    ''' Created in swffCacheRefresh_Shown, first without a language and then again with
    ''' General_Language once the options are loaded. The steps use it for the log file and for
    ''' Traduction2 message lookups.
    ''' </summary>
    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Loaded from the vault in swffCacheRefresh_Shown and must be set before CacheRefreshWork
    ''' runs. It supplies the computer list, the per-user passwords, the report and log paths, and
    ''' the ConnectAuto switch read by CheckinByUser.
    ''' </summary>
    Private rtOptions As myPDMtools_SaveLoadOptions(Of TaskConfigData)

    ''' <summary>
    ''' Rebuilt on each CacheRefreshWork call. Its groups are passed ByRef into the step methods,
    ''' which append rows to them.
    ''' </summary>
    Private myPDMReport As myPDMStandard2013.myPDMReport.MyReport


    ''' <summary>
    ''' Each step gets its own report group and counter ByRef, so increments made inside a step are
    ''' visible here when the general totals are written. The two CheckinByUser passes each get a
    ''' separate pair of success and error counters.
    ''' </summary>
    Private Sub CacheRefreshWork(ByVal edmVault As EdmVault5, ByVal sComment As String)
        Dim lstComputer As List(Of TaskConfigData.TaskComputer)
        Dim blResultBool As Boolean
        Dim path As String
        Dim myPDMReportGroupUnLock As MyReportGroup
        Dim myPDMReportGroupLock As MyReportGroup
        Dim myPDMReportGroupClearCache As MyReportGroup
        Dim myPDMReportGroupGetVersion As MyReportGroup
        Dim myPDMReportGroupDestroyFiles As MyReportGroup
        Dim myPDMReportGeneral As MyReportGeneral

        ' Entries are tested in list order, so when several entries match this machine only the
        ' first one is processed.
        lstComputer = rtOptions.Configuration.CacheRefresh_ListComputer

        ' The report is built with an empty path here; the real file name is passed to
        ' CreateReport at the end.
        path = ""

        myPDMReport = New MyReport("VELNONOR2014", "CacheRefresh", myPDMStandard.oLogFile, path, myPDMStandard.iLanguage)
        myPDMReportGeneral = myPDMReport.AddGroupGeneral()

        Dim iUnLockCount As Integer
        Dim iUnLockErrorCount As Integer
        Dim iLockCount As Integer
        Dim iLockErrorCount As Integer

        Dim iClearCacheCount As Integer
        Dim iGetVersionCount As Integer
        Dim iDestroyFilesCount As Integer

        iUnLockCount = 0
        iUnLockErrorCount = 0
        iLockCount = 0
        iLockErrorCount = 0
        iClearCacheCount = 0
        iGetVersionCount = 0
        iDestroyFilesCount = 0

        ' One group per step is created before any step runs, so every group exists in the report
        ' even when a step exits early on an empty or missing list.
        myPDMReportGroupUnLock = myPDMReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg001"))
        myPDMReportGroupLock = myPDMReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg002"))
        myPDMReportGroupClearCache = myPDMReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg003"))
        myPDMReportGroupGetVersion = myPDMReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg004"))
        myPDMReportGroupDestroyFiles = myPDMReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg054"))

        Try
            ' ToArray iterates over a copy of the list, so the loop does not depend on the
            ' configured list staying unchanged.
            For Each pcCurComputer As TaskConfigData.TaskComputer In lstComputer.ToArray
                ' ComputerName may hold several names separated by semicolons. Both the entry and
                ' the machine name are lowercased, so case never affects the match. For example,
                ' "PC01;PC02" is split into "pc01" and "pc02", and each is tested against the
                ' machine name with CheckEgalityWithJoker.
                For Each sNameComputer As String In pcCurComputer.ComputerName.ToLower.Split(";")
                    blResultBool = myPDMStandard.mcStrings.CheckEgalityWithJoker(My.Computer.Name.ToLower, sNameComputer)

                    ' The two check-in passes run before the cache and get steps. As a result,
                    ' files locked on this machine are checked in before ClearCache, GetVersion
                    ' and DestroyFiles act on the vault.
                    If blResultBool Then
                        myPDMStandard.myCAD_WriteInLog(sNameComputer & ": " & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg015"), False)

                        '101 : Désarchive par user File + Force UnLock
                        CheckinByUser(pcCurComputer, edmVault, sComment, False, myPDMReportGroupUnLock, iUnLockCount, iUnLockErrorCount)
                        ' Lets the form process messages between steps, because the whole job runs
                        ' on the UI thread.
                        Application.DoEvents()

                        '102 : Archive par user
                        CheckinByUser(pcCurComputer, edmVault, sComment, True, myPDMReportGroupLock, iLockCount, iLockErrorCount)
                        Application.DoEvents()

                        '201 : Clear Cache
                        ClearCache(pcCurComputer, edmVault, myPDMReportGroupClearCache, iClearCacheCount)
                        Application.DoEvents()

                        '202 : GetVersion + GetLatestVersion
                        GetVersion(pcCurComputer, edmVault, myPDMReportGroupGetVersion, iGetVersionCount)
                        Application.DoEvents()

                        '301 : DestroyFiles
                        DestroyFiles(pcCurComputer, edmVault, myPDMReportGroupDestroyFiles, iDestroyFilesCount)

                        ' This leaves only the inner name loop. blResultBool is still True here,
                        ' so the check below also ends the outer loop.
                        Exit For
                    End If
                Next

                If blResultBool Then
                    Exit For
                End If
            Next


            ' blResultBool keeps its default False when lstComputer is empty, so that case is
            ' logged with msg016 just like a list with no matching name.
            If blResultBool = False Then
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg016"), False)
            End If

            ' msg006 labels both error totals: one follows the unlock count and the other follows
            ' the lock count.
            myPDMReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg005"), iUnLockCount, "")
            myPDMReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg006"), iUnLockErrorCount, "")
            myPDMReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg007"), iLockCount, "")
            myPDMReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg006"), iLockErrorCount, "")
            myPDMReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg008"), iClearCacheCount, "")
            myPDMReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg009"), iGetVersionCount, "")
            myPDMReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg055"), iDestroyFilesCount, "")

            ' The file name is made of General_PathReport, the upper-case machine name, " -
            ' CacheRefresh ", the date as yyyy-MM-dd plus a space, then hour, minute and second
            ' without zero padding. At 9:05:07 the time part is "9.5.7". Two runs within the same
            ' second on one machine produce the same name.
            myPDMReport.CreateReport(rtOptions.Configuration.General_PathReport & "\" & My.Computer.Name.ToUpper & " - CacheRefresh " & Format(DateTime.Now.Date, "yyyy-MM-dd ") & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".html", Nothing)
        Catch ex As Exception
            ' The steps catch their own errors, so this handler mainly sees failures in the loop
            ' itself or while building and saving the report. In that case no report file is
            ' written.
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'CacheRefreshWork'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Queues each configured folder that exists into a single clear-local-cache utility, then
    ''' clears them all with one CommitClear call. Each queued folder gets one OK row and one count.
    ''' Nothing is committed when lstClearCache is Nothing or empty.
    ''' </summary>
    Private Sub ClearCache(ByVal tcInfoComputer As TaskConfigData.TaskComputer, ByVal Vault As EdmVault5, ByRef oLogGroup As MyReportGroup, ByRef iCount As Integer)
        Dim myCallback As CallBackClear
        Dim oClear As IEdmClearLocalCache
        Dim sRootPath As String

        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg017"), False)

        swflComment.Text = myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg018")
        ' Refresh repaints the label at once, because the UI thread stays busy until the step
        ' ends.
        swflComment.Refresh()

        Try
            sRootPath = Vault.RootFolderPath
            ' The utility only collects folders through AddFolder; nothing is cleared until
            ' CommitClear runs below.
            oClear = Vault.CreateUtility(EdmUtility.EdmUtil_ClearLocalCache)

            If tcInfoComputer.lstClearCache IsNot Nothing Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg019") & tcInfoComputer.lstClearCache.Count, False)

                ' An empty list exits before CommitClear and before the msg021 log line, so the
                ' report group stays empty.
                If tcInfoComputer.lstClearCache.Count = 0 Then
                    Exit Sub
                End If

                For Each sPath As String In tcInfoComputer.lstClearCache
                    ' An entry equal to "#" plus the vault name stands for the vault root. With a
                    ' vault named Eng, the entry "#Eng" becomes "", FolderExist_Test returns True
                    ' for it, and RootFolderPath itself is queued.
                    If "#" & Vault.Name = sPath Then
                        sPath = ""
                    End If

                    Application.DoEvents()
                    ' Entries that FolderExist_Test cannot find are logged and skipped, with no
                    ' report row and no count.
                    If FolderExist_Test(sPath, Vault) Then
                        oClear.AddFolder(sRootPath & sPath, True)
                        myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg020") & sRootPath & sPath, False)
                        oLogGroup.AddItem(sRootPath & sPath, "OK", myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg010"))
                        ' This counts folders queued, not folders actually cleared, so a later
                        ' CommitClear failure does not lower it.
                        iCount = iCount + 1
                    Else
                        myPDMStandard.myCAD_WriteInLog(vbTab & "Dossier inexistant: " & sPath, False)
                    End If
                Next

                ' The callback is built around the progress bar and passed to CommitClear, so
                ' progress during the clear is shown on the form.
                myCallback = New CallBackClear(swfpbProgressBar)

                Try
                    ' A failed commit becomes a KO row carrying Err.Description. The method still
                    ' goes on to log msg021.
                    oClear.CommitClear(myCallback)

                    oLogGroup.AddItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg011"), "OK")
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                    oLogGroup.AddItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg011"), "KO", Err.Description)
                End Try
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg021"), False)
            Else
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg022"), False)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans ClearCache")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Turns each configured folder into one selection item, hands all of them to a batch-get
    ''' utility, and fetches the files with a single GetFiles call. Like ClearCache, it leaves
    ''' before doing any vault work when lstGetLastVersion is Nothing or empty.
    ''' </summary>
    Private Sub GetVersion(ByVal tcInfoComputer As TaskConfigData.TaskComputer, ByVal Vault As EdmVault5, ByRef oLogGroup As MyReportGroup, ByRef iCount As Integer)
        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg023"), False)

        swflComment.Text = myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg024")
        swflComment.Refresh()

        ' A missing list logs msg025 and leaves. An empty list leaves after its count of 0 is
        ' logged.
        If tcInfoComputer.lstGetLastVersion Is Nothing Then
            myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg025"), False)
            Exit Sub
        Else
            myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg019") & tcInfoComputer.lstGetLastVersion.Count, False)
            If tcInfoComputer.lstGetLastVersion.Count = 0 Then
                Exit Sub
            End If
        End If

        Try
            Dim oFolder As IEdmFolder5
            Dim sRootPath As String
            Dim oBatchGet As IEdmBatchGet
            Dim oFolderGet As EdmSelItem
            Dim sFoldersGet As String()
            Dim sFoldersSelections As EdmSelItem()

            sRootPath = Vault.RootFolderPath
            sFoldersGet = tcInfoComputer.lstGetLastVersion.ToArray
            ' The selection array has one slot per configured entry. Slots for folders that are
            ' not found, or for blank entries, are never filled and stay Nothing.
            ReDim sFoldersSelections(sFoldersGet.Length - 1)
            oBatchGet = Vault.CreateUtility(EdmUtility.EdmUtil_BatchGet)

            For i As Integer = 0 To sFoldersGet.Length - 1
                oFolder = Nothing

                ' The "#" plus vault name entry maps straight to RootFolder. Unlike in ClearCache,
                ' the entry text is kept, so it passes the blank test below.
                If "#" & Vault.Name = sFoldersGet(i) Then
                    oFolder = Vault.RootFolder
                Else
                    ' Other entries are paths relative to the vault root, joined to RootFolderPath
                    ' by plain concatenation.
                    oFolder = Vault.GetFolderFromPath(sRootPath & sFoldersGet(i))
                End If

                If Not (oFolder Is Nothing) Then
                    ' Blank or whitespace-only entries get no selection, no report row and no
                    ' count.
                    If sFoldersGet(i).Trim = "" Then
                    Else
                        oFolderGet = New EdmSelItem
                        ' The item names the folder by its ID, with a document ID of 0.
                        oFolderGet.mlDocID = 0
                        oFolderGet.mlProjID = oFolder.ID
                        ' SetValue at index i keeps each selection at the same position as its
                        ' configured entry.
                        sFoldersSelections.SetValue(oFolderGet, i)

                        myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg020") & oFolder.Name, False)
                        oLogGroup.AddItem(oFolder.Name, "OK", myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg010"))
                        ' This counts folders selected, not files actually fetched.
                        iCount = iCount + 1
                    End If
                Else
                    myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg026") & sFoldersGet(i), False)
                End If
            Next

            oBatchGet.AddSelection(Vault, sFoldersSelections)
            ' CreateTree runs after all selections are added and before GetFiles, with no option
            ' flags.
            oBatchGet.CreateTree(0, EdmGetCmdFlags.Egcf_Nothing)
            ' Marquee style animates without tracking a value, because no file count is available
            ' here.
            swfpbProgressBar.Style = ProgressBarStyle.Marquee
            swfpbProgressBar.Value = 1
            Me.Refresh()

            Try
                ' The form's window handle is passed as a 32-bit integer. A failure becomes a KO
                ' row, but msg027 is still logged afterwards.
                oBatchGet.GetFiles(Me.Handle.ToInt32, Nothing)
                oLogGroup.AddItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg012"), "OK")

            Catch ex As Exception
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                oLogGroup.AddItem(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg012"), "KO", Err.Description)
            End Try

            myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg027"), False)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans GetVersion")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub


    ''' <summary>
    ''' Runs one of two passes chosen by blGetCheckout. False reads lstLockFile and checks files in,
    ''' releasing the lock; True reads lstLockFile_2 and checks them in with EdmUnlock_KeepLocked.
    ''' It first gathers, per configured user, the IDs of files locked on this machine under the
    ''' listed folders. It then logs into a fresh vault object as each lock owner in turn, so that
    ''' each file is unlocked under the session of the user who holds it.
    ''' </summary>
    Private Sub CheckinByUser(ByVal tcInfoComputer As TaskConfigData.TaskComputer, ByVal Vault As EdmVault5, ByVal sComment As String, ByVal blGetCheckout As Boolean, ByRef oLogGroup As MyReportGroup, ByRef iCount As Integer, ByRef iError As Integer)
        Dim sStartupFolder As String
        Dim sVault As String
        Dim sUser As String
        ' Settings are read from the folder that holds the executable.
        sStartupFolder = System.IO.Path.GetDirectoryName(Application.ExecutablePath)


        '1) get vault
        sVault = myPDMStandard.mcmyCAD.GetXMLSetting("Options", "Vault", "", "", "", sStartupFolder)
        ' sUser holds the decoded Vault setting, not a user name. It is passed as the vault
        ' argument to GetLoggedInWindowsUserID, LoginAuto, Login and GetLocalPath below, matching
        ' the third argument of the login in swffCacheRefresh_Shown.
        sUser = myPDMStandard.mcStandard.DecodingText(sVault, "OL")

        If blGetCheckout = False Then
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg028"), False)
        Else
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg029"), False)
        End If

        swflComment.Text = myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg030")
        swflComment.Refresh()


        ' A Nothing list for the current pass logs a message and leaves. An empty list leaves only
        ' after its count is logged further down.
        If blGetCheckout Then
            If tcInfoComputer.lstLockFile_2 Is Nothing Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg031"), False)
                Exit Sub
            End If
        Else
            If tcInfoComputer.lstLockFile Is Nothing Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg032"), False)
                Exit Sub
            End If
        End If


        If blGetCheckout = False Then
            myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg019") & tcInfoComputer.lstLockFile.Count, False)
        Else
            myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg019") & tcInfoComputer.lstLockFile_2.Count, False)
        End If

        If blGetCheckout Then
            If tcInfoComputer.lstLockFile_2.Count = 0 Then
                Exit Sub
            End If
        Else
            If tcInfoComputer.lstLockFile.Count = 0 Then
                Exit Sub
            End If
        End If

        Dim lstclFiles As New List(Of clFilesByUser)

        myPDMStandard.myCAD_WriteInLog(vbTab & "rtOptions.Configuration.CacheRefresh_lstUsers", False)

        ' One holder is made per configured user with a non-Nothing key. Locks held by users who
        ' are not in CacheRefresh_lstUsers are found but dropped, so those files are never checked
        ' in here.
        For Each prUser As KeyValuePair(Of String, String) In rtOptions.Configuration.CacheRefresh_lstUsers
            If prUser.Key IsNot Nothing Then
                Dim o As New clFilesByUser
                o.UserName = prUser.Key
                o.Password = prUser.Value

                lstclFiles.Add(o)
            End If
        Next

        myPDMStandard.myCAD_WriteInLog(vbTab & "After rtOptions.Configuration.CacheRefresh_lstUsers", False)

        Try
            Dim sRootPath As String
            Dim sFoldersGet As String()

            sRootPath = Vault.RootFolderPath
            If blGetCheckout Then
                sFoldersGet = tcInfoComputer.lstLockFile_2.ToArray
            Else
                sFoldersGet = tcInfoComputer.lstLockFile.ToArray
            End If

            myPDMStandard.myCAD_WriteInLog(vbTab & "sFoldersGet.Length - 1", False)
            ' Each folder entry has its own Try, so a failure on one entry is logged and the next
            ' entry is still searched.
            For i As Integer = 0 To sFoldersGet.Length - 1
                Try
                    Dim oSearch As IEdmSearch5
                    Dim oSearchResult As IEdmSearchResult5
                    Dim oFolder As IEdmFolder5


                    oSearchResult = Nothing
                    oSearch = Nothing
                    oFolder = Nothing

                    Application.DoEvents()

                    ' The same root rule as in the other steps: "#" plus the vault name means the
                    ' root folder, and anything else is a path relative to the root.
                    If "#" & Vault.Name = sFoldersGet(i) Then
                        oFolder = Vault.RootFolder
                    Else
                        oFolder = Vault.GetFolderFromPath(sRootPath & sFoldersGet(i))
                    End If

                    If Not (oFolder Is Nothing) Then
                        Dim blSearchExc As Boolean

                        blSearchExc = False

                        myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg033") & oFolder.Name, False)
                        Try
                            ' If CreateSearch fails, oSearch stays Nothing, which sends this
                            ' folder to the SetExtractFile tree walk.
                            oSearch = Vault.CreateSearch
                        Catch ex As Exception
                            myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg034") & ex.Message, False)
                        End Try

                        If oSearch IsNot Nothing Then
                            Try
                                ' The search starts at this folder, goes through all its
                                ' subfolders, and returns only locked files, not folders.
                                oSearch.StartFolderID = oFolder.ID
                                oSearch.FindLockedFiles = True
                                oSearch.FindUnlockedFiles = False
                                oSearch.FindFolders = False
                                oSearch.Recursive = True

                                oSearchResult = oSearch.GetFirstResult

                                If oSearchResult Is Nothing Then
                                    myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg035"), False)
                                End If

                                While oSearchResult Is Nothing = False
                                    ' Only files locked on this computer are collected. Both
                                    ' names are lowercased for this comparison, as in
                                    ' SetExtractFile.
                                    If oSearchResult.LockedOnComputer.ToLower = My.Computer.Name.ToLower Then
                                        Dim oFileByUser As clFilesByUser

                                        ' The user match here compares LockedByUserName exactly,
                                        ' including case. SetExtractFile compares lowercased names
                                        ' instead, so a user listed as "user1" matches a lock by
                                        ' "USER1" only in the fallback walk.
                                        oFileByUser = lstclFiles.Find(Function(m As clFilesByUser) m.UserName = oSearchResult.LockedByUserName)
                                        If oFileByUser IsNot Nothing Then
                                            ' UserNameID is overwritten with the lock owner's ID
                                            ' on every matching result. Later it is compared with
                                            ' the ID of the Windows-logged-in vault user to decide
                                            ' whether LoginAuto can be used.
                                            oFileByUser.UserNameID = oSearchResult.LockedByUserID
                                            oFileByUser.lstIDLocked.Add(oSearchResult.ID)
                                        End If
                                    End If

                                    oSearchResult = oSearch.GetNextResult
                                    Application.DoEvents()
                                End While
                            Catch ex As Exception
                                ' Any exception during the search sends the whole folder to the
                                ' tree walk. IDs already collected before the failure are not
                                ' added twice, because SetExtractFile checks Contains.
                                blSearchExc = True
                            End Try
                        Else
                            blSearchExc = True
                        End If

                        If blSearchExc Then
                            myPDMStandard.myCAD_WriteInLog(vbTab & "Impossible d'accéder à l'objet IEdmSearch5, boucle sur les dossiers ", False)
                            ' The walk fills lstIDLocked but never sets UserNameID. That field
                            ' keeps the value from an earlier search hit, or its default of 0.
                            SetExtractFile(oFolder, lstclFiles)
                        End If
                    Else
                        myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg026") & sFoldersGet(i), False)
                    End If
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog(vbTab & "Boucle Folder: " & ex.Message, False)
                End Try
            Next

            myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg036"), False)


            swfpbProgressBar.Style = ProgressBarStyle.Marquee
            swfpbProgressBar.Value = 1
            Me.Refresh()


            For Each oCurFile_By_User As clFilesByUser In lstclFiles
                ' Count is converted to Boolean, so any nonzero count passes. A user with 0
                ' collected IDs is skipped without any login attempt.
                If oCurFile_By_User.lstIDLocked Is Nothing = False AndAlso oCurFile_By_User.lstIDLocked.Count Then
                    myPDMStandard.myCAD_WriteInLog("CheckinFile with -> User: " & oCurFile_By_User.UserName & "  -> NbFile: " & oCurFile_By_User.lstIDLocked.Count, False)

                    Dim oFile As IEdmFile5

                    'Test de Login
                    If Vault.IsLoggedIn Then
                        Vault = Nothing
                    End If

                    Vault = New EdmVault5


                    ' The late-bound call returns the ID of the vault user logged in through
                    ' Windows. It is compared first with the lock owner's ID and then with 0, and
                    ' only the first matching Case runs. When both values are 0, the first Case
                    ' matches and LoginAuto is tried.
                    Select Case CType(Vault, Object).GetLoggedInWindowsUserID(sUser)
                        Case oCurFile_By_User.UserNameID
                            Vault.LoginAuto(sUser, 0)
                        Case 0
                            ' With no Windows login (ID 0) and CacheRefresh_ConnectAuto on, the
                            ' folder returned by GetLocalPath is opened as a process. After
                            ' Wait(5) the ID is read again, and LoginAuto is used only if it now
                            ' equals the lock owner's ID. Any exception during this attempt is
                            ' ignored.
                            If rtOptions.Configuration.CacheRefresh_ConnectAuto Then
                                Try
                                    Dim sPath As String

                                    sPath = myPDMStandard.mcPdm.GetLocalPath(sUser)
                                    If System.IO.Directory.Exists(sPath) Then
                                        Dim process As New System.Diagnostics.Process
                                        process.StartInfo.FileName = sPath
                                        process.Start()
                                        myPDMStandard.mcStandard.Wait(5)

                                        If CType(Vault, Object).GetLoggedInWindowsUserID(sUser) = oCurFile_By_User.UserNameID Then
                                            Vault.LoginAuto(sUser, 0)
                                        End If

                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                    End Select

                    ' If neither automatic route logged in, a normal login is tried with the
                    ' password stored for this user in CacheRefresh_lstUsers.
                    If Vault.IsLoggedIn = False Then
                        Try
                            Vault.Login(oCurFile_By_User.UserName, oCurFile_By_User.Password, sUser)
                        Catch ex As Exception
                            ' On failure the method logs in with the account from the executable's
                            ' settings, looks up the lock owner through IEdmUserMgr5 and sends
                            ' them msg042. It then logs the file IDs that stay locked and moves on
                            ' to the next user.
                            Dim oUser As IEdmUser5
                            Dim sUserNameDecrypt As String
                            Dim sPass As String

                            myPDMStandard.myCAD_WriteInLog("*********** Start error connexion user **************", False)
                            myPDMStandard.myCAD_WriteInLog("error connexion user: '" & oCurFile_By_User.UserName & "'", False)
                            myPDMStandard.myCAD_WriteErrInLog(ex, Err)

                            Try

                                If Vault.IsLoggedIn = False Then
                                    ' User and Password are decoded from the same settings that
                                    ' swffCacheRefresh_Shown uses for its own login.
                                    sUserNameDecrypt = myPDMStandard.mcStandard.DecodingText(myPDMStandard.mcmyCAD.GetXMLSetting("Options", "User", "nfwfB4T746sY8Adpkvh2Zg==", "", "", sStartupFolder), "OL")
                                    sPass = myPDMStandard.mcStandard.DecodingText(myPDMStandard.mcmyCAD.GetXMLSetting("Options", "Password", "", "", "", sStartupFolder), "OL")

                                    Vault.Login(sUserNameDecrypt, sPass, sUser)
                                End If
                                oUser = CType(Vault, IEdmUserMgr5).GetUser(oCurFile_By_User.UserName)
                                If oUser Is Nothing = False Then
                                    oUser.SendMsg("CacheRefresh", myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg042"))

                                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg037") & oUser.Name & "'", False)
                                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg042"), False)
                                End If
                            Catch ex2 As Exception
                                myPDMStandard.myCAD_WriteInLog("enable to notify user: '" & oCurFile_By_User.UserName & "'", False)
                            End Try

                            myPDMStandard.myCAD_WriteInLog("Enable to check-in list of files: ", False)
                            For Each FileID As Integer In oCurFile_By_User.lstIDLocked
                                myPDMStandard.myCAD_WriteInLog("File ID: " & FileID, False)
                            Next

                            myPDMStandard.myCAD_WriteInLog("*********** End error connexion user **************", False)

                            ' The file loop below has not started yet, so Continue For moves to
                            ' the next user, and this user's files stay locked.
                            Continue For
                        End Try
                    End If

                    For Each lngCurFileID As Integer In oCurFile_By_User.lstIDLocked
                        Try
                            myPDMStandard.myCAD_WriteInLog("File ID " & lngCurFileID, False)
                            ' Each stored ID is fetched again through the vault session of the
                            ' user being processed.
                            oFile = Vault.GetObject(EdmObjectType.EdmObject_File, lngCurFileID)

                            '101&102
                            If oFile Is Nothing = False Then
                                Try
                                    ' Pass True unlocks with EdmUnlock_KeepLocked, so the file is
                                    ' checked in but stays checked out; pass False releases the
                                    ' lock. Both passes add EdmUnlock_IgnoreRefsNotLockedByCaller.
                                    If blGetCheckout Then
                                        If oFile.IsLocked Then
                                            oFile.UnlockFile(0, sComment, EdmUnlockFlag.EdmUnlock_KeepLocked Or EdmUnlockFlag.EdmUnlock_IgnoreRefsNotLockedByCaller, Nothing)
                                            myPDMStandard.myCAD_WriteInLog(vbTab & "--> " & oFile.Name & " : OK", False)
                                        End If
                                    Else
                                        If oFile.IsLocked Then
                                            oFile.UnlockFile(0, sComment, EdmUnlockFlag.EdmUnlock_IgnoreRefsNotLockedByCaller, Nothing)
                                            myPDMStandard.myCAD_WriteInLog(vbTab & "--> " & oFile.Name & " : OK", False)
                                        End If
                                    End If

                                    ' A file that is no longer locked still gets an OK row and a
                                    ' count, even though UnlockFile is skipped for it.
                                    oLogGroup.AddItem(oFile.Name, "OK")
                                    iCount = iCount + 1
                                Catch ex As Exception
                                    myPDMStandard.myCAD_WriteInLog(vbTab & "--> Error to checkin File: " & oFile.Name, False)
                                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                                    oLogGroup.AddItem(oFile.Name, "KO", Err.Description)

                                    iError = iError + 1

                                    ' This Continue For moves to the next file ID and skips the UI
                                    ' refresh below.
                                    Continue For
                                End Try
                            Else
                                ' An ID that returns no file object is only logged, with no report
                                ' row and no count.
                                myPDMStandard.myCAD_WriteInLog(vbTab & "--> " & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg038") & lngCurFileID, False)
                            End If

                            Application.DoEvents()
                            swfpbProgressBar.Refresh()
                            Me.Refresh()

                        Catch ex As Exception
                            myPDMStandard.myCAD_WriteInLog("Impossible to get file : " & ex.Message, False)
                        End Try
                    Next

                    swfpbProgressBar.Value = 1
                    Me.Refresh()

                    Application.DoEvents()
                End If
            Next

            ' After all users are processed, another new vault object logs in as Admin using the
            ' Admin entry of CacheRefresh_lstUsers. A missing entry or a failed login is ignored.
            ' This object lives only in the local Vault of this method.
            Vault = Nothing
            Vault = New EdmVault5

            Try
                Vault.Login("Admin", rtOptions.Configuration.CacheRefresh_lstUsers("Admin"), sUser)
            Catch ex As Exception

            End Try


            If blGetCheckout Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg039"), False)
            Else
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg040"), False)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans la fonction CheckinByUser")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Holds one configured user's credentials and the IDs of files locked on this machine under
    ''' that user's name. UserNameID is filled from search results and compared with the
    ''' Windows-logged-in user ID.
    ''' </summary>
    Public Class clFilesByUser
        Public Property UserName As String
        Public Property Password As String

        Public Property lstIDLocked As List(Of Integer)

        Public Property UserNameID As Integer

        Public Sub New()
            ' The list is created in the constructor, so code adding IDs never finds it Nothing.
            lstIDLocked = New List(Of Integer)
        End Sub
    End Class


    ''' <summary>
    ''' Fallback used when a folder search fails. It walks a folder's files and then its subfolders
    ''' depth first. For each file locked on this machine, it adds the file's ID to the holder of
    ''' the user who locked it, comparing names lowercased and skipping IDs already present. Each
    ''' recursive call has its own Try, so an error inside one subfolder ends only that subfolder's
    ''' walk, and the parent carries on with its next subfolder.
    ''' </summary>
    Private Sub SetExtractFile(ByVal CurFolder As IEdmFolder5, ByRef lstclFiles As List(Of clFilesByUser))
        Try

            Dim ppoEngNextPos As IEdmPos5
            Dim ppoCurFile As IEdmFile5
            Dim ppoCurFolder As IEdmFolder5

            ' GetNextFile advances the position, and the loop ends once IsNull becomes True.
            ppoEngNextPos = CurFolder.GetFirstFilePosition

            While ppoEngNextPos.IsNull = False
                ppoCurFile = CurFolder.GetNextFile(ppoEngNextPos)

                If ppoCurFile.IsLocked Then
                    If ppoCurFile.LockedOnComputer.ToLower = My.Computer.Name.ToLower Then
                        Dim fil As New clFilesByUser

                        ' Holders come only from entries with non-Nothing keys, so UserName is
                        ' set. The instance created on the line above is replaced by the Find
                        ' result, so only existing holders receive IDs.
                        fil = lstclFiles.Find(Function(m As clFilesByUser) m.UserName.ToLower = ppoCurFile.LockedByUser.Name.ToLower)
                        If fil IsNot Nothing AndAlso Not fil.lstIDLocked.Contains(ppoCurFile.ID) Then
                            fil.lstIDLocked.Add(ppoCurFile.ID)
                        End If

                        Application.DoEvents()
                    End If
                End If
            End While

            ' Subfolders are walked after all files of the current folder, using the same position
            ' pattern.
            ppoEngNextPos = CurFolder.GetFirstSubFolderPosition
            While ppoEngNextPos.IsNull = False
                ppoCurFolder = CurFolder.GetNextSubFolder(ppoEngNextPos)
                SetExtractFile(ppoCurFolder, lstclFiles)
            End While
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans la fonction CheckinByUser")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True for the empty string, which callers use for the vault root. Otherwise it
    ''' searches the whole vault for folders with the same name as the last path segment. It returns
    ''' True only when a hit's Path equals RootFolderPath plus the entry: for "\Projects\A" it
    ''' searches for "A" and needs a hit at RootFolderPath &amp; "\Projects\A". With no hit, or no
    ''' hit at that exact path, the function reaches its end and returns the default False.
    ''' </summary>
    Private Function FolderExist_Test(ByVal folder As String, ByVal cVault As EdmVault5) As Boolean
        Dim oSearch As IEdmSearch5
        Dim oSearchResult As IEdmSearchResult5 = Nothing
        Dim aFolderArray() As String
        Dim sRoot As String

        If folder = "" Then
            Return True
        Else
            aFolderArray = folder.Split("\")
            sRoot = cVault.RootFolderPath

            oSearch = cVault.CreateSearch
            oSearch.FileName = aFolderArray(aFolderArray.Length - 1)
            oSearch.FindFiles = False
            oSearch.Recursive = True
            oSearch.FindFolders = True
            oSearchResult = oSearch.GetFirstResult
            If oSearchResult Is Nothing Then
                Return False
            End If
            While oSearchResult Is Nothing = False
                If oSearchResult.Path = sRoot & folder Then
                    Return True
                End If
                oSearchResult = oSearch.GetNextResult()
            End While
        End If
    End Function


    ''' <summary>
    ''' For each configured folder that exists, calls DestroyDeletedItems on it and turns the
    ''' per-item results into one report row and one log block. The progress bar moves one step per
    ''' list entry.
    ''' </summary>
    Private Sub DestroyFiles(ByVal tcInfoComputer As TaskConfigData.TaskComputer, ByVal Vault As EdmVault5, ByRef oLogGroup As MyReportGroup, ByRef iCount As Integer)
        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg044"), False)

        swflComment.Text = myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg045")
        swflComment.Refresh()

        If tcInfoComputer.lstDestroyFiles IsNot Nothing Then
            ' Maximum equals the entry count, and Value advances once per entry whether or not the
            ' entry was skipped, so it ends at Maximum. When the list is Nothing, Maximum is left
            ' unchanged.
            swfpbProgressBar.Maximum = tcInfoComputer.lstDestroyFiles.Count
        End If
        swfpbProgressBar.Value = 0
        swfpbProgressBar.Refresh()
        Me.Refresh()

        Try
            Dim lngErrors() As EdmFileInfo
            Dim result() As EdmBatchDelErrInfo
            Dim oFolder As IEdmFolder7
            Dim sRootPath As String

            sRootPath = Vault.RootFolderPath


            If tcInfoComputer.lstDestroyFiles IsNot Nothing Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg019") & tcInfoComputer.lstDestroyFiles.Count, False)

                If tcInfoComputer.lstDestroyFiles.Count = 0 Then
                    Exit Sub
                End If

                For Each sPath As String In tcInfoComputer.lstDestroyFiles
                    Application.DoEvents()

                    myPDMStandard.myCAD_WriteInLog(vbCrLf & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg043") & sRootPath & sPath, False)

                    ' Both output arrays are reset before each call, so results from the previous
                    ' folder are never read.
                    lngErrors = Nothing
                    result = Nothing


                    If "#" & Vault.Name = sPath Then
                        sPath = ""
                    End If

                    ' The root entry, already turned into "", passes FolderExist_Test and uses
                    ' RootFolder below.
                    If FolderExist_Test(sPath, Vault) Then

                        If sPath = "" Then
                            oFolder = CType(Vault.RootFolder, IEdmFolder7)
                        Else
                            oFolder = CType(Vault.GetFolderFromPath(sRootPath & sPath), IEdmFolder7)
                        End If

                        If oFolder Is Nothing = False Then
                            ' DestroyDeletedItems fills lngErrors and result. Now is passed as the
                            ' date argument.
                            oFolder.DestroyDeletedItems(True, Now, lngErrors, result)

                            Dim lngForError As Integer
                            Dim sResult As String
                            Dim sResultTxt As String
                            Dim sResultComp As String
                            Dim sResultDest As String

                            ' The loop runs from LBound to UBound of lngErrors and reads the error
                            ' code from result at the same index.
                            lngForError = LBound(lngErrors)
                            sResultTxt = Nothing
                            sResult = Nothing

                            Do While lngForError <= UBound(lngErrors)
                                sResultComp = String.Empty
                                sResultDest = String.Empty

                                sResultComp = myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg050") & lngErrors(lngForError).mbsPath & "<BR>"
                                sResultDest = myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg050") & lngErrors(lngForError).mbsPath & vbCrLf

                                ' An mhResult of 0 adds msg051. Otherwise msg052 is added with the
                                ' code from result in hexadecimal, so an mlErrorCode of 255 is
                                ' written as "HRESULT = 0xFF".
                                If lngErrors(lngForError).mhResult = 0 Then
                                    sResultComp = sResultComp & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg051") & "<BR>"
                                    sResultDest = sResultDest & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg051") & vbCrLf
                                Else
                                    sResultComp = sResultComp & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg052") & "HRESULT = 0x" & Hex(result(lngForError).mlErrorCode)
                                    sResultDest = sResultDest & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg052") & "HRESULT = 0x" & Hex(result(lngForError).mlErrorCode)
                                End If
                                lngForError = lngForError + 1

                                ' Two texts are built per item: sResultTxt uses <BR> breaks for
                                ' the HTML report row, and sResult uses line breaks for the log.
                                sResultTxt = sResultTxt & sResultComp & "<BR>"
                                sResult &= sResultDest
                            Loop

                            ' sResult is still Nothing only when the loop ran zero times, because
                            ' &= on Nothing already yields a string. In that case msg046 is logged
                            ' instead.
                            If sResult Is Nothing Then
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg046"), False)
                            Else
                                myPDMStandard.myCAD_WriteInLog(vbCrLf & vbCrLf & sResult, False)
                            End If

                            ' The row is always OK. Per-item failures appear only in its detail
                            ' text.
                            oLogGroup.AddItem(sRootPath & sPath, "OK", sResultTxt)
                        End If

                        ' The count rises for every entry that passed FolderExist_Test, including
                        ' when the folder object came back Nothing.
                        iCount = iCount + 1
                    Else
                        myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg047") & sPath, False)
                    End If

                    swfpbProgressBar.Value += 1
                    swfpbProgressBar.Refresh()
                    Me.Refresh()
                Next

                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg048"), False)
            Else
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg049"), False)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'DestroyFiles'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


#Region "Init"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' Runs the whole job when the form is first shown. It logs in with settings stored next to the
    ''' executable, loads options from the vault, rebuilds myPDMStandard in the configured language,
    ''' opens the log file, checks registration and then calls CacheRefreshWork. The Finally block
    ''' closes the form on every path through the inner Try.
    ''' </summary>
    Private Sub swffCacheRefresh_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim cVault As EdmVault5
        Dim sStartupFolder As String
        Dim sVault As String
        Dim sUser As String
        Dim sPassword As String
        Dim sComment As String

        cVault = New EdmVault5
        sStartupFolder = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        ' This first instance has no language, so that a failed login can still show a translated
        ' message before any options exist.
        myPDMStandard = New myPDMStandard2013.Standard("VELNONOR2014")

        myPDMStandard.mcmyCAD.LoadXml("CacheRefresh.NLSCacheRefresh.xml")

        '1) get vault
        '2) get user
        sVault = myPDMStandard.mcmyCAD.GetXMLSetting("Options", "Vault", "", "", "", sStartupFolder)
        sUser = myPDMStandard.mcmyCAD.GetXMLSetting("Options", "User", "nfwfB4T746sY8Adpkvh2Zg==", "", "", sStartupFolder)
        sPassword = myPDMStandard.mcmyCAD.GetXMLSetting("Options", "Password", "", "", "", sStartupFolder)
        ' User and Comment fall back to built-in encoded defaults when the setting is absent.
        ' Every value is passed through DecodingText before use.
        sComment = myPDMStandard.mcStandard.DecodingText(myPDMStandard.mcmyCAD.GetXMLSetting("Options", "Comment", "VJAwPXn40bhQlzgYTYvYAEv0ONUJEVOyzLkxKg4WRvg=", "", "", sStartupFolder), "OL")

        Try
            ' Arguments are user, password and vault name, all decoded from the settings.
            cVault.Login(myPDMStandard.mcStandard.DecodingText(sUser, "OL"), myPDMStandard.mcStandard.DecodingText(sPassword, "OL"), myPDMStandard.mcStandard.DecodingText(sVault, "OL"))
        Catch ex As Exception
            Dim sMsg As String

            sMsg = myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg013", myPDMStandard.mcStandard.DecodingText(sUser, "OL"))
            MessageBox.Show(sMsg, "CacheRefresh", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            ' A failed login closes the form before any options or log file are set up.
            Me.Close()
            Exit Sub
        End Try

        ' Options are read through the vault that just logged in. CacheRefreshWork depends on
        ' rtOptions for its computer list, paths and credentials.
        rtOptions = myPDMStandard2013.OptionsmPDMtools.LoadmyPDMtoolsOptions(cVault, "2025")
        myPDMStandard = Nothing
        ' Recreated so that messages follow General_Language. The language XML must be loaded
        ' again on the new instance.
        myPDMStandard = New myPDMStandard2013.Standard("VELNONOR2014", rtOptions.Configuration.General_Language)
        myPDMStandard.mcmyCAD.LoadXml("CacheRefresh.NLSCacheRefresh.xml")


        '2) Log
        myPDMStandard.CreateLogFile("CacheRefresh", rtOptions.Configuration.General_Pathlog, rtOptions.Configuration.General_DayLogKeep)

        Try
            'Registration
            If myPDMStandard.mcmyCAD.RegistrationsPDM("myPDMtools", "CacheRefresh", "2025", cVault.Name, cVault, myPDMStandard2013.clmyCAD.enmShowRegistration.msgOnf, False) = False Then
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CacheRefresh.msg041"), False)
                Exit Sub
            End If
            myPDMStandard.mcmyCAD.SendStat(cVault, "CacheRefresh", "myPDMtools")

            ' The form is made visible before the work starts, so the status label and progress
            ' bar can be seen while the steps run on this thread.
            Me.Visible = True
            CacheRefreshWork(cVault, sComment)
        Catch ex As Exception
            MsgBox("Erreur dans swffCacheRefresh_Shown" & Err.Description & ex.Message)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swffCacheRefresh_Shown")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        Finally
            ' Closing here ends the run after success or after a failure caught above.
            Me.Close()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' A picture box acts as the minimize button.
    ''' </summary>
    Private Sub swfpbFormTool3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfpbFormTool3.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub swfpbFormTool3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfpbFormTool3.MouseEnter
        ' Image 4 is shown while the pointer is over the button; MouseLeave restores image 3.
        swfpbFormTool3.Image = swfilForm.Images.Item(4)
    End Sub

    Private Sub swfpbFormTool3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfpbFormTool3.MouseLeave
        swfpbFormTool3.Image = swfilForm.Images.Item(3)
    End Sub


End Class

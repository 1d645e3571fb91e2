' Runs a set of checks over a vault folder and everything below it, then hands the findings to a
' results window. The form collects a folder path, kept as a capped history list, and one checkbox
' per check. It packs them into PDMCheckOptions and starts BackgroundWorker1, whose DoWork calls
' Analyse on the worker thread. Analyse runs each enabled check in a fixed order, all writing into
' one shared PDMCheckResult; a check sets the shared NbrFiles count before reporting progress with
' a numeric check code that ProgressChanged turns into label text and a tick picture.
' RunWorkerCompleted then hides this form and opens swffResults with the results, the preview
' variable list and the options of the run.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.Service

Public Class swffSelection

#Region "Objet"
    ''' <summary>
    ''' One finding of a per-file check: FileAssembly holds the name of the file that was examined
    ''' and lstFile the rows its follow-up query returned, in the form ExecuteQuery left them.
    ''' </summary>
    Public Class Result
        Public Property FileAssembly As String
        Public Property lstFile As List(Of String)
    End Class

    ''' <summary>
    ''' Output of Analyse, read by swffResults. Most lists stay Nothing until their check records a
    ''' first hit. lstResult_VerifyChars and lstResult_EmptyFolders are created as soon as those
    ''' checks reach their query. A list whose check was not run, or found nothing, can therefore be
    ''' Nothing, so readers must test for it.
    ''' </summary>
    Public Class PDMCheckResult
        Public Property lstResult_BomBadStatus As List(Of Result)
        Public Property lstResult_BomDelete As List(Of Result)
        Public Property lstResult_VerifyNames As List(Of String)
        Public Property lstResult_VerifyChars As List(Of String)
        Public Property lstResult_Drw3D As List(Of Result)
        Public Property lstResult_BomLatest As List(Of Result)
        Public Property lstResult_EmptyFolders As List(Of String)
        Public Property lstResult_Asm3D As List(Of Result)
    End Class

    ''' <summary>
    ''' Snapshot of the form taken when a run starts: the folder to scan and one flag per check. It
    ''' is the worker's argument and is also kept in _PDMCheckOptions for the results window, so the
    ''' worker never reads the checkboxes themselves.
    ''' </summary>
    Public Class PDMCheckOptions
        Public iedmFolder As IEdmFolder5
        Public blBomBadStatus As Boolean
        Public blBomDelete As Boolean
        Public blVerifyNames As Boolean
        Public blVerifyChars As Boolean
        Public blDrw3D As Boolean
        Public blBomLatest As Boolean
        Public blEmptyFolders As Boolean
        Public blAsm3D As Boolean
    End Class

    ''' <summary>
    ''' Pairs one row found by AnalyseNamesFiles with the naming rule (Concat) of the configuration
    ''' entry whose location matched it; sFile is later split on § with the name read at index 1 and
    ''' the folder path at index 2.
    ''' </summary>
    Private Class PDMCheckFilesToProcess
        Public Property sFile As String
        Public Property Concat As String
    End Class

#End Region


    ''' <summary>
    ''' Closing runs swffSelection_FormClosing, which saves the window state and the checkbox
    ''' choices.
    ''' </summary>
    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets the user pick a vault folder and makes its local path the current selection in the
    ''' combo box, logging in automatically first when the vault reports no login.
    ''' </summary>
    Private Sub swfbPath_Click(sender As Object, e As EventArgs) Handles swfbPath.Click
        If cVault.IsLoggedIn = False Then
            cVault.LoginAuto(cVault.Name, Me.Handle.ToInt32)
        End If

        Dim iedmFolder As IEdmFolder5 = Nothing
        Try
            iedmFolder = cVault.BrowseForFolder(Me.Handle.ToInt32, "")

            ' When no folder comes back, the combo box and its history are left as they were.
            If iedmFolder IsNot Nothing Then
                ' bl stays True only when the local path is not already listed, so a picked path
                ' is added at most once and an existing one is simply reselected.
                Dim bl As Boolean = True
                For Each s As String In swfcbPath.Items
                    If iedmFolder.LocalPath = s Then
                        bl = False
                    End If
                Next

                If bl = True Then
                    Dim index As Integer = swfcbPath.Items.Add(iedmFolder.LocalPath)
                    swfcbPath.SelectedIndex = index
                Else
                    swfcbPath.SelectedItem = iedmFolder.LocalPath
                End If

                ' Keeps the history within PDMCheck_History by dropping the oldest entry at index
                ' 0, one entry per pick. For example, with 5 allowed and a sixth path added, item
                ' 0 goes and 5 remain.
                If swfcbPath.Items.Count > rcmConfigManagement.Configuration.PDMCheck_History Then
                    swfcbPath.Items.RemoveAt(0)
                End If
            End If
            swfbPath.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in swfbPath_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#Region "New / Load"
    ''' <summary>
    ''' Shared by the queries of every check: AnalyseBadStatus, AnalyseBadChars and
    ''' AnalyseEmptyFolders open it inside Using blocks, and it is passed to ExecuteQuery together
    ''' with stConnectionSQL.
    ''' </summary>
    Private oConnection As New OleDb.OleDbConnection
    ''' <summary>
    ''' Row count of the check that is running. The worker sets it before that check's progress
    ''' reports, and BackgroundWorker1_ProgressChanged reads it as the progress bar maximum and as
    ''' the count at which the check's tick picture appears.
    ''' </summary>
    Private NbrFiles As Integer
    ''' <summary>
    ''' Stays empty when the constructor cannot resolve the database server and database name.
    ''' </summary>
    Private stConnectionSQL As String = ""
    ''' <summary>
    ''' Options of the last started run, kept so RunWorkerCompleted can pass them on to swffResults.
    ''' </summary>
    Private _PDMCheckOptions As PDMCheckOptions
    Private blOptionActivate As Boolean

    ''' <summary>
    ''' Designer constructor; it sets none of the fields that Load and the checks read, which only
    ''' the second constructor fills.
    ''' </summary>
    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
    End Sub

    ''' <summary>
    ''' Working constructor: stores the vault, the preview variable list, the SQL credentials, the
    ''' configuration and the standard helper in fields. It then builds the OLE DB connection string
    ''' from the server and database names that mcPdm resolves for the vault. A non-zero FolderID
    ''' makes Load preselect that folder.
    ''' </summary>
    Public Sub New(ByVal _oVault As IEdmVault5, ByVal _blOptionActivate As Boolean, ByVal _lstPreview As List(Of String), ByVal _sPassWord As String, ByVal _sSQLUser As String, ByVal _myPDMStandard As myPDMStandard2013.Standard, ByRef _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData), ByVal _FolderID As Integer)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        cVault = _oVault
        blOptionActivate = _blOptionActivate
        lstPreview = _lstPreview
        sSQLUser = _sSQLUser
        sPassWord = _sPassWord
        rcmConfigManagement = _rcmConfigManagement
        FolderID = _FolderID
        myPDMStandard = _myPDMStandard

        Dim bl As Boolean
        Dim sServerName As String = ""
        Dim sDBName As String = ""
        ' bl reports whether both names were found; only then is stConnectionSQL built, otherwise
        ' the failure is logged and the string stays empty.
        bl = myPDMStandard.mcPdm.GetDbServerAndDbName(sServerName, sDBName, cVault)
        If bl = True Then
            stConnectionSQL = myPDMStandard.mcPdm.FormatConnexionString(sServerName, sDBName, sSQLUser, sPassWord)
        Else
            myPDMStandard.myCAD_WriteInLog("error in dans la récuperation du nom du serveur et du nom de la base ePDM", False, Nothing)
        End If
    End Sub

    Private cVault As EdmVault5
    Private myPDMStandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' Restores the window state and path history, preselects the folder passed in, and sets each
    ''' checkbox from its saved setting before the configuration can override it.
    ''' </summary>
    Private Sub swffSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Title1.mcParentForm = Me
            Title1.mcTitle = "PDMCheck"

            ' Window state is restored under the PDMCheck key that FormClosing writes with
            ' SaveFormState2.
            myPDMStandard.mcControl.GetFormState2(Me, False, "", "", "PDMCheck", "")

            If rcmConfigManagement.Configuration.PDMCheck_lstHistory IsNot Nothing Then
                For Each item As String In rcmConfigManagement.Configuration.PDMCheck_lstHistory
                    swfcbPath.Items.Add(item)
                Next
            End If

            ' FolderID is an Integer, so comparing it with Nothing tests for 0. A non-zero ID adds
            ' that folder's local path and selects it, even when the path is already in the
            ' history, and the same cap as in swfbPath_Click then applies.
            If FolderID <> Nothing Then
                Dim iedmFolder As IEdmFolder5 = cVault.GetObject(EdmObjectType.EdmObject_Folder, FolderID)
                swfcbPath.SelectedIndex = swfcbPath.Items.Add(iedmFolder.LocalPath)
                If swfcbPath.Items.Count > rcmConfigManagement.Configuration.PDMCheck_History Then
                    swfcbPath.Items.RemoveAt(0)
                End If
            Else
                ' Without a folder ID nothing is preselected, even when the history has entries.
                swfcbPath.Text = ""
            End If

            ' CBool turns the "True"/"False" text that FormClosing writes back into the check
            ' state.
            swfcbBomBadStatus.Checked = CBool(myPDMStandard.mcmyCAD.GetXMLSetting("PDMCheck", "swfcbBomBadStatus.Checked", "True", "", "PDMCheck", ""))
            swfcbBomDelete.Checked = CBool(myPDMStandard.mcmyCAD.GetXMLSetting("PDMCheck", "swfcbBomDelete.Checked", "True", "", "PDMCheck", ""))
            swfcbVerifyName.Checked = CBool(myPDMStandard.mcmyCAD.GetXMLSetting("PDMCheck", "swfcbVerifyName.Checked", "True", "", "PDMCheck", ""))
            swfcbVerifyChar.Checked = CBool(myPDMStandard.mcmyCAD.GetXMLSetting("PDMCheck", "swfcbVerifyChar.Checked", "True", "", "PDMCheck", ""))
            swfcbDrw3D.Checked = CBool(myPDMStandard.mcmyCAD.GetXMLSetting("PDMCheck", "swfcbDrw3D.Checked", "True", "", "PDMCheck", ""))
            swfcbBomLatest.Checked = CBool(myPDMStandard.mcmyCAD.GetXMLSetting("PDMCheck", "swfcbBomLatest.Checked", "True", "", "PDMCheck", ""))
            swfcbEmptyFolders.Checked = CBool(myPDMStandard.mcmyCAD.GetXMLSetting("PDMCheck", "swfcbEmptyFolders.Checked", "True", "", "PDMCheck", ""))
            swfcbAsm3D.Checked = CBool(myPDMStandard.mcmyCAD.GetXMLSetting("PDMCheck", "swfcbAsm3D.Checked", "True", "", "PDMCheck", ""))

            ' A check turned off in the configuration overrides the saved choice: it is unchecked
            ' and greyed out. Display_End re-enables only the checks whose configuration flag is
            ' True, so such a box stays off for the whole session.
            If rcmConfigManagement.Configuration.PDMCheck_BomBadStatus = False Then
                swfcbBomBadStatus.Checked = False
                swfcbBomBadStatus.Enabled = False
            End If

            If rcmConfigManagement.Configuration.PDMCheck_BomDelete = False Then
                swfcbBomDelete.Checked = False
                swfcbBomDelete.Enabled = False
            End If

            If rcmConfigManagement.Configuration.PDMCheck_VerifyName = False Then
                swfcbVerifyName.Checked = False
                swfcbVerifyName.Enabled = False
            End If

            If rcmConfigManagement.Configuration.PDMCheck_VerifyChar = False Then
                swfcbVerifyChar.Checked = False
                swfcbVerifyChar.Enabled = False
            End If

            If rcmConfigManagement.Configuration.PDMCheck_Drw3D = False Then
                swfcbDrw3D.Checked = False
                swfcbDrw3D.Enabled = False
            End If

            If rcmConfigManagement.Configuration.PDMCheck_BomLatest = False Then
                swfcbBomLatest.Checked = False
                swfcbBomLatest.Enabled = False
            End If

            If rcmConfigManagement.Configuration.PDMCheck_EmptyFolders = False Then
                swfcbEmptyFolders.Checked = False
                swfcbEmptyFolders.Enabled = False
            End If

            If rcmConfigManagement.Configuration.PDMCheck_Asm3D = False Then
                swfcbAsm3D.Checked = False
                swfcbAsm3D.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'swffSelection_Load'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Persists the window state and every checkbox state; boxes that Load forced off are therefore
    ''' stored as False.
    ''' </summary>
    Private Sub swffSelection_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            myPDMStandard.mcControl.SaveFormState2(Me, False, "", "", "PDMCheck", "")

            myPDMStandard.mcmyCAD.SaveXMLSetting("PDMCheck", "swfcbBomBadStatus.Checked", swfcbBomBadStatus.Checked.ToString, "", "PDMCheck", "", "")
            myPDMStandard.mcmyCAD.SaveXMLSetting("PDMCheck", "swfcbBomDelete.Checked", swfcbBomDelete.Checked.ToString, "", "PDMCheck", "", "")
            myPDMStandard.mcmyCAD.SaveXMLSetting("PDMCheck", "swfcbVerifyName.Checked", swfcbVerifyName.Checked.ToString, "", "PDMCheck", "", "")
            myPDMStandard.mcmyCAD.SaveXMLSetting("PDMCheck", "swfcbVerifyChar.Checked", swfcbVerifyChar.Checked.ToString, "", "PDMCheck", "", "")
            myPDMStandard.mcmyCAD.SaveXMLSetting("PDMCheck", "swfcbDrw3D.Checked", swfcbDrw3D.Checked.ToString, "", "PDMCheck", "", "")
            myPDMStandard.mcmyCAD.SaveXMLSetting("PDMCheck", "swfcbBomLatest.Checked", swfcbBomLatest.Checked.ToString, "", "PDMCheck", "", "")
            myPDMStandard.mcmyCAD.SaveXMLSetting("PDMCheck", "swfcbEmptyFolders.Checked", swfcbEmptyFolders.Checked.ToString, "", "PDMCheck", "", "")
            myPDMStandard.mcmyCAD.SaveXMLSetting("PDMCheck", "swfcbAsm3D.Checked", swfcbAsm3D.Checked.ToString, "", "PDMCheck", "", "")
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'swffSelection_FormClosing'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
#End Region

#Region "Backgroundworker"
    ''' <summary>
    ''' Runs on the worker thread. It unpacks the options given to RunWorkerAsync and stores
    ''' Analyse's return value in e.Result for RunWorkerCompleted. When Analyse catches an exception
    ''' it returns Nothing, and then no results window opens.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        Dim PDMCheckOptions As PDMCheckOptions = CType(e.Argument, PDMCheckOptions)
        e.Result = Analyse(PDMCheckOptions, worker, e)
    End Sub

    ''' <summary>
    ''' Preview variable names; each check passes them to GetVariablesToDisplay, and
    ''' RunWorkerCompleted passes them to swffResults.
    ''' </summary>
    Private lstPreview As List(Of String)
    Private sSQLUser As String
    Private sPassWord As String
    ''' <summary>
    ''' Holds the per-check enable flags, rule lists, extension lists, history size and path history
    ''' used throughout the form.
    ''' </summary>
    Private rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData)
    ''' <summary>
    ''' Folder to preselect in Load; 0 means none.
    ''' </summary>
    Private FolderID As Integer

    ''' <summary>
    ''' Runs on the UI thread for each ReportProgress call. e.ProgressPercentage carries a row
    ''' counter, not a percentage, and e.UserState carries a check code: 1 bad status, 2 BOM delete,
    ''' 3 names, 4 characters, 5 drawings without 3D, 6 latest BOM, 7 empty folders, 8 assemblies.
    ''' Codes 4 and 7 show the counter with their own message; the others show counter / NbrFiles.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim state As Object = e.UserState
        If state = 4 OrElse state = 7 Then
            swfpbProgress.Minimum = 0
            swfpbProgress.Maximum = NbrFiles

            ' NbrFiles is read when the report is handled. The counter is clamped to Maximum
            ' because ProgressBar.Value throws when set above Maximum.
            If e.ProgressPercentage <= swfpbProgress.Maximum Then
                swfpbProgress.Value = e.ProgressPercentage
            Else
                swfpbProgress.Value = swfpbProgress.Maximum
            End If

            swfpbProgress.Style = ProgressBarStyle.Blocks
            If e.UserState = 4 Then
                swflProgress.Text = e.ProgressPercentage & myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg001", "", "", "", "", "", "")
            Else
                swflProgress.Text = e.ProgressPercentage & myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg040", "", "", "", "", "", "")
            End If
            swflProgress.Refresh()

            ' A check's tick appears when its counter reaches NbrFiles. A check with no rows
            ' reports 0 while NbrFiles is 0, so its tick appears at once. For example,
            ' AnalyseBadChars on a folder with no hits calls ReportProgress(0, 4), and 0 = 0 shows
            ' PictureBox4.
            If e.ProgressPercentage = NbrFiles Then
                If e.UserState = 4 Then 'Bad Char
                    PictureBox4.Visible = True
                Else
                    PictureBox7.Visible = True
                End If
            End If
        Else
            swfpbProgress.Minimum = 0
            swfpbProgress.Maximum = NbrFiles

            If e.ProgressPercentage <= swfpbProgress.Maximum Then
                swfpbProgress.Value = e.ProgressPercentage
            Else
                swfpbProgress.Value = swfpbProgress.Maximum
            End If

            ' For example, row 3 of 12 gives "3 / 12" followed by the translated msg002 text.
            swflProgress.Text = e.ProgressPercentage & " / " & NbrFiles & myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg002", "", "", "", "", "", "")
            swflProgress.Refresh()

            If e.ProgressPercentage = NbrFiles Then
                ' Codes 4 and 7 are handled in the branch above, so case 4 is never reached here
                ' and code 7 needs no case.
                Select Case e.UserState
                    Case 1 'BomBadStatus
                        PictureBox1.Visible = True
                    Case 2 'BomDelete
                        PictureBox2.Visible = True
                    Case 3 'VerifyNames
                        PictureBox3.Visible = True
                    Case 4 'Bad Char
                        PictureBox4.Visible = True
                    Case 5 'Drw3D
                        PictureBox5.Visible = True
                    Case 6 'BomLatest
                        PictureBox6.Visible = True
                    Case 8 'Asm3D
                        PictureBox8.Visible = True
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' A cancelled run only shows the cancel message, because the Analyse button already restored
    ''' the form when it was clicked. Otherwise a non-null result closes the running state and opens
    ''' swffResults. When Analyse returned Nothing, neither branch runs.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If e.Cancelled = True Then
            swflInfo.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg003", "", "", "", "", "", "")
            swflInfo.Visible = True
        ElseIf e.Result IsNot Nothing Then
            Display_End()
            ' Hide keeps this form and its fields alive while the results window, which gets this
            ' form as myCaller, is open.
            Me.Hide()
            Dim PDMCheckResults As PDMCheckResult = CType(e.Result, PDMCheckResult)
            Dim swffResults As New swffResults(PDMCheckResults, lstPreview, _PDMCheckOptions, cVault, myPDMStandard, rcmConfigManagement)
            swffResults.Title1.mcVersion = "2025 SP1.1"
            swffResults.Title1.mcShowmyCAD = False
            swffResults.Title1.mcShowHelp = True
            swffResults.myCaller = Me
            swffResults.Show()
        End If
    End Sub

    ''' <summary>
    ''' One button both starts and cancels a run. Display_Begin sets its caption to msg004, so that
    ''' caption means a run is in progress. Cancelling asks the worker to stop and restores the form
    ''' at once; the worker stops at the next point where a check polls CancellationPending.
    ''' </summary>
    Private Sub swfbAnalyse_Click(sender As Object, e As EventArgs) Handles swfbAnalyse.Click
        Try
            If swfbAnalyse.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg004", "", "", "", "", "", "") Then
                BackgroundWorker1.CancelAsync()
                Display_End()
            Else
                Display_Begin()

                ' The folder is taken from the combo box text, so a path typed by hand is used as
                ' well as a picked one.
                Dim iedmFolder As IEdmFolder5 = cVault.GetFolderFromPath(swfcbPath.Text)

                _PDMCheckOptions = New PDMCheckOptions
                _PDMCheckOptions.iedmFolder = iedmFolder
                _PDMCheckOptions.blBomBadStatus = swfcbBomBadStatus.Checked
                _PDMCheckOptions.blBomDelete = swfcbBomDelete.Checked
                _PDMCheckOptions.blVerifyNames = swfcbVerifyName.Checked
                _PDMCheckOptions.blVerifyChars = swfcbVerifyChar.Checked
                _PDMCheckOptions.blDrw3D = swfcbDrw3D.Checked
                _PDMCheckOptions.blBomLatest = swfcbBomLatest.Checked
                _PDMCheckOptions.blEmptyFolders = swfcbEmptyFolders.Checked
                _PDMCheckOptions.blAsm3D = swfcbAsm3D.Checked

                ' The same options object is kept in _PDMCheckOptions and later given to
                ' swffResults; it is not changed after this call.
                BackgroundWorker1.RunWorkerAsync(_PDMCheckOptions)

                ' The path history is copied into the configuration only after the run has
                ' started.
                If rcmConfigManagement.Configuration.PDMCheck_lstHistory Is Nothing Then
                    rcmConfigManagement.Configuration.PDMCheck_lstHistory = New List(Of String)
                End If

                ' Clearing and then refilling makes the configuration list match the combo box
                ' exactly, oldest entry first and already capped.
                rcmConfigManagement.Configuration.PDMCheck_lstHistory.Clear()

                For Each item As String In swfcbPath.Items
                    rcmConfigManagement.Configuration.PDMCheck_lstHistory.Add(item)
                Next

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in swfbAnalyse_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the enabled checks one after another in a fixed order, all writing into one
    ''' PDMCheckResult. Each check catches its own exceptions, so a failing check leaves its list as
    ''' far as it got and the next check still runs. Only an exception outside them reaches this
    ''' catch, after which the function ends without a Return and yields Nothing. After CancelAsync,
    ''' the checks that poll CancellationPending still run their initial query before they stop.
    ''' </summary>
    Private Function Analyse(ByVal PDMCheckOptions As PDMCheckOptions, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim _PDMCheckResults As New PDMCheckResult
        Try
            If PDMCheckOptions.blBomBadStatus = True Then
                AnalyseBadStatus(worker, e, lstPreview, _PDMCheckResults, PDMCheckOptions.iedmFolder, rcmConfigManagement.Configuration.PDMCheck_lstBomBadStatus)
            End If

            If PDMCheckOptions.blBomDelete = True Then
                AnalyseBomDelete(worker, e, lstPreview, _PDMCheckResults, PDMCheckOptions.iedmFolder)
            End If

            If PDMCheckOptions.blVerifyNames = True Then
                AnalyseNamesFiles(worker, e, lstPreview, _PDMCheckResults, rcmConfigManagement.Configuration.PDMCheck_lstNamesFiles, PDMCheckOptions.iedmFolder)
            End If

            If PDMCheckOptions.blVerifyChars = True Then
                AnalyseBadChars(worker, e, lstPreview, _PDMCheckResults, PDMCheckOptions.iedmFolder, rcmConfigManagement.Configuration.PDMCheck_sBadChars)
            End If

            If PDMCheckOptions.blDrw3D = True Then
                AnalyseDrw3D(worker, e, lstPreview, _PDMCheckResults, PDMCheckOptions.iedmFolder, rcmConfigManagement.Configuration.PDMCheck_lstDrw3D)
            End If

            If PDMCheckOptions.blBomLatest = True Then
                AnalyseBomLatest(worker, e, lstPreview, _PDMCheckResults, PDMCheckOptions.iedmFolder)
            End If

            If PDMCheckOptions.blEmptyFolders = True Then
                AnalyseEmptyFolders(worker, e, lstPreview, _PDMCheckResults, PDMCheckOptions.iedmFolder)
            End If

            If PDMCheckOptions.blAsm3D = True Then
                AnalyseAsm3D(worker, e, lstPreview, _PDMCheckResults, PDMCheckOptions.iedmFolder, rcmConfigManagement.Configuration.PDMCheck_lstAsm3D)
            End If

            Return _PDMCheckResults
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'Analyse'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Checks file names against naming rules. Each configuration entry gives a location
    ''' (sEmplacement) and a rule (sConcat). Every file found at the location is rebuilt from the
    ''' rule plus its own extension, and the row is recorded in lstResult_VerifyNames when the
    ''' rebuilt name differs from the real one. It reports progress with code 3 and does not poll
    ''' CancellationPending.
    ''' </summary>
    Private Sub AnalyseNamesFiles(worker As System.ComponentModel.BackgroundWorker, e As System.ComponentModel.DoWorkEventArgs,
                                  lstPreview As List(Of String), ByRef _PDMCheckResults As PDMCheckResult, lstNamesFiles As List(Of TaskConfigData.PDMCheckNamesFiles),
                                  iedmFolder As IEdmFolder5)
        Try
            ' Selected folder relative to the vault root, with a trailing backslash; for example,
            ' root C:\Vault and folder C:\Vault\Proj\A give \Proj\A\.
            Dim myPath As String = iedmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\"

            ' With no rules configured, the check only logs msg020. It reports no progress, so its
            ' tick stays hidden and NbrFiles keeps its previous value.
            If lstNamesFiles.Count = 0 Then
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg020", "", "", "", "", "", ""), False, Nothing)
                Exit Sub
            End If

            Dim lstFilesToProcess As New List(Of PDMCheckFilesToProcess)

            Dim lstResults As New List(Of String)

            Dim lstVars_Display As List(Of String) = GetVariablesToDisplay(lstPreview, cVault, myPDMStandard)

            For Each item As TaskConfigData.PDMCheckNamesFiles In lstNamesFiles

                Dim lstEmplacement As New List(Of String)
                Dim sEmplacement As String = String.Empty

                ' Nothing or empty scans the whole selected folder (myPath & "*"); because % also
                ' matches backslashes, that includes subfolders. Text containing a backslash is
                ' the whole pattern, not prefixed with myPath, with "*" added when it ends in a
                ' backslash. Any other text is a ;-separated list placed under myPath; for
                ' example, \Proj\A\ with "*.x;B*" gives \Proj\A\*.x and \Proj\A\B*.
                If item.sEmplacement Is Nothing Then
                    sEmplacement = myPath & "*"
                ElseIf item.sEmplacement.Contains("\") Then
                    If item.sEmplacement.Last = "\" Then
                        sEmplacement = item.sEmplacement & "*"
                    Else
                        sEmplacement = item.sEmplacement
                    End If
                ElseIf item.sEmplacement = String.Empty Then
                    sEmplacement = myPath & "*"
                Else
                    lstEmplacement = item.sEmplacement.Split(";").ToList
                End If

                ' List form: one query per pattern, with all rows paired with this entry's rule;
                ' Continue For then skips the single-pattern query below.
                If lstEmplacement.Count > 0 Then
                    For Each emp In lstEmplacement
                        sEmplacement = myPath & emp
                        ' The select starts with ID, name and path, the positions later read by
                        ' index from each row; the columns that AddVarInQuery puts in sVar are
                        ' appended after them.
                        Dim sSQL As String = "select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID)+'/'+dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn"

                        Dim sVar As String = String.Empty
                        AddVarInQuery(lstVars_Display, sVar, myPDMStandard, False)
                        sSQL = sSQL & sVar
                        ' * becomes the SQL LIKE wildcard % and quotes are doubled for the
                        ' literal, so \Proj\A\B* becomes LIKE '\Proj\A\B%'.
                        sSQL = sSQL & " from Ax_DocumentsProjects where FullName like '" & sEmplacement.Replace("*", "%").Replace("'", "''") & "'"
                        ' lstResults is cleared before each query so that every row is added to
                        ' lstFilesToProcess only once per query.
                        lstResults.Clear()
                        ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sSQL, lstResults)
                        For Each line In lstResults
                            lstFilesToProcess.Add(New PDMCheckFilesToProcess With {
                                                                                  .Concat = item.sConcat,
                                                                                  .sFile = line
                                                                                  })
                        Next
                    Next
                    Continue For
                End If

                Dim sSQL2 As String = "select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID)+'/'+dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn"

                Dim sVar2 As String = String.Empty
                AddVarInQuery(lstVars_Display, sVar2, myPDMStandard, False)
                sSQL2 = sSQL2 & sVar2
                sSQL2 = sSQL2 & " from Ax_DocumentsProjects where FullName like '" & sEmplacement.Replace("*", "%").Replace("'", "''") & "'"
                lstResults.Clear()
                ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sSQL2, lstResults)
                For Each line In lstResults
                    lstFilesToProcess.Add(New PDMCheckFilesToProcess With {
                                                                          .Concat = item.sConcat,
                                                                          .sFile = line
                                                                          })
                Next
            Next
            ' A file matched by two entries or two patterns appears twice and is checked once per
            ' rule.
            NbrFiles = lstFilesToProcess.Count

            Dim i As Integer = 0
            ' No files: report 0 with code 3 while NbrFiles is 0, which shows the tick at once.
            If lstFilesToProcess.Count = 0 Then
                worker.ReportProgress(i, 3)
                Exit Sub
            End If

            For Each item In lstFilesToProcess
                ' Row fields are separated by §; index 1 is the file name and index 2 its folder
                ' path relative to the root, so path & name rebuilds the vault-relative file path.
                Dim lstValues As String() = item.sFile.Split("§")
                Dim sNameFile As String = lstValues(1).ToString
                Dim sPath As String = lstValues(2) & lstValues(1)

                Dim edmFile As IEdmFile5 = Nothing
                Dim edmFolder5 As IEdmFolder5 = Nothing
                ' The counter advances before the file is opened, so files that cannot be opened
                ' still move the bar up to NbrFiles.
                i = i + 1
                worker.ReportProgress(i, 3)

                ' A file that cannot be read from the vault is logged and skipped; it is not
                ' reported as a mismatch.
                Try
                    edmFile = cVault.GetFileFromPath(cVault.RootFolderPath & sPath, edmFolder5)
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'AnalyseNamesFiles'", False, Nothing)
                    myPDMStandard.myCAD_WriteInLog("impossible de récuperer le fichier: " & cVault.RootFolderPath & sPath, False, Nothing)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    Continue For
                End Try

                ' FieldConverter2 is bound to this file and its folder; its matchEvaluatorFunction
                ' supplies the replacement text for each token in the rule.
                Dim blFieldConverter2 As New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmFolder5, "@")

                ' Each |...| segment, pipes included, is replaced by what the evaluator returns
                ' for it, and text outside the pipes is kept. For example, rule |A|-|B| with
                ' evaluator results 100 and 2 gives 100-2; for a file named 100-2.x the extension
                ' .x is added, giving 100-2.x, which matches.
                Dim result As String = System.Text.RegularExpressions.Regex.Replace(item.Concat, "[|]{1}([^|]*)[|]{1}",
                  AddressOf blFieldConverter2.matchEvaluatorFunction)

                result = result & System.IO.Path.GetExtension(sNameFile)
                ' Any difference records the whole §-separated row, not just the name.
                If result <> sNameFile Then
                    If _PDMCheckResults.lstResult_VerifyNames Is Nothing Then
                        _PDMCheckResults.lstResult_VerifyNames = New List(Of String)
                    End If
                    _PDMCheckResults.lstResult_VerifyNames.Add(item.sFile)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'AnalyseNamesFiles'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' For each configured rule, finds the files under the folder that sit in the rule's parent
    ''' workflow and state. It then runs the bad-status template once per file with the rule's child
    ''' workflow and state. A file whose query returns more than one row is recorded in
    ''' lstResult_BomBadStatus. Progress code 1.
    ''' </summary>
    Private Sub AnalyseBadStatus(worker As System.ComponentModel.BackgroundWorker, e As System.ComponentModel.DoWorkEventArgs,
                                 lstPreview As List(Of String), ByRef _PDMCheckResults As PDMCheckResult, iedmFolder As IEdmFolder5,
                                 lstBadStatus As List(Of TaskConfigData.PDMCheckBomBadStatus))
        Try
            ' With no rules configured, the check only logs msg019 and reports nothing, so its
            ' tick stays hidden.
            If lstBadStatus.Count = 0 Then
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg019", "", "", "", "", "", ""), False, Nothing)
                Exit Sub
            End If

            Dim lstResults As New List(Of String)

            ' Using closes and disposes the shared oConnection when the search phase ends; the
            ' per-file queries further down go through ExecuteQuery instead.
            Using oConnection
                Dim oCommand As New OleDb.OleDbCommand
                Dim dr As OleDb.OleDbDataReader = Nothing
                Dim stQuery As String

                oConnection.ConnectionString = stConnectionSQL
                oCommand.Connection = oConnection
                stQuery = String.Empty
                oConnection.Open()

                For Each item In lstBadStatus
                    ' The template is read again for each rule because the placeholders in stQuery
                    ' are overwritten by the replacements.
                    stQuery = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_Search_DRW_ASM_with_Path_Workflow_Status.sql")

                    ' PDMCheck_Path receives the folder relative to the root plus \%, so
                    ' subfolders match. sParent is read as "workflow;state"; a value without ';'
                    ' throws, and the catch below then ends the whole check.
                    stQuery = stQuery.Replace("PDMCheck_Path", (iedmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%").Replace("'", "''"))
                    stQuery = stQuery.Replace("PDMCheck_WorkFlow", item.sParent.Split(";")(0).Replace("'", "''"))
                    stQuery = stQuery.Replace("PDMCheck_Status", item.sParent.Split(";")(1).Replace("'", "''"))
                    ' The --Extensions marker is replaced by the filter that BuildExtensionsToSQL
                    ' makes from PDMCheck_Extensions_BomBadStatus on the Filename column.
                    stQuery = stQuery.Replace("--Extensions", myPDMStandard2013.Service.BuildExtensionsToSQL(rcmConfigManagement.Configuration.PDMCheck_Extensions_BomBadStatus, "Filename", myPDMStandard))

                    oCommand.CommandText = stQuery

                    dr = oCommand.ExecuteReader()

                    ' Each column of each row becomes its own entry, followed by the rule's child
                    ' state and then its child workflow. For example, sChild "WF B;Done" and a row
                    ' \Proj\top.x give \Proj\top.x;Done;WF B, which the loop below splits as 0
                    ' path, 1 state, 2 workflow.
                    Do While dr.Read()
                        Dim countChamps As Integer = dr.FieldCount - 1
                        Dim values(countChamps) As Object

                        Dim nbre As Integer = dr.GetValues(values)

                        'Construction de la ligne de réponse
                        For k As Integer = 0 To nbre - 1
                            lstResults.Add(values(k).ToString & ";" & item.sChild.Split(";")(1) & ";" & item.sChild.Split(";")(0))
                        Next
                    Loop

                    ' The reader is closed before the next rule reuses the same command and
                    ' connection.
                    dr.Close()
                Next
            End Using

            ' Counts entries, so a file matched by several rules is counted, and checked, once per
            ' rule.
            NbrFiles = lstResults.Count

            Dim i As Integer = 0
            If lstResults.Count = 0 Then
                worker.ReportProgress(i, 1)
                Exit Sub
            End If

            'Traiter les résultats
            For Each line In lstResults
                ' On cancel, e.Cancel is set so that RunWorkerCompleted sees Cancelled, and the
                ' loop stops with the results gathered so far.
                If worker.CancellationPending = True Then
                    e.Cancel = True
                    Exit For
                Else
                    i = i + 1
                    worker.ReportProgress(i, 1)
                    Dim sPath As String = String.Empty
                    Dim sNameFile As String = String.Empty
                    Dim sResult As String = String.Empty
                    Dim Result As New Result
                    Result.lstFile = New List(Of String)
                    Dim sPathFile As String = String.Empty
                    Result.FileAssembly = String.Empty

                    'Vide de la variable pour la Table Résult
                    Result.lstFile.Clear()

                    sResult = String.Empty
                    '2019 05 23 la rupture de lien a les mêmes références # bug 1068
                    sNameFile = System.IO.Path.GetFileName(cVault.RootFolderPath & line.Split(";")(0))
                    ' The name comes from the first field, and the path is that field with the
                    ' name text removed; for example, \Proj\top.x gives top.x and \Proj\.
                    sPathFile = line.Split(";")(0).Replace(sNameFile, "")
                    Result.FileAssembly = sNameFile

                    ' PDMCheck_FirstNiv_BomBadStatus selects which template is read; either one is
                    ' then filled with the same four placeholders.
                    If rcmConfigManagement.Configuration.PDMCheck_FirstNiv_BomBadStatus = False Then
                        sResult = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_BomBadStatus_Garnora.sql")
                    Else
                        sResult = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_FirstNiv_BomBadStatus_Garnora.sql")
                    End If

                    sResult = sResult.Replace("PDMCheck_Path", sPathFile.Replace("'", "''"))
                    sResult = sResult.Replace("PDMCheck_FileName", sNameFile.Replace("'", "''"))
                    sResult = sResult.Replace("PDMCheck_WFChild", line.Split(";")(2).Replace("'", "''"))
                    sResult = sResult.Replace("PDMCheck_StatusChild", line.Split(";")(1).Replace("'", "''"))

                    ' With preview variables, the LastVersionCreateOn text in the template is
                    ' replaced by itself followed by the columns AddVarInQuery adds, so the result
                    ' rows carry the preview values. Every occurrence of that text is replaced.
                    Dim lstVars_Display As List(Of String) = GetVariablesToDisplay(lstPreview, cVault, myPDMStandard)
                    If lstVars_Display.Count > 0 Then
                        Dim variables As String = "LastVersionCreateOn"

                        AddVarInQuery(lstVars_Display, variables, myPDMStandard, False)

                        sResult = sResult.Replace("LastVersionCreateOn", variables)
                    End If

                    ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sResult, Result.lstFile)
                    ' More than one returned row records the file; one row or none does not.
                    If Result.lstFile.Count > 1 Then
                        If _PDMCheckResults.lstResult_BomBadStatus Is Nothing Then
                            _PDMCheckResults.lstResult_BomBadStatus = New List(Of Result)
                        End If
                        _PDMCheckResults.lstResult_BomBadStatus.Add(Result)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'AnalyseBadStatus'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Searches the folder with the 3D search template, optionally limited to configured workflow
    ''' states. It then runs PDMCheck_Drw3D for each file and records the files whose query returns
    ''' one row or none in lstResult_Drw3D. Progress code 5; only sParent of each rule is used.
    ''' </summary>
    Private Sub AnalyseDrw3D(worker As System.ComponentModel.BackgroundWorker, e As System.ComponentModel.DoWorkEventArgs,
                             lstPreview As List(Of String), ByRef _PDMCheckResults As PDMCheckResult, iedmFolder As IEdmFolder5,
                             lstDrw3D As List(Of TaskConfigData.PDMCheckBomBadStatus))
        Try
            Dim lstResults As New List(Of String)
            Dim sQuery3D As String = String.Empty

            sQuery3D = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_Search_3DFiles_with_Path_Workflow_Status.sql")

            ' Without rules, the workflow and state clause is deleted by exact text match, so it
            ' is removed only if the template holds that text verbatim. With rules, the results of
            ' every rule are appended to one list, so a file matched by two rules is checked
            ' twice.
            If lstDrw3D Is Nothing OrElse lstDrw3D.Count = 0 Then
                sQuery3D = sQuery3D.Replace("PDMCheck_Path", (iedmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%").Replace("'", "''"))
                sQuery3D = sQuery3D.Replace("and CurrentStatusID = (select StatusID from Status where (Name = @Status and enabled = 1) and WorkflowID = (select Workflowid from Workflows where Name = @WorkFlow))", "")
                ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery3D, lstResults)
            Else
                For Each item In lstDrw3D
                    ' sRequet starts from the untouched template each time, so every rule gets its
                    ' own placeholder values.
                    Dim sRequet As String = sQuery3D
                    sRequet = sRequet.Replace("PDMCheck_Path", (iedmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%").Replace("'", "''"))
                    sRequet = sRequet.Replace("PDMCheck_WorkFlow", item.sParent.Split(";")(0).Replace("'", "''"))
                    sRequet = sRequet.Replace("PDMCheck_Status", item.sParent.Split(";")(1).Replace("'", "''"))

                    ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sRequet, lstResults)
                Next
            End If
            NbrFiles = lstResults.Count

            Dim i As Integer = 0
            ' No rows: report 0 with code 5 while NbrFiles is 0, which shows the tick at once.
            If lstResults.Count = 0 Then
                worker.ReportProgress(i, 5)
                Exit Sub
            End If

            For Each line In lstResults
                If worker.CancellationPending = True Then
                    e.Cancel = True
                    Exit For
                Else
                    i = i + 1
                    worker.ReportProgress(i, 5)
                    Dim sPath As String = String.Empty
                    Dim sNameFile As String = String.Empty
                    Dim Result As New Result
                    Result.lstFile = New List(Of String)
                    Dim sPathFile As String = String.Empty
                    Result.FileAssembly = String.Empty

                    'Vide de la variable pour la Table Résult
                    Result.lstFile.Clear()

                    sQuery3D = String.Empty
                    ' Here each row is a path alone; the name is split off it and removed from it,
                    ' as in AnalyseBadStatus.
                    sNameFile = System.IO.Path.GetFileName(cVault.RootFolderPath & line)
                    sPathFile = line.Replace(sNameFile, "")
                    Result.FileAssembly = sNameFile

                    sQuery3D = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_Drw3D.sql")

                    sQuery3D = sQuery3D.Replace("PDMCheck_Path", sPathFile.Replace("'", "''"))
                    sQuery3D = sQuery3D.Replace("PDMCheck_FileName", sNameFile.Replace("'", "''"))

                    Dim lstVars_Display As List(Of String) = GetVariablesToDisplay(lstPreview, cVault, myPDMStandard)
                    If lstVars_Display.Count > 0 Then
                        Dim variables As String = "LastVersionCreateOn"

                        AddVarInQuery(lstVars_Display, variables, myPDMStandard, False)

                        sQuery3D = sQuery3D.Replace("LastVersionCreateOn", variables)
                    End If

                    ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery3D, Result.lstFile)
                    ' Recorded when the query returns at most one row, the opposite of the test in
                    ' the BOM checks.
                    If Result.lstFile.Count <= 1 Then
                        If _PDMCheckResults.lstResult_Drw3D Is Nothing Then
                            _PDMCheckResults.lstResult_Drw3D = New List(Of Result)
                        End If
                        _PDMCheckResults.lstResult_Drw3D.Add(Result)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'AnalyseDrw3D'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same search as AnalyseDrw3D, driven by lstAsm3D. Each file found is then checked with
    ''' PDMCheck_3Din3D, and files whose query returns at most one row go to lstResult_Asm3D.
    ''' Progress code 8.
    ''' </summary>
    Private Sub AnalyseAsm3D(worker As System.ComponentModel.BackgroundWorker, e As System.ComponentModel.DoWorkEventArgs,
                             lstPreview As List(Of String), ByRef _PDMCheckResults As PDMCheckResult, iedmFolder As IEdmFolder5,
                             lstAsm3D As List(Of TaskConfigData.PDMCheckBomBadStatus))
        Try
            Dim lstResults As New List(Of String)
            Dim sQuery3D As String = String.Empty

            sQuery3D = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_Search_3DFiles_with_Path_Workflow_Status.sql")

            ' Without rules, the exact-text clause removal applies as in AnalyseDrw3D; with rules,
            ' results accumulate across rules, so duplicates are checked once per rule.
            If lstAsm3D Is Nothing OrElse lstAsm3D.Count = 0 Then
                sQuery3D = sQuery3D.Replace("PDMCheck_Path", (iedmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%").Replace("'", "''"))
                sQuery3D = sQuery3D.Replace("and CurrentStatusID = (select StatusID from Status where (Name = @Status and enabled = 1) and WorkflowID = (select Workflowid from Workflows where Name = @WorkFlow))", "")
                ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery3D, lstResults)
            Else
                For Each item In lstAsm3D
                    Dim sRequet As String = sQuery3D
                    sRequet = sRequet.Replace("PDMCheck_Path", (iedmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%").Replace("'", "''"))
                    sRequet = sRequet.Replace("PDMCheck_WorkFlow", item.sParent.Split(";")(0).Replace("'", "''"))
                    sRequet = sRequet.Replace("PDMCheck_Status", item.sParent.Split(";")(1).Replace("'", "''"))

                    ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sRequet, lstResults)
                Next
            End If
            NbrFiles = lstResults.Count

            Dim i As Integer = 0
            If lstResults.Count = 0 Then
                worker.ReportProgress(i, 8)
                Exit Sub
            End If

            For Each line In lstResults
                If worker.CancellationPending = True Then
                    e.Cancel = True
                    Exit For
                Else
                    i = i + 1
                    worker.ReportProgress(i, 8)
                    Dim sPath As String = String.Empty
                    Dim sNameFile As String = String.Empty
                    Dim sMessage As String = String.Empty
                    Dim Result As New Result
                    Result.lstFile = New List(Of String)
                    Dim sPathFile As String = String.Empty
                    Result.FileAssembly = String.Empty

                    'Vide de la variable pour la Table Résult
                    Result.lstFile.Clear()

                    sQuery3D = String.Empty
                    sNameFile = System.IO.Path.GetFileName(cVault.RootFolderPath & line)
                    sPathFile = line.Replace(sNameFile, "")
                    Result.FileAssembly = sNameFile

                    sQuery3D = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_3Din3D.sql")

                    sQuery3D = sQuery3D.Replace("PDMCheck_Path", sPathFile.Replace("'", "''"))
                    sQuery3D = sQuery3D.Replace("PDMCheck_FileName", sNameFile.Replace("'", "''"))

                    Dim lstVars_Display As List(Of String) = GetVariablesToDisplay(lstPreview, cVault, myPDMStandard)
                    If lstVars_Display.Count > 0 Then
                        Dim variables As String = "LastVersionCreateOn"

                        AddVarInQuery(lstVars_Display, variables, myPDMStandard, False)

                        sQuery3D = sQuery3D.Replace("LastVersionCreateOn", variables)
                    End If

                    ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery3D, Result.lstFile)
                    ' At most one row records the file, the same test as in AnalyseDrw3D.
                    If Result.lstFile.Count <= 1 Then
                        If _PDMCheckResults.lstResult_Asm3D Is Nothing Then
                            _PDMCheckResults.lstResult_Asm3D = New List(Of Result)
                        End If
                        _PDMCheckResults.lstResult_Asm3D.Add(Result)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'AnalyseAsm3D'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query that Service.AnalyseBadChars builds from the folder pattern, the configured
    ''' characters and the preview variables. Every returned row is stored in lstResult_VerifyChars
    ''' as §-separated text. Progress code 4, reported once per row.
    ''' </summary>
    Private Sub AnalyseBadChars(worker As System.ComponentModel.BackgroundWorker, e As System.ComponentModel.DoWorkEventArgs,
                                lstPreview As List(Of String), ByRef _PDMCheckResults As PDMCheckResult, iedmFolder As IEdmFolder5, sBadChars As String)
        Try
            ' Without configured characters, the check only logs msg022 and reports nothing.
            If sBadChars = String.Empty Then
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg022", "", "", "", "", "", ""), False, Nothing)
                Exit Sub
            End If

            Dim lstBadChars As New List(Of String)
            ' The setting is ;-separated, so "a;b" gives two entries and a trailing ';' adds an
            ' empty one.
            lstBadChars = sBadChars.Split(";").ToList

            Dim sValue As String

            ' The trailing \% makes the pattern cover the folder and all its subfolders.
            sValue = iedmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%"

            Dim lstVars_Display As List(Of String) = GetVariablesToDisplay(lstPreview, cVault, myPDMStandard)

            Dim sRequest As String = myPDMStandard2013.Service.AnalyseBadChars(sValue, lstBadChars, lstVars_Display, myPDMStandard)

            Dim ocommand As New OleDb.OleDbCommand
            Dim reader As OleDb.OleDbDataReader = Nothing

            ' Created before the query, so once this check has run its list exists even when
            ' empty.
            If _PDMCheckResults.lstResult_VerifyChars Is Nothing Then
                _PDMCheckResults.lstResult_VerifyChars = New List(Of String)
            End If

            Using oConnection
                'Initialisation de la connexion
                oConnection.ConnectionString = stConnectionSQL
                ocommand.Connection = oConnection

                oConnection.Open()

                ocommand.CommandText = sRequest

                ' The query runs twice: the first pass is loaded into a DataTable only to count
                ' rows for NbrFiles, and the second is streamed for the progress loop.
                reader = ocommand.ExecuteReader()

                Dim dataTable As New DataTable
                dataTable.Load(reader)
                NbrFiles = dataTable.Rows.Count

                reader = Nothing

                reader = ocommand.ExecuteReader

                Dim ii As Integer = 0
                Dim jj As Integer = 0

                ' jj counts rows read and ii rows recorded; they differ only when cancellation
                ' stops the loop.
                Do While reader.Read()
                    jj = jj + 1
                    If worker.CancellationPending = True Then
                        e.Cancel = True
                        Exit Do
                    Else
                        Dim countChamps As Integer = reader.FieldCount - 1
                        Dim values(countChamps) As Object
                        Dim nbre As Integer = 0

                        'construction de la ligne
                        nbre = reader.GetValues(values)
                        Dim line As String = ""

                        'construction de la ligne de réponse
                        For i As Integer = 0 To nbre - 1
                            ' Each value is followed by §, and the last § is removed afterwards;
                            ' values 12 and n.x give 12§n.x.
                            line = line & values(i).ToString & "§"
                        Next

                        'Mise en forme de la ligne à insérer
                        'Suppression du dernier § de la ligne
                        line = line.Remove(line.Length - 1, 1)

                        'Add line to result table
                        _PDMCheckResults.lstResult_VerifyChars.Add(line)

                        ii = ii + 1
                        'Rapport de progression et utilisation de la progressbar:
                        worker.ReportProgress(ii, 4)
                    End If
                Loop
                ' No rows: report 0 while NbrFiles is 0, so ProgressChanged shows the tick at
                ' once.
                If jj = 0 Then
                    worker.ReportProgress(ii, 4)
                End If
                reader.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'AnalyseBadChars'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists files under the folder with the PDMCheck_Search_Files template, runs
    ''' PDMCheck_BomDelete for each, and records files whose query returns more than one row.
    ''' Progress code 2. Unlike AnalyseBomLatest, no extension filter is substituted here, so the
    ''' --Extensions marker stays as written.
    ''' </summary>
    Private Sub AnalyseBomDelete(worker As System.ComponentModel.BackgroundWorker,
                                 e As System.ComponentModel.DoWorkEventArgs,
                                 lstPreview As List(Of String), ByRef _PDMCheckResults As PDMCheckResult,
                                 iedmFolder As IEdmFolder5)
        Try
            Dim lstResults As New List(Of String)
            Dim sQuery3D As String = String.Empty

            sQuery3D = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_Search_Files.sql")
            ' This template uses the myPath placeholder for the folder pattern, not PDMCheck_Path.
            sQuery3D = sQuery3D.Replace("myPath", (iedmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%").Replace("'", "''"))
            ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery3D, lstResults)
            NbrFiles = lstResults.Count

            Dim i As Integer = 0
            If lstResults.Count = 0 Then
                worker.ReportProgress(i, 2)
                Exit Sub
            End If

            For Each line In lstResults
                If worker.CancellationPending = True Then
                    e.Cancel = True
                    Exit For
                Else
                    i = i + 1
                    worker.ReportProgress(i, 2)
                    Dim sPath As String = String.Empty
                    Dim sNameFile As String = String.Empty
                    Dim Result As New Result
                    Result.lstFile = New List(Of String)
                    Dim sPathFile As String = String.Empty
                    Result.FileAssembly = String.Empty

                    'Vide de la variable pour la Table Résult
                    Result.lstFile.Clear()

                    sQuery3D = String.Empty
                    sNameFile = System.IO.Path.GetFileName(cVault.RootFolderPath & line)
                    sPathFile = line.Replace(sNameFile, "")
                    Result.FileAssembly = sNameFile

                    sQuery3D = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_BomDelete.sql")

                    sQuery3D = sQuery3D.Replace("PDMCheck_Path", sPathFile.Replace("'", "''"))
                    sQuery3D = sQuery3D.Replace("PDMCheck_FileName", sNameFile.Replace("'", "''"))

                    Dim lstVars_Display As List(Of String) = GetVariablesToDisplay(lstPreview, cVault, myPDMStandard)
                    If lstVars_Display.Count > 0 Then
                        Dim variables As String = "LastVersionCreateOn"

                        ' AddVarInQuery is called with True here and with False in every other
                        ' check.
                        AddVarInQuery(lstVars_Display, variables, myPDMStandard, True)

                        sQuery3D = sQuery3D.Replace("LastVersionCreateOn", variables)
                    End If

                    ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery3D, Result.lstFile)
                    ' More than one returned row records the file.
                    If Result.lstFile.Count > 1 Then
                        If _PDMCheckResults.lstResult_BomDelete Is Nothing Then
                            _PDMCheckResults.lstResult_BomDelete = New List(Of Result)
                        End If
                        _PDMCheckResults.lstResult_BomDelete.Add(Result)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'AnalyseBomDelete'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same file search as AnalyseBomDelete, limited by an extension filter. Each file found is
    ''' checked with a latest-BOM template, and files whose query returns more than one row go to
    ''' lstResult_BomLatest. Progress code 6.
    ''' </summary>
    Private Sub AnalyseBomLatest(worker As System.ComponentModel.BackgroundWorker, e As System.ComponentModel.DoWorkEventArgs,
                                 lstPreview As List(Of String), ByRef _PDMCheckResults As PDMCheckResult,
                                 iedmFolder As IEdmFolder5)
        Try
            Dim lstResults As New List(Of String)
            Dim sQuery3D As String = String.Empty

            sQuery3D = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_Search_Files.sql")
            sQuery3D = sQuery3D.Replace("myPath", (iedmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%").Replace("'", "''"))
            ' The filter is built from PDMCheck_Extensions_BomLatest on the DocumentName column.
            sQuery3D = sQuery3D.Replace("--Extensions", myPDMStandard2013.Service.BuildExtensionsToSQL(rcmConfigManagement.Configuration.PDMCheck_Extensions_BomLatest, "DocumentName", myPDMStandard))
            ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery3D, lstResults)
            NbrFiles = lstResults.Count

            Dim i As Integer = 0
            If lstResults.Count = 0 Then
                worker.ReportProgress(i, 6)
                Exit Sub
            End If

            For Each line In lstResults
                If worker.CancellationPending = True Then
                    e.Cancel = True
                    Exit For
                Else
                    i = i + 1
                    worker.ReportProgress(i, 6)
                    Dim sPath As String = String.Empty
                    Dim sNameFile As String = String.Empty
                    Dim sMessage As String = String.Empty
                    Dim Result As New Result
                    Result.lstFile = New List(Of String)
                    Dim sPathFile As String = String.Empty
                    Result.FileAssembly = String.Empty

                    'Vide de la variable pour la Table Résult
                    Result.lstFile.Clear()

                    sQuery3D = String.Empty
                    sNameFile = System.IO.Path.GetFileName(cVault.RootFolderPath & line)
                    sPathFile = line.Replace(sNameFile, "")
                    Result.FileAssembly = sNameFile

                    ' PDMCheck_FirstNiv_BomLatest selects which template is read; either one is
                    ' then filled with the same path and name placeholders.
                    If rcmConfigManagement.Configuration.PDMCheck_FirstNiv_BomLatest = False Then
                        sQuery3D = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_BomLatest.sql")
                    Else
                        sQuery3D = myPDMStandard2013.Service.ReadFileQuery("PDMCheck_BomLatest_FirstNivOnlyGarnora.sql")
                    End If

                    sQuery3D = sQuery3D.Replace("PDMCheck_Path", sPathFile.Replace("'", "''"))
                    sQuery3D = sQuery3D.Replace("PDMCheck_FileName", sNameFile.Replace("'", "''"))

                    Dim lstVars_Display As List(Of String) = GetVariablesToDisplay(lstPreview, cVault, myPDMStandard)
                    If lstVars_Display.Count > 0 Then
                        Dim variables As String = "LastVersionCreateOn"

                        AddVarInQuery(lstVars_Display, variables, myPDMStandard, False)

                        sQuery3D = sQuery3D.Replace("LastVersionCreateOn", variables)
                    End If

                    ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery3D, Result.lstFile)
                    ' More than one returned row records the file.
                    If Result.lstFile.Count > 1 Then
                        If _PDMCheckResults.lstResult_BomLatest Is Nothing Then
                            _PDMCheckResults.lstResult_BomLatest = New List(Of Result)
                        End If
                        _PDMCheckResults.lstResult_BomLatest.Add(Result)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'AnalyseBomLatest'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query that Service.AnalyseEmptyFolders builds for the folder pattern. For each row
    ''' it records one ;-separated line in lstResult_EmptyFolders: the row's columns, then one value
    ''' per preview variable, read from the vault folder whose path is in column 2. Progress code 7,
    ''' reported once per row.
    ''' </summary>
    Private Sub AnalyseEmptyFolders(worker As System.ComponentModel.BackgroundWorker, e As System.ComponentModel.DoWorkEventArgs,
                                    lstPreview As List(Of String), ByRef _PDMCheckResults As PDMCheckResult,
                                    iedmFolder As IEdmFolder5)
        Try
            Dim sValue As String = iedmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%"
            Dim sRootPath As String = cVault.RootFolderPath
            Dim sEmptyFolderPath As String = String.Empty

            If _PDMCheckResults.lstResult_EmptyFolders Is Nothing Then
                _PDMCheckResults.lstResult_EmptyFolders = New List(Of String)
            End If

            Dim lstVars_Display As List(Of String) = GetVariablesToDisplay(lstPreview, cVault, myPDMStandard)
            ' lstVars_Display is fetched once, before the loop, and reused for every folder row.
            Dim sRequest As String = myPDMStandard2013.Service.AnalyseEmptyFolders(sValue, False)

            Dim ocommand As New OleDb.OleDbCommand
            Dim reader As OleDb.OleDbDataReader = Nothing

            Using oConnection
                'Initialisation de la connexion
                oConnection.ConnectionString = stConnectionSQL
                ocommand.Connection = oConnection

                oConnection.Open()

                ocommand.CommandText = sRequest

                ' The same double query as AnalyseBadChars: the first pass only counts rows for
                ' NbrFiles.
                reader = ocommand.ExecuteReader()

                Dim dataTable As New DataTable
                dataTable.Load(reader)
                NbrFiles = dataTable.Rows.Count

                reader = Nothing

                reader = ocommand.ExecuteReader

                Dim ii As Integer = 0
                Dim jj As Integer = 0

                Do While reader.Read()
                    jj = jj + 1
                    If worker.CancellationPending = True Then
                        e.Cancel = True
                        Exit Do
                    Else
                        Dim countChamps As Integer = reader.FieldCount - 1
                        Dim values(countChamps) As Object
                        Dim nbre As Integer = 0

                        'construction de la ligne
                        nbre = reader.GetValues(values)
                        Dim line As String = ""

                        'construction de la ligne de réponse
                        For i As Integer = 0 To nbre - 1
                            line = line & values(i).ToString & ";"

                            ' Column index 2 is taken as the folder path relative to the root and
                            ' is joined to the root to open that folder for its variables.
                            If i = 2 Then
                                sEmptyFolderPath = values(i).ToString
                            End If
                        Next

                        ' The folder is used through IEdmEnumeratorVariable5 so that its card
                        ' variables can be read with GetVar.
                        Dim folder As IEdmEnumeratorVariable5 = cVault.GetFolderFromPath(sRootPath & sEmptyFolderPath)

                        Dim ov As Object = Nothing

                        ' Each entry is read as "name;marker". An empty marker adds -, NOT FOUND
                        ' adds the translated msg049 text, and anything else adds the folder's
                        ' value for that name, or nothing when GetVar returns False. For example,
                        ' columns 7;X;\Proj\E\ with entries "Desc;ok" (value Test) and "Ref;" give
                        ' 7;X;\Proj\E\;Test;- once the trailing ; is removed.
                        For Each v In lstVars_Display
                            If v.Split(";")(1) <> "" Then
                                If v.Split(";")(1) = "NOT FOUND" Then
                                    line = line & myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg049", "", "", "", "", "", "") & ";"
                                Else
                                    If folder.GetVar(v.Split(";")(0), "", ov) Then
                                        line = line & CStr(ov) & ";"
                                    Else
                                        line = line & ";"
                                    End If
                                End If
                            Else
                                line = line & "-;"
                            End If
                            ov = Nothing
                        Next

                        'Mise en forme de la ligne à insérer
                        'Suppression du dernier ; de la ligne
                        line = line.Remove(line.Length - 1, 1)

                        'Add the line to the result table
                        _PDMCheckResults.lstResult_EmptyFolders.Add(line)

                        ii = ii + 1
                        'Rapport de progression et utilisation de la progressbar:
                        worker.ReportProgress(ii, 7)
                    End If
                Loop

                If jj = 0 Then
                    worker.ReportProgress(ii, 7)
                End If
                reader.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: error in 'AnalyseEmptyFolders'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Locks every input while a run is in progress. It turns the Analyse button into the cancel
    ''' button (caption msg004, which swfbAnalyse_Click tests), hides the eight tick pictures and
    ''' shows the progress bar and info text.
    ''' </summary>
    Private Sub Display_Begin()
        swfcbPath.Enabled = False
        swfbPath.Enabled = False
        swfbCancel.Enabled = False
        swfcbBomBadStatus.Enabled = False
        swfcbBomDelete.Enabled = False
        swfcbVerifyName.Enabled = False
        swfcbVerifyChar.Enabled = False
        swfcbDrw3D.Enabled = False
        swfcbBomLatest.Enabled = False
        swfcbAsm3D.Enabled = False
        swfcbEmptyFolders.Enabled = False
        UserPanel1.Enabled = False
        swfbAnalyse.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg004", "", "", "", "", "", "")
        swfbAnalyse.ImageIndex = 1

        ' Refresh repaints the button immediately, before the worker starts.
        swfbAnalyse.Refresh()

        swfpbProgress.Style = ProgressBarStyle.Blocks
        swfpbProgress.Visible = True
        swflProgress.Text = ""
        swflProgress.Visible = True
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        PictureBox3.Visible = False
        PictureBox4.Visible = False
        PictureBox5.Visible = False
        PictureBox6.Visible = False
        PictureBox7.Visible = False
        PictureBox8.Visible = False
        swflInfo.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg005", "", "", "", "", "", "")
        swflInfo.Visible = True
    End Sub

    ''' <summary>
    ''' Restores the idle state after a run or a cancel. The path controls and Cancel are
    ''' re-enabled, ticks and progress are hidden, and the caption returns to msg006, so the next
    ''' click starts a run.
    ''' </summary>
    Private Sub Display_End()
        swfcbPath.Enabled = True
        swfbPath.Enabled = True
        swfbCancel.Enabled = True

        ' Each checkbox is re-enabled only when its configuration flag is True, matching the
        ' locking done in Load.
        If rcmConfigManagement.Configuration.PDMCheck_BomBadStatus = True Then
            swfcbBomBadStatus.Enabled = True
        End If

        If rcmConfigManagement.Configuration.PDMCheck_BomDelete = True Then
            swfcbBomDelete.Enabled = True
        End If

        If rcmConfigManagement.Configuration.PDMCheck_VerifyName = True Then
            swfcbVerifyName.Enabled = True
        End If

        If rcmConfigManagement.Configuration.PDMCheck_VerifyChar = True Then
            swfcbVerifyChar.Enabled = True
        End If
        If rcmConfigManagement.Configuration.PDMCheck_Drw3D = True Then
            swfcbDrw3D.Enabled = True
        End If

        If rcmConfigManagement.Configuration.PDMCheck_BomLatest = True Then
            swfcbBomLatest.Enabled = True
        End If

        If rcmConfigManagement.Configuration.PDMCheck_EmptyFolders = True Then
            swfcbEmptyFolders.Enabled = True
        End If

        If rcmConfigManagement.Configuration.PDMCheck_Asm3D = True Then
            swfcbAsm3D.Enabled = True
        End If

        swfpbProgress.Visible = False
        swflProgress.Text = ""
        swflProgress.Visible = False
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        PictureBox3.Visible = False
        PictureBox4.Visible = False
        PictureBox5.Visible = False
        PictureBox6.Visible = False
        PictureBox7.Visible = False
        PictureBox8.Visible = False
        UserPanel1.Enabled = True
        swfbAnalyse.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg006", "", "", "", "", "", "")
        swfbAnalyse.ImageIndex = 0

        swfbAnalyse.Refresh()
        swflInfo.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg007", "", "", "", "", "", "")
        swflInfo.Visible = False
    End Sub

    ''' <summary>
    ''' Sets the title bar options once the form is first displayed.
    ''' </summary>
    Private Sub swffSelection_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Title1.mcVersion = "2025 SP1.1"
        Title1.mcShowHelp = True
        Title1.mcShowmyCAD = False
    End Sub


#End Region

End Class

' Runs a PDM report in the background and shows its results in a window of tabs. Showing the form
' calls Work, which locks the window through DisplayBegin and starts BackgroundWorker1. DoWork
' hands the worker to ProcessWork.Analyse, ProgressChanged moves the progress bar, and
' RunWorkerCompleted passes the result to DisplayResults before DisplayEnd unlocks the window.
' Every step reads the vault, the standard helper and the report configuration that the
' constructor stores in fields, so the constructor must run before the form is shown.
Imports EPDM.Interop
Imports EPDM.Interop.epdm
Imports EPDM.Interop.EdmVBFunction

Imports System.ComponentModel
Imports System.Runtime.InteropServices


Partial Public Class clResult
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Stores the vault, the standard helper, both configuration managers, the chosen report, the
    ''' executable path and the start folder in fields. The background work and the display code
    ''' later read these fields instead of taking parameters.
    ''' </summary>
    Public Sub New(_StartFolderID As Integer, _cVault As IEdmVault5, _myPDMStandard As myPDMStandard2013.Standard, _
                   _PDMReport_rtcmTaskConfigMng As myPDMStandard2013.PDMReport.PDMReportConfigurationManagement(Of myPDMStandard2013.PDMReport.PDMReportConfigData), _
                   _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), _
                   _clRapport As myPDMStandard2013.PDMReport.PDMReportConfigData.clRapport, _
                   _PathExe As String)
        InitializeComponent()
        cVault = _cVault
        myPDMStandard = _myPDMStandard
        rcmConfigManagement = _rcmConfigManagement
        clRapport = _clRapport
        stPathAddins = _PathExe
        StartFolderID = _StartFolderID
        PDMReport_rtcmTaskConfigMng = _PDMReport_rtcmTaskConfigMng
    End Sub

    ''' <summary>
    ''' Replaces all groups of the given list view with nine fixed groups for file kinds, each with
    ''' a translated header.
    ''' </summary>
    Private Sub InitializeGroup(ByRef swflv As ListView)
        ' Clearing first means the nine groups added next have indexes 0 to 8 in the order they
        ' are added. The Groups.Item calls below depend on those indexes, and calling the method
        ' again does not add a second set of groups.
        swflv.Groups.Clear()

        swflv.Groups.Add(New ListViewGroup("Group_prt"))
        swflv.Groups.Item(0).Header = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg043")
        swflv.Groups.Add(New ListViewGroup("Group_ASM"))
        swflv.Groups.Item(1).Header = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg044")
        swflv.Groups.Add(New ListViewGroup("Group_DRW"))
        swflv.Groups.Item(2).Header = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg045")
        swflv.Groups.Add(New ListViewGroup("Group_txt"))
        swflv.Groups.Item(3).Header = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg046")
        swflv.Groups.Add(New ListViewGroup("Group_Office"))
        swflv.Groups.Item(4).Header = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg047")
        swflv.Groups.Add(New ListViewGroup("Group_PDF"))
        swflv.Groups.Item(5).Header = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg048")
        swflv.Groups.Add(New ListViewGroup("Group_XML"))
        swflv.Groups.Item(6).Header = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg049")
        swflv.Groups.Add(New ListViewGroup("Group_jpg"))
        swflv.Groups.Item(7).Header = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg050")
        swflv.Groups.Add(New ListViewGroup("Group_Divers"))
        swflv.Groups.Item(8).Header = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg051")
    End Sub
    ''' <summary>
    ''' Locks the window while the report runs. It disables the toolbar, hides the tabs, shows the
    ''' progress bar, the comment label and the three pictures, and keeps only the tabs whose
    ''' queries are in the report.
    ''' </summary>
    Private Sub DisplayBegin()
        ToolStrip1.Enabled = False
        TabControl1.Enabled = False
        TabControl1.Visible = False

        swfpbProgress.Visible = True
        swflComment.Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg071")
        swflComment.Visible = True
        ' Refresh draws these controls at once, so they appear before the background work starts
        ' and the UI thread becomes busy.
        swfpbProgress.Refresh()
        swflComment.Refresh()
        PictureBox1.Visible = True
        PictureBox2.Visible = True
        PictureBox3.Visible = True
        PictureBox1.Refresh()
        PictureBox2.Refresh()
        PictureBox3.Refresh()

        'Grab display tabs
        Dim _SF_ReorderRebuildShrink As TabPage
        Dim _SF_ListVariableMappings As TabPage
        Dim _Reports_SBOM2 As TabPage
        Dim _TaskClaim As TabPage

        Dim _TabPageRollBack As TabPage
        Dim _TabPageFindDuplicate As TabPage
        Dim _SF_DeletedFilesInVault As TabPage
        Dim _SC_SettingsVariables As TabPage

        Dim _TC_SH_RevisionHistory As TabPage
        Dim _SF_QueryDocumentEnteredEnteredState As TabPage
        Dim _Reports_SBOM1 As TabPage
        Dim _Reports_FBOM_Size As TabPage

        Dim _TC_SH_LinkedFolder_Inherited As TabPage
        Dim _TC_SH_LinkedFolder_Explicit As TabPage
        Dim _TC_SH_ShowTasks As TabPage
        Dim _PDMCheck_BomDelete As TabPage

        Dim _PDMCheck_EmptyFolders As TabPage
        Dim _PDMCheck_BomLatest As TabPage
        Dim _PDMCheck_CharProhibited As TabPage
        Dim _PDMCheck_Draw3D As TabPage

        Dim _PDMCheck_EDrw3D As TabPage
        Dim _PDMCheck_BomBadStatus As TabPage
        Dim _PDMCheck_VerifyNames As TabPage
        Dim _TC_SH_Transition As TabPage

        Dim _TC_SH_VariableFiles As TabPage
        Dim _Reports_DRWWithout3D As TabPage
        Dim _Reports_RefOutVault As TabPage
        Dim _TabPageSqlCustomQuery As TabPage

        _SF_ReorderRebuildShrink = TabControl1.TabPages.Item(0)
        _SF_ListVariableMappings = TabControl1.TabPages.Item(1)
        _Reports_SBOM2 = TabControl1.TabPages.Item(2)
        _TaskClaim = TabControl1.TabPages.Item(3)

        _TabPageRollBack = TabControl1.TabPages.Item(4)
        _TabPageFindDuplicate = TabControl1.TabPages.Item(5)
        _SF_DeletedFilesInVault = TabControl1.TabPages.Item(6)
        _SC_SettingsVariables = TabControl1.TabPages.Item(7)

        _TC_SH_RevisionHistory = TabControl1.TabPages.Item(8)
        _SF_QueryDocumentEnteredEnteredState = TabControl1.TabPages.Item(9)
        _Reports_SBOM1 = TabControl1.TabPages.Item(10)
        _Reports_FBOM_Size = TabControl1.TabPages.Item(11)

        _TC_SH_LinkedFolder_Inherited = TabControl1.TabPages.Item(12)
        _TC_SH_LinkedFolder_Explicit = TabControl1.TabPages.Item(13)
        _TC_SH_ShowTasks = TabControl1.TabPages.Item(14)
        _PDMCheck_BomDelete = TabControl1.TabPages.Item(15)

        _PDMCheck_EmptyFolders = TabControl1.TabPages.Item(16)
        _PDMCheck_BomLatest = TabControl1.TabPages.Item(17)
        _PDMCheck_CharProhibited = TabControl1.TabPages.Item(18)
        _PDMCheck_Draw3D = TabControl1.TabPages.Item(19)

        _PDMCheck_EDrw3D = TabControl1.TabPages.Item(20)
        _PDMCheck_BomBadStatus = TabControl1.TabPages.Item(21)
        _PDMCheck_VerifyNames = TabControl1.TabPages.Item(22)
        _TC_SH_Transition = TabControl1.TabPages.Item(23)

        _TC_SH_VariableFiles = TabControl1.TabPages.Item(24)
        _Reports_DRWWithout3D = TabControl1.TabPages.Item(25)
        _Reports_RefOutVault = TabControl1.TabPages.Item(26)
        _TabPageSqlCustomQuery = TabControl1.TabPages.Item(27)

        'Visibility tab
        TabControl1.TabPages.Clear()
        ' Pages are added in the order of the report's query list, not the designer order. A query
        ' name that matches no case adds nothing.
        For Each _clQuery As myPDMStandard2013.PDMReport.PDMReportConfigData.clQuery In clRapport.lstQuery
            Select Case _clQuery.Name
                Case "QueryToDetermineIfReorderRebuildShrinkAreRequired.sql"
                    TabControl1.TabPages.Add(_SF_ReorderRebuildShrink)
                Case "ListVariableMappings.sql"
                    TabControl1.TabPages.Add(_SF_ListVariableMappings)
                Case "EPDM_AllOperationsWithDocumentsDetailsForASpecificDateAndUser.sql"
                    ' Cases with a Contains check add their page once, even when the same query
                    ' name is listed twice.
                    If TabControl1.TabPages.Contains(_Reports_SBOM2) = False Then TabControl1.TabPages.Add(_Reports_SBOM2)
                Case "Find_checkedout_files.sql"
                    If TabControl1.TabPages.Contains(_TaskClaim) = False Then TabControl1.TabPages.Add(_TaskClaim)
                Case "RolledBackDocuments.sql"
                    TabControl1.TabPages.Add(_TabPageRollBack)
                Case "ShowDuplicateFilenames.sql"
                    TabControl1.TabPages.Add(_TabPageFindDuplicate)
                Case "ShowAllDeletedFilesInVault.sql"
                    If TabControl1.TabPages.Contains(_SF_DeletedFilesInVault) = False Then TabControl1.TabPages.Add(_SF_DeletedFilesInVault)
                Case "ListWhereAllVariablesAreUsed.sql"
                    TabControl1.TabPages.Add(_SC_SettingsVariables)
                Case "ShowRevisionHistory.sql"
                    If TabControl1.TabPages.Contains(_TC_SH_RevisionHistory) = False Then TabControl1.TabPages.Add(_TC_SH_RevisionHistory)
                Case "QueryDocumentsWasInState.sql"
                    If TabControl1.TabPages.Contains(_SF_QueryDocumentEnteredEnteredState) = False Then TabControl1.TabPages.Add(_SF_QueryDocumentEnteredEnteredState)
                Case "SystemHistory.sql"
                    TabControl1.TabPages.Add(_Reports_SBOM1)
                Case "SizeOfProject.sql"
                    TabControl1.TabPages.Add(_Reports_FBOM_Size)
                Case "ShowInheritedAndExplicitGroupFolderPermissions_PDMReport.sql"
                    TabControl1.TabPages.Add(_TC_SH_LinkedFolder_Inherited)
                Case "ShowInheritedAndExplicitUserFolderPermissions_v2_PDMReport.sql"
                    TabControl1.TabPages.Add(_TC_SH_LinkedFolder_Explicit)
                Case "ShowTasks.sql"
                    If TabControl1.TabPages.Contains(_TC_SH_ShowTasks) = False Then TabControl1.TabPages.Add(_TC_SH_ShowTasks)
                Case "PDMCheck_BomDelete.sql"
                    TabControl1.TabPages.Add(_PDMCheck_BomDelete)
                Case "PDMCheck_EmptyFolders.sql"
                    TabControl1.TabPages.Add(_PDMCheck_EmptyFolders)
                Case "PDMCheck_BomLatest.sql"
                    TabControl1.TabPages.Add(_PDMCheck_BomLatest)
                Case "PDMCheck_CharProhibited.sql"
                    TabControl1.TabPages.Add(_PDMCheck_CharProhibited)
                Case "PDMCheck_Drw3D.sql"
                    TabControl1.TabPages.Add(_PDMCheck_Draw3D)
                Case "PDMCheck_3Din3D.sql"
                    TabControl1.TabPages.Add(_PDMCheck_EDrw3D)
                Case "PDMCheck_BomBadStatus.sql"
                    TabControl1.TabPages.Add(_PDMCheck_BomBadStatus)
                Case "PDMCheck_VerifyNames.sql"
                    TabControl1.TabPages.Add(_PDMCheck_VerifyNames)
                Case "QueryGoToState.sql"
                    If TabControl1.TabPages.Contains(_TC_SH_Transition) = False Then TabControl1.TabPages.Add(_TC_SH_Transition)
                Case "ShowVariableValue.sql"
                    If TabControl1.TabPages.Contains(_TC_SH_VariableFiles) = False Then TabControl1.TabPages.Add(_TC_SH_VariableFiles)
                Case "DRW_Without_3D.sql"
                    If TabControl1.TabPages.Contains(_Reports_DRWWithout3D) = False Then TabControl1.TabPages.Add(_Reports_DRWWithout3D)
                Case "RefsOutVault.sql"
                    If TabControl1.TabPages.Contains(_Reports_RefOutVault) = False Then TabControl1.TabPages.Add(_Reports_RefOutVault)
                Case "SQLCustomQuery.sql"
                    If TabControl1.TabPages.Contains(_TabPageSqlCustomQuery) = False Then TabControl1.TabPages.Add(_TabPageSqlCustomQuery)
            End Select
        Next

    End Sub
    ''' <summary>
    ''' Undoes DisplayBegin. It enables and shows the tabs again and hides the progress bar, the
    ''' label and the pictures. It does not restore the tab pages that DisplayBegin removed.
    ''' </summary>
    Private Sub DisplayEnd()
        ToolStrip1.Enabled = True
        TabControl1.Enabled = True
        TabControl1.Visible = True

        swfpbProgress.Visible = False
        swflComment.Visible = False
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        PictureBox3.Visible = False

    End Sub

    ''' <summary>
    ''' The work starts on Shown rather than Load, so the window is already on screen when the
    ''' progress display appears.
    ''' </summary>
    Private Sub clResult_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Work()
    End Sub

    ''' <summary>
    ''' DisplayBegin must run before RunWorkerAsync. The tab filter and the locked controls are then
    ''' in place before any progress event or completion event can arrive.
    ''' </summary>
    Private Sub Work()
        DisplayBegin()
        BackgroundWorker1.RunWorkerAsync()

    End Sub


    ''' <summary>
    ''' Runs on a worker thread. Whatever ProcessWork.Analyse returns goes into e.Result, and
    ''' RunWorkerCompleted later reads it. An exception thrown here reaches RunWorkerCompleted as
    ''' e.Error.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        e.Result = ProcessWork.Analyse(worker, e)
    End Sub


    ''' <summary>
    ''' Runs on the UI thread for each progress report from the worker.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' A window closed and disposed while its report still runs has nothing left to show.
        If IsDisposed Then Exit Sub
        'reporte l'avancement dans la ProgressBar
        'Update With backgroundworker
        If e.ProgressPercentage <= swfpbProgress.Maximum Then swfpbProgress.Value = e.ProgressPercentage Else swfpbProgress.Value = swfpbProgress.Maximum
        swfpbProgress.Refresh()

    End Sub


    ''' <summary>
    ''' Runs on the UI thread once the worker ends. Exactly one branch below applies, chosen in this
    ''' order: cancelled, then failed, then result.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If IsDisposed Then Exit Sub
        ' A cancelled run shows nothing. DisplayEnd still runs, so the window unlocks.
        If e.Cancelled Then
        ElseIf e.Error IsNot Nothing Then
            ' Only the exception message is shown. The window then unlocks without results.
            MessageBox.Show(e.Error.Message)
        ElseIf Not (e.Result Is Nothing) Then
            Dim _PDMReportResults As ProcessPDMReport.PDMReportResults
            ' The result is converted to PDMReportResults at run time, so Analyse has to return
            ' that type for DisplayResults to receive it. A Nothing result skips the display.
            _PDMReportResults = e.Result
            DisplayResults(_PDMReportResults)
        End If

        ' Runs in every case that reaches this line, success or not. Without it, a failed run
        ' would leave the toolbar and the tabs disabled.
        DisplayEnd()

        ' The title control gets its version text, its help option and the user's language only
        ' after the run. Until then it keeps whatever the designer set.
        Title1.mcVersion = "2025 SP1.1"
        Title1.blShowHelp = True
        Title1.mcLanguage = myPDMStandard.iLanguage

    End Sub
End Class

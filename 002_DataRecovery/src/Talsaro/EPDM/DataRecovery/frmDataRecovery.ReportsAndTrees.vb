' Builds the HTML run report for the form and drives two checkable folder trees: one of Windows
' folders and one of vault folders. It also provides vault folder pickers and loads Excel sheet
' names into a combo box. CreateGeneralGroupReport adds a general group to myPDMReport, filled
' from whichever operation object matches the choice index. CreateReport then writes the report
' and keeps its folder in PathRapport, so later reports in the session land in that same folder.
' Both trees load subfolders lazily, one level ahead of what is shown. Each tree's Tag acts as a
' flag that stops re-entry while check states spread through the tree.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace Talsaro.EPDM.DataRecovery
Partial Public Class frmDataRecovery
    Inherits System.Windows.Forms.Form


#Region "Variables"



#End Region



    ''' <summary>
    ''' Create PDM report 
    ''' </summary>
    ''' <param name="blshow"></param>
    Private Sub CreateReport(ByVal blshow As Boolean, oDateTime As DateTime)
        ' Works out the report path. A new dated folder is created only when PathRapport is still
        ' empty. The folder name uses an hour and minute that are not zero-padded, so 9:05 gives
        ' "9.5". The file name adds the seconds.
        Try
            Dim stPath As String = ""
            Dim blDo As Boolean = False
            ' blDo is True only for the first report, when a folder is created. Only in that case
            ' is Explorer opened on the file afterwards.
            If PathRapport = String.Empty Then
                blDo = True
                If rtOptions.Configuration.General_PathReport <> String.Empty Then
                    ' Directory.CreateDirectory returns the existing directory when it is already
                    ' there. Two runs in the same minute therefore share one folder.
                    Dim ofolder As IO.DirectoryInfo = IO.Directory.CreateDirectory(rtOptions.Configuration.General_PathReport & "\" & _
                      "DataRecovery" & "_" & Format(Date.Now.Date, "yyyy-MM-dd_") & Date.Now.Hour & "." & Date.Now.Minute)
                    stPath = ofolder.FullName & "\" & My.Computer.Name.ToUpper & " - " & "DataRecovery" & " " & Format(Date.Now.Date, "yyyy-MM-dd_") & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".html"
                Else
                    ' When no report path is configured, the folder is placed under the directory
                    ' in the Temp environment variable.
                    Dim ofolder As IO.DirectoryInfo = IO.Directory.CreateDirectory(Environment.GetEnvironmentVariable("Temp") & "\" & _
                        "DataRecovery" & "_" & Format(Date.Now.Date, "yyyy-MM-dd_") & Date.Now.Hour & "." & Date.Now.Minute)
                    stPath = ofolder.FullName & "\" & My.Computer.Name.ToUpper & " - " & "DataRecovery" & " " & Format(Date.Now.Date, "yyyy-MM-dd_") & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".html"
                End If
            Else
                ' No directory is created in this branch, so the folder remembered in PathRapport
                ' must still exist.
                stPath = PathRapport & "\" & My.Computer.Name.ToUpper & " - " & "DataRecovery" & " " & Format(Date.Now.Date, "yyyy-MM-dd_") & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".html"
            End If
            ' Storing the folder here sends every later call into the Else branch above, so later
            ' reports are written beside the first one.
            PathRapport = IO.Path.GetDirectoryName(stPath)

            With myPDMReport
                .CreateReport(stPath, Nothing, "", oDateTime)
                If blshow = True Then
                    ' Opens the finished report through the shell.
                    myCADstandard.mcStandard.ShellFile(stPath, "")

                    If blDo = True Then
                        ' The /select switch opens Explorer with the new report highlighted. A
                        ' one-second pause and a forced garbage collection with finalizers follow.
                        Process.Start("Explorer.exe", "/select," & stPath)
                        System.Threading.Thread.Sleep(1000)
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    End If
                End If

            End With
        Catch ex As Exception
            ' Errors are logged and not rethrown, so the caller cannot tell whether the report was
            ' written.
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Create PDM report
    ''' </summary>
    Private Function CreateGeneralGroupReport(ByVal iChoiceindex As Integer, dtEndDate As DateTime) As Boolean
        ' Returns False when there is no report object or when any step throws. Otherwise it
        ' returns True.
        Try
            If myPDMReport Is Nothing Then Return False

            ' Calcul du temps mis pour traiter les fichiers 
            Dim subTime As TimeSpan = dtEndDate - dtStartDate
            ' ts stays a zero TimeSpan when no stopwatch exists, and a choice of 4 then reports
            ' zero time.
            Dim ts As TimeSpan
            If Watch IsNot Nothing Then
                Watch.Stop()
                ts = Watch.Elapsed
            End If
            Dim GroupGeneral As myPDMStandard2013.myPDMReport.MyReportGeneral = myPDMReport.AddGroupGeneral()
            ' The first row holds a fixed version label. A free licence adds a second row with the
            ' value 50 passed into the trial message.
            GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg230", "", "", "", "", "", ""), "2025 SP1.1", "")
            If myPDMStandard2013.Standard.IsFreeLicence = True Then
                GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg230", "", "", "", "", "", ""), myCADstandard.mcmyCAD.Traduction2("msgfreeTrial", (50).ToString(), "", "", "", "", ""), "")
            End If
            ' Choice 4 takes its time from the stopwatch, and every other choice uses the date
            ' difference. A span of 1 day 2:03:04 is written as 1, msg217, 2, msg218, 3, msg219,
            ' 4, msg220. The Days part carries anything beyond 24 hours.
            If iChoiceindex = 4 Then
                GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg065", "", "", "", "", "", ""), ts.Days & myCADstandard.mcmyCAD.Traduction2("msg217", "", "", "", "", "", "") & ts.Hours & myCADstandard.mcmyCAD.Traduction2("msg218", "", "", "", "", "", "") & ts.Minutes & myCADstandard.mcmyCAD.Traduction2("msg219", "", "", "", "", "", "") & ts.Seconds & myCADstandard.mcmyCAD.Traduction2("msg220", "", "", "", "", "", ""), "Time")
            Else
                GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg065", "", "", "", "", "", ""), subTime.Days & myCADstandard.mcmyCAD.Traduction2("msg217", "", "", "", "", "", "") & subTime.Hours & myCADstandard.mcmyCAD.Traduction2("msg218", "", "", "", "", "", "") & subTime.Minutes & myCADstandard.mcmyCAD.Traduction2("msg219", "", "", "", "", "", "") & subTime.Seconds & myCADstandard.mcmyCAD.Traduction2("msg220", "", "", "", "", "", ""), "Time")
            End If
            ' The choice index selects which operation object supplies the count rows. Other index
            ' values add only the version and time rows.
            Select Case iChoiceindex
                Case 2
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg066", "", "", "", "", "", ""), CStr(oCopy.si32TotalFile), "Nbr")
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg052-1", "", "", "", "", "", ""), oCopy.ReportOk.GetItems.Count.ToString, "Nbr")
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg066-2", "", "", "", "", "", ""), oCopy.ReportFiler.GetItems.Count.ToString, "Nbr")
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg066-3", "", "", "", "", "", ""), CStr(oCopy.temporaryFile), "Nbr")
                    ' When nothing already existed, the group whose name matches the translated
                    ' msg053 is removed from clGroups, so its empty section is not written.
                    ' FindIndex returns -1 when there is no match, hence the check for >= 0.
                    If (oCopy.ReportAlreadyExist.GetItems.Count > 0) Then
                        GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg053-1", "", "", "", "", "", ""), oCopy.ReportAlreadyExist.GetItems.Count.ToString, "Nbr")
                    Else
                        Dim foundindex As Integer = myPDMReport.clGroups.FindIndex(Function(m) m.Name = myCADstandard.mcmyCAD.Traduction2("msg053", "", "", "", "", "", ""))
                        If (foundindex >= 0) Then
                            myPDMReport.clGroups.RemoveAt(foundindex)
                        End If
                    End If
                    ' Errors follow the same rule. With no errors, the group named by msg054 is
                    ' removed.
                    If (oCopy.ReportError.GetItems.Count > 0) Then
                        GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg097", "", "", "", "", "", ""), oCopy.ReportError.GetItems.Count.ToString, "Nbr")
                    Else
                        Dim foundindex As Integer = myPDMReport.clGroups.FindIndex(Function(m) m.Name = myCADstandard.mcmyCAD.Traduction2("msg054", "", "", "", "", "", ""))
                        If (foundindex >= 0) Then
                            myPDMReport.clGroups.RemoveAt(foundindex)
                        End If
                    End If

                    ' Each message has the form text§detail, and the two halves fill separate
                    ' columns. A message without § makes index 1 fail, and the outer Catch then
                    ' returns False.
                    If (oCopy.lstmessage IsNot Nothing AndAlso oCopy.lstmessage.Count > 0) Then
                        ' A new info group is created and assigned to ReportInfo on each call that
                        ' has messages.
                        oCopy.ReportInfo = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg054-1", "", "", "", "", "", ""))
                        For Each oMessage As String In oCopy.lstmessage
                            Dim stMessageParts() As String = oMessage.Split("§"c)
                            oCopy.ReportInfo.AddItem(stMessageParts(0), myCADstandard.mcmyCAD.Traduction2("msg079-1", "", "", "", "", "", ""), stMessageParts(1), 0.0, 0)
                        Next
                    End If

                Case 3
                    ' Each row is added only when its archive object or its check-in report
                    ' exists.
                    If (oArchiveAction IsNot Nothing) Then
                        GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg066-1", "", "", "", "", "", ""), oArchiveAction.CheckinFileCount.ToString, "Nbr")
                        If (oArchiveAction.myReportOk_Checkin IsNot Nothing) Then GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg100", "", "", "", "", "", ""), oArchiveAction.myReportOk_Checkin.GetItems.Count.ToString, "Nbr")
                        If (oArchiveAction.myReportError_Checkin IsNot Nothing) Then GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg101", "", "", "", "", "", ""), oArchiveAction.myReportError_Checkin.GetItems.Count.ToString, "Nbr")
                    End If

                Case 4
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg114", "", "", "", "", "", ""), CStr(oImport.si32TotalFile), "Nbr")
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg103", "", "", "", "", "", ""), CStr(oImport.ReportOk.GetItems.Count), "Nbr")
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg128", "", "", "", "", "", ""), CStr(oImport.ReportError.GetItems.Count), "Nbr")
                    ' The not-found row appears only when at least one file was not found.
                    If (oImport.ReportNoFound.GetItems.Count > 0) Then GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg125", "", "", "", "", "", ""), CStr(oImport.ReportNoFound.GetItems.Count), "Nbr")

                Case 5
                    ' Extraction type 0 uses file-count labels, and the folder type uses
                    ' folder-count labels. Any other type adds no count rows.
                    If (oExtract.clSettings.TypeExtraction = 0) Then
                        GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg066", "", "", "", "", "", ""), CStr(oExtract.si32TotalFile), "Nbr")
                        GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg099", "", "", "", "", "", ""), CStr(oExtract.si32SuccessFile), "Nbr")
                        GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg097", "", "", "", "", "", ""), CStr(oExtract.si32FailFile), "Nbr")
                    ElseIf (oExtract.clSettings.TypeExtraction = clDeclare.ExtractionType.eFolders) Then
                        GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg154", "", "", "", "", "", ""), CStr(oExtract.si32TotalFile), "Nbr")
                        GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg155", "", "", "", "", "", ""), CStr(oExtract.si32SuccessFile), "Nbr")
                        GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction2("msg156", "", "", "", "", "", ""), CStr(oExtract.si32FailFile), "Nbr")
                    End If

                Case 6 'EtatDeReferences
                    ' Records the path, reference and new reference text boxes, each wrapped in
                    ' double quotes.
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction("Dependencies.msg09", "", "", "", "", ""), """" & swftbPath.Text & """", "")
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction("Dependencies.msg10", "", "", "", "", ""), """" & swftbReference.Text & """", "")
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction("Dependencies.msg11", "", "", "", "", ""), """" & swftbNewReference.Text & """", "")
                    ' Concatenates the labels of the ticked document types, each followed by a
                    ' space. With nothing ticked the row's value is empty.
                    Dim stCheck As String = ""
                    If swfcbCheckPart.Checked = True Then stCheck = stCheck & myCADstandard.mcmyCAD.Traduction("Dependencies.msg29", "", "", "", "", "") & " "
                    If swfcbCheckAssembly.Checked = True Then stCheck = stCheck & myCADstandard.mcmyCAD.Traduction("Dependencies.msg30", "", "", "", "", "") & " "
                    If swfcbCheckDrawing.Checked = True Then stCheck = stCheck & myCADstandard.mcmyCAD.Traduction("Dependencies.msg31", "", "", "", "", "") & " "
                    GroupGeneral.addItem(myCADstandard.mcmyCAD.Traduction("Dependencies.msg12", "", "", "", "", ""), stCheck, "")

            End Select

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Charger les dossiers Windows
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tvWindows_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles tvWindows.BeforeExpand
        Cursor = Cursors.WaitCursor
        ' The children already exist, so this fills in the grandchildren, which lets the next
        ' level show expand glyphs. Only childless nodes are scanned, so re-expanding adds no
        ' duplicates. A folder with no subfolders is scanned again on each expand.
        For Each tnSubNode As TreeNode In e.Node.Nodes
            If tnSubNode.Nodes.Count = 0 Then
                AddNodesWindows(tnSubNode)
            End If
        Next
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Check box windows
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tvWindows_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles tvWindows.AfterCheck
        ' Setting Checked inside CheckNodeWindows raises AfterCheck again. While Tag is True those
        ' nested events do nothing. CBool of an unset Tag is False, so the first user click gets
        ' through.
        If Not CBool(tvWindows.Tag) Then
            tvWindows.Tag = True
            Cursor = Cursors.WaitCursor
            btnOk.Enabled = False
            btnPrevious.Enabled = False

            swfProgress.Visible = True
            swfProgress.Style = ProgressBarStyle.Marquee
            ' Marquee style animates without real progress values while the tree is updated.
            swfProgress.Value = swfProgress.Maximum
            lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg067", "", "", "", "", "", "")

            ' Pushes the new state down to every loaded descendant.
            CheckNodeWindows(e.Node, e.Node.Checked, False)
            ' Unchecking also clears every ancestor, so no parent stays checked while one of its
            ' children is excluded. Checking a node leaves its ancestors unchanged.
            If Not e.Node.Checked Then
                If Not (e.Node.Parent Is Nothing) Then
                    CheckNodeWindows(e.Node.Parent, e.Node.Checked, True)
                End If
            End If
            tvWindows.Tag = False

            swfProgress.Visible = False
            Cursor = Cursors.Default
            btnOk.Enabled = True
            btnPrevious.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' blParent sets the direction. False recurses down through the children, and True walks up the
    ''' parent chain to the root. DoEvents keeps the marquee moving during long recursions, but it
    ''' also lets other queued UI events run in the middle of the update.
    ''' </summary>
    Private Sub CheckNodeWindows(ByVal oNodeParent As TreeNode, bChecked As Boolean, blParent As Boolean)
        oNodeParent.Checked = bChecked
        If Not blParent Then
            For Each tnSubNode As TreeNode In oNodeParent.Nodes
                CheckNodeWindows(tnSubNode, bChecked, blParent)
                Application.DoEvents()
            Next
        Else
            If Not (oNodeParent.Parent Is Nothing) Then
                CheckNodeWindows(oNodeParent.Parent, bChecked, blParent)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The parent's Tag must hold a full folder path string. Each child uses the part after the
    ''' last backslash as both its key and its text, stores its own full path in Tag, and inherits
    ''' the parent's check state. An exception such as access denied is logged, and the remaining
    ''' subfolders of that parent are skipped.
    ''' </summary>
    Private Sub AddNodesWindows(ByVal oNodeParent As TreeNode)
        '================================================================================
        ' Ajouter les sous-arboresences pour cette arboresence
        '================================================================================
        Try
            For Each stDirectory As String In System.IO.Directory.GetDirectories(oNodeParent.Tag)
                Dim oNode As TreeNode = oNodeParent.Nodes.Add(stDirectory.Substring(stDirectory.LastIndexOf("\") + 1), _
                stDirectory.Substring(stDirectory.LastIndexOf("\") + 1))
                oNode.Tag = stDirectory
                oNode.Checked = oNodeParent.Checked
                oNode.Expand()
            Next
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Browsing needs a logged-in vault. The start folder is looked up only when the typed path
        ' exists on disk. A cancelled dialog returns Nothing and leaves the text unchanged.
        If oVault.IsLoggedIn Then
            Dim ofolder As IEdmFolder5, ofolderStart As IEdmFolder5 = Nothing
            If IO.Directory.Exists(swftxtFolderEPDM.Text) Then ofolderStart = oVault.GetFolderFromPath(swftxtFolderEPDM.Text)
            ofolder = CType(oVault, IEdmVault11).BrowseForFolder2(0, myCADstandard.mcmyCAD.Traduction2("msg003", "", "", "", "", "", ""), ofolderStart, 2)
            If Not ofolder Is Nothing Then
                swftxtFolderEPDM.Text = ofolder.LocalPath
            End If
        Else
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg027", "", "", "", "", "", ""), Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub


    ''' <summary>
    ''' Afficher les sous dossiers
    ''' </summary>
    Private Sub AddNodesEPDM(ByVal oNodeParent As TreeNode)
        '================================================================================
        ' Parcourir un dossier pour obtenir les sous-dossiers
        '================================================================================
        Dim oSubFolder As IEdmFolder5
        ' Each node's Tag must hold an IEdmFolder5. Subfolders are enumerated with a position
        ' object until it reports IsNull. Each child gets image index 0 and stores its folder in
        ' Tag. There is no Try, so vault errors reach the caller.
        Dim pos5 As IEdmPos5

        Dim folderInfo As IEdmFolder5 = oNodeParent.Tag
        pos5 = folderInfo.GetFirstSubFolderPosition
        While Not pos5.IsNull
            oSubFolder = folderInfo.GetNextSubFolder(pos5)
            oNodeParent.Nodes.Add(oSubFolder.Name, oSubFolder.Name, 0).Tag = oSubFolder
        End While
    End Sub

    ''' <summary>
    ''' Unlike the Windows tree, this loads the children of any unloaded node before recursing into
    ''' it. Checking one node therefore loads and checks its whole vault subtree, not just the
    ''' visible part.
    ''' </summary>
    Private Sub CheckNodeEPDM(ByVal oNodeParent As TreeNode, bChecked As Boolean)
        oNodeParent.Checked = bChecked
        For Each tnSubNode As TreeNode In oNodeParent.Nodes
            If tnSubNode.Nodes.Count = 0 Then AddNodesEPDM(tnSubNode)
            CheckNodeEPDM(tnSubNode, bChecked)
        Next
    End Sub

    Private Sub tvEPDM_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles tvEPDM.BeforeExpand
        Cursor = Cursors.WaitCursor
        For Each tnSubNode As TreeNode In e.Node.Nodes
            If tnSubNode.Nodes.Count = 0 Then
                AddNodesEPDM(tnSubNode)
            End If
        Next
        Cursor = Cursors.Default
    End Sub

    Private Sub tvEPDM_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles tvEPDM.AfterCheck
        ' Uses the same Tag guard as the Windows tree, so the Checked changes made during
        ' recursion do not re-enter this handler.
        If Not CBool(tvEPDM.Tag) Then
            tvEPDM.Tag = True
            Cursor = Cursors.WaitCursor
            btnOk.Enabled = False
            btnPrevious.Enabled = False
            CheckNodeEPDM(e.Node, e.Node.Checked)
            ' Unchecking a folder clears all its ancestors up to the root.
            If Not e.Node.Checked Then
                If Not (e.Node.Parent Is Nothing) Then
                    CheckNodeEPDMParent(e.Node.Parent, e.Node.Checked)
                End If
            End If
            Cursor = Cursors.Default
            btnOk.Enabled = True
            btnPrevious.Enabled = True
            tvEPDM.Tag = False

        End If
    End Sub
    ''' <summary>
    ''' Walks from the given node up to the root, setting the same state on each one.
    ''' </summary>
    Private Sub CheckNodeEPDMParent(ByVal oNodeParent As TreeNode, bChecked As Boolean)
        oNodeParent.Checked = bChecked
        If Not (oNodeParent.Parent Is Nothing) Then
            CheckNodeEPDMParent(oNodeParent.Parent, bChecked)
        End If
    End Sub
    ''' <summary>
    ''' Collects the topmost checked nodes below the root. Once a checked node is found, its
    ''' descendants are not visited, because it stands for its whole subtree. The root is never
    ''' collected. For example, root &gt; A checked &gt; A1 checked, and B unchecked &gt; B1
    ''' checked, yields A and B1.
    ''' </summary>
    Private Sub GetFolderToArchive(ByVal oNodeParent As TreeNode, ByRef lFolderID As List(Of Integer), ByRef lFolderName As List(Of String))
        If oNodeParent.Checked AndAlso Not (oNodeParent.Parent Is Nothing) Then
            lFolderID.Add(CType(oNodeParent.Tag, IEdmFolder5).ID)
            lFolderName.Add(oNodeParent.FullPath)
        Else
            For Each tnSubNode As TreeNode In oNodeParent.Nodes
                GetFolderToArchive(tnSubNode, lFolderID, lFolderName)
            Next
        End If
    End Sub

    Private Sub btnSelectFolder_Click(sender As Object, e As EventArgs) Handles btnSelectFolder.Click
        ' Besides showing the local path, the chosen IEdmFolder5 is kept in the text box's Tag.
        ' Progress and the status label are reset for the next run.
        If oVault.IsLoggedIn Then
            Dim ofolder As IEdmFolder5, ofolderStart As IEdmFolder5 = Nothing
            If IO.Directory.Exists(swftxtRootFolderPath.Text) Then ofolderStart = oVault.GetFolderFromPath(swftxtRootFolderPath.Text)
            ofolder = CType(oVault, IEdmVault11).BrowseForFolder2(0, myCADstandard.mcmyCAD.Traduction2("msg068", "", "", "", "", "", ""), ofolderStart, 2)
            If Not ofolder Is Nothing Then
                swftxtRootFolderPath.Text = ofolder.LocalPath
                swftxtRootFolderPath.Tag = ofolder
                swfProgress.Value = 0
                lblTraitement.Text = ""
                lblTraitement.Refresh()
            End If
        Else
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg027", "", "", "", "", "", ""), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

#Region "fonctions"


    ''' <summary>
    ''' Creates the task unstarted and then starts it on the thread pool. loadExcelFileAsync returns
    ''' True on every path, so the task's result carries no failure information.
    ''' </summary>
    Private Function ReadExcelFileAsync2(ByVal stExcelFile As String) As Task(Of Boolean)
        Dim oTask As New Task(Of Boolean)(Function()
                                              Return loadExcelFileAsync(stExcelFile)
                                          End Function)
        oTask.Start()
        Return oTask
    End Function


    ''' <summary>
    ''' A missing file returns True at once and leaves the sheet combo unchanged.
    ''' </summary>
    Private Function loadExcelFileAsync(ByVal stExcelFile As String) As Boolean
        If Not System.IO.File.Exists(stExcelFile) Then
            Return True
        End If
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            ' xlApp is always Nothing at this point, so a new instance is created on every call. A
            ' new automation instance reports Visible False, which leads to the KillProcess call
            ' and a second instance.
            If xlApp Is Nothing Then
                xlApp = New Microsoft.Office.Interop.Excel.Application
                If xlApp.Visible = False Then
                    myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.Excel, True, True, 0)
                    xlApp = New Microsoft.Office.Interop.Excel.Application
                End If
                xlApp.Visible = False
            End If
            ' The third argument opens the workbook read-only.
            Dim oBook As Microsoft.Office.Interop.Excel.Workbook = xlApp.Workbooks.Open(stExcelFile, , True)
            ' Sheet names are gathered into a plain list on the worker thread. Invoke then fills
            ' the combo on the UI thread, because controls must not be touched from the worker.
            ' Index 0 selects the first sheet.
            Dim lstSheets As New List(Of String)
            For Each oExcel As Microsoft.Office.Interop.Excel.Worksheet In oBook.Sheets
                lstSheets.Add(oExcel.Name)
            Next
            Me.Invoke(New MethodInvoker(Sub()
                                            swfcbxSheetName.Items.Clear()
                                            For Each stSheet As String In lstSheets
                                                swfcbxSheetName.Items.Add(stSheet)
                                            Next
                                            swfcbxSheetName.SelectedIndex = 0
                                        End Sub))
            ' After closing the workbook and quitting Excel, KillProcess is called again for the
            ' Excel process type.
            oBook.Close()
            If xlApp IsNot Nothing AndAlso xlApp.Visible = False Then
                xlApp.Quit()
                xlApp = Nothing
            End If
            myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.Excel, True, False, 0)

        Catch ex As Exception
            ' On any failure the combo is left as it was, and the method still returns True below.
            myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.Excel, True, False, 0)
        Finally
            xlApp = Nothing
        End Try
        Return True
    End Function
#End Region

End Class
End Namespace

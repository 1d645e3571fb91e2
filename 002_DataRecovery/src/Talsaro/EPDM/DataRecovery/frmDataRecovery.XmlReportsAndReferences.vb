' Builds, merges and presents the result reports of the data recovery form, and runs reference
' changes through ServiceDependencies. CreateRapportByXmlList parses report XML files into one
' MyReport each. It then merges them into the form-level myPDMReport, matching groups by name and
' general items by file name with time and count summing, and hands the result to CreateReport.
' ChangeDependenciesAuto and ChangeDependenciesManually configure a ServiceDependencies from the
' same form check boxes; the manual path writes its outcome into four groups of a fresh
' myPDMReport. RefreshFormEndExecution runs after a job: it filters, shows or saves myPDMReport,
' may trigger the XML merge, then clears myPDMReport and the copy, archive, extract and import
' service fields.
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myPDMSwManager
Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMReport
Imports myPDMStandard2013.myPDMPanel
Imports System.Data.SqlClient
Imports System.Xml


Namespace Talsaro.EPDM.DataRecovery
Partial Public Class frmDataRecovery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Permet de créer un rapport par l'intermediaire de la liste des fichiers xml sélectionnés dans l'écran de paramétrage des rapports
    ''' </summary>
    ''' <param name="lstPathXml">liste des fichiers Xml sélectionnés</param>
    ''' <param name="blShow">Affichage du rapport</param>
    ''' <remarks></remarks>
    Public Sub CreateRapportByXmlList(lstPathXml As List(Of String), ByVal blShow As Boolean)
        ' Every file is parsed into its own report before any merging starts, and myPDMReport is
        ' only replaced after that, so a file that throws while being parsed never leaves partial
        ' items in the merged report.
        Dim lstMyReport As New List(Of myPDMStandard2013.myPDMReport.MyReport)
        ' Files that cannot be read as XML are left out of the merge and left in the folder.
        Dim lstXmlNotRead As New List(Of String)

        Try

            For Each stXmlDocumentPath In lstPathXml
                Dim oXmlDocument As New XmlDocument
                ' An empty path is skipped and adds no report. A non-empty path to a missing file
                ' still adds a report holding only its empty general group, which merges to
                ' nothing.
                If stXmlDocumentPath <> String.Empty Then
                    Dim myNewPDMReport As New myPDMStandard2013.myPDMReport.MyReport("FARO2014", "", Nothing, "",
                                                                                     myCADstandard.iLanguage)
                    Dim myGeneralGroup As MyReportGeneral = myNewPDMReport.AddGroupGeneral()

                    If System.IO.File.Exists(stXmlDocumentPath) Then

                        Try
                            ' Continue For also skips the Add at the end of this iteration, so no
                            ' empty report stands in for the unreadable file.
                            oXmlDocument.Load(stXmlDocumentPath)
                        Catch ex As Exception
                            myCADstandard.myCAD_WriteInLog("error in 'CreateRapportByXmlList' reading " & stXmlDocumentPath, False, Nothing)
                            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                            lstXmlNotRead.Add(stXmlDocumentPath)
                            Continue For
                        End Try


                        ' The groups are read from a child element named Report under the document
                        ' root, not from the root itself. If that element is absent, the file
                        ' contributes an empty report and is still deleted later.
                        Dim oXMLRoot As XmlNode = oXmlDocument.DocumentElement.SelectSingleNode("Report")

                        If Not IsNothing(oXMLRoot) Then

                            ' Two passes over the same children: the first feeds only the General
                            ' element into the general block through addItem, and the second turns
                            ' each other element into a named group through AddGroup.
                            For Each xnGroup As XmlNode In oXMLRoot.ChildNodes

                                If xnGroup.Name = "General" Then
                                    For Each xnItem As XmlNode In xnGroup.ChildNodes
                                        Dim stNameFile As String = String.Empty
                                        Dim stResult As String = String.Empty
                                        Dim pstComment As String = String.Empty

                                        ' Fields are matched by local name; a missing field stays
                                        ' empty and a repeated one keeps its last value. Example:
                                        ' an item with only PathName a.sldprt and Result 3 is
                                        ' added as (a.sldprt, 3, empty Comment), which the merge
                                        ' below treats as last-wins.
                                        For Each xnField As XmlNode In xnItem.ChildNodes

                                            If xnField.LocalName = "PathName" Then
                                                stNameFile = xnField.InnerText
                                            End If

                                            If xnField.LocalName = "Result" Then
                                                stResult = xnField.InnerText
                                            End If

                                            If xnField.LocalName = "Comment" Then
                                                pstComment = xnField.InnerText
                                            End If

                                        Next

                                        myGeneralGroup.addItem(stNameFile, stResult, pstComment)

                                    Next
                                End If
                            Next
                            For Each xnGroup As XmlNode In oXMLRoot.ChildNodes
                                If xnGroup.Name <> "General" Then
                                    ' Each non-General child must carry a Name attribute;
                                    ' otherwise this line throws, the outer Catch logs it, and
                                    ' nothing is merged or deleted.
                                    Dim myNewGroup As MyReportGroup = myNewPDMReport.AddGroup(xnGroup.Attributes("Name").InnerText)

                                    For Each xnItem As XmlNode In xnGroup.ChildNodes
                                        Dim stNameFile As String = String.Empty
                                        Dim stResult As String = String.Empty
                                        Dim pstComment As String = String.Empty
                                        For Each xnField As XmlNode In xnItem.ChildNodes

                                            If xnField.LocalName = "PathName" Then
                                                stNameFile = xnField.InnerText
                                            End If

                                            If xnField.LocalName = "Result" Then
                                                stResult = xnField.InnerText
                                            End If

                                            If xnField.LocalName = "Comment" Then
                                                pstComment = xnField.InnerText
                                            End If

                                        Next

                                        myNewGroup.AddItem(stNameFile, stResult, pstComment, 0, 0)

                                    Next

                                End If

                            Next

                        End If
                    End If
                    lstMyReport.Add(myNewPDMReport)
                End If
            Next

            ' The form-level myPDMReport is replaced by a new report with only a general group, so
            ' after this call it holds exactly what the parsed files contributed.
            myPDMReport = New MyReport("FARO2014", String.Empty, Nothing, "", myCADstandard.iLanguage)
            myPDMReport.AddGroupGeneral()

            For Each myxmlRapport In lstMyReport

                For Each myxmlGp In myxmlRapport.clGroups

                    ' Groups are matched by equal Name: the first report to bring a name creates
                    ' the group and later reports append to it. Items are appended without any
                    ' duplicate check, so an item listed in two reports appears twice.
                    Dim myNewGroup As MyReportGroup = myPDMReport.clGroups.Find(Function(mygp) mygp.Name = myxmlGp.Name)

                    If myNewGroup Is Nothing Then
                        myNewGroup = myPDMReport.AddGroup(myxmlGp.Name)
                    End If
                    For Each myit In myxmlGp.GetItems

                        myNewGroup.AddItem(myit.NameFile, myit.Result, myit.Comment, 0, 0)

                    Next

                Next
                For Each xmlItem In myxmlRapport.clInfoG.GetItems

                    ' General items are keyed by NameFile. The first report to bring a name adds
                    ' the item, and later reports combine into it according to the incoming item's
                    ' Comment, which acts as the merge rule (Time, Nbr or empty).
                    Dim mergedItem As MyReportItem = myPDMReport.clInfoG.GetItems.Find(Function(item) item.NameFile = xmlItem.NameFile)

                    If mergedItem Is Nothing Then
                        myPDMReport.clInfoG.addItem(xmlItem.NameFile, xmlItem.Result, xmlItem.Comment)
                    Else
                        Select Case xmlItem.Comment
                            Case "Time"

                                ' mergedItem holds the running total already in the merged report and
                                ' xmlItem holds the value from the report being merged in.
                                Dim stTime() As String = mergedItem.Result.Split(Convert.ToChar(","))
                                Dim stTimeG() As String = xmlItem.Result.Split(Convert.ToChar(","))

                                ' Each Result needs at least four comma-separated parts. The first
                                ' two characters of part 0 (days) and the first three of parts 1
                                ' to 3 (hours, minutes, seconds) must convert to integers;
                                ' Convert.ToInt32 accepts surrounding spaces. Example: parts 01, "
                                ' 02", " 30", " 15" give 1 day 2:30:15. A shorter part or a
                                ' non-numeric prefix throws and ends the whole merge in the outer
                                ' Catch.
                                Dim tsTime As New TimeSpan(Convert.ToInt32(stTime(0).Substring(0, 2)), Convert.ToInt32(stTime(1).Substring(0, 3)), Convert.ToInt32(stTime(2).Substring(0, 3)), Convert.ToInt32(stTime(3).Substring(0, 3)))
                                Dim tsTimeG As New TimeSpan(Convert.ToInt32(stTimeG(0).Substring(0, 2)), Convert.ToInt32(stTimeG(1).Substring(0, 3)), Convert.ToInt32(stTimeG(2).Substring(0, 3)), Convert.ToInt32(stTimeG(3).Substring(0, 3)))

                                ' Add carries overflow between units. Example: 1 day 2:30:15 plus
                                ' 0 days 23:45:50 gives 2 days 2:16:05. The text written back is
                                ' the next input of the parsing above, so the msg217 to msg220
                                ' texts must keep the layout the Split and Substring calls expect.
                                Dim tsTotal As TimeSpan = tsTime.Add(tsTimeG)
                                mergedItem.Result = tsTotal.Days & myCADstandard.mcmyCAD.Traduction2("msg217", "", "", "", "", "", "") & tsTotal.Hours & myCADstandard.mcmyCAD.Traduction2("msg218", "", "", "", "", "", "") & tsTotal.Minutes & myCADstandard.mcmyCAD.Traduction2("msg219", "", "", "", "", "", "") & tsTotal.Seconds & myCADstandard.mcmyCAD.Traduction2("msg220", "", "", "", "", "", "")

                            Case "Nbr"
                                ' Counts are summed, except on tabs 2, 3 and 4. There, the item
                                ' named by the translated msg066, msg066-1 or msg114 respectively
                                ' keeps the value from the first report. Val reads the leading
                                ' number and CInt rounds it; example: 12 merged with 5 gives 17.
                                Select Case swftbDataRecovery.SelectedIndex
                                    Case 2
                                        If mergedItem.NameFile <> myCADstandard.mcmyCAD.Traduction2("msg066", "", "", "", "", "", "") Then
                                            ' A Result that is not a number counts as 0, so one
                                            ' bad count does not end the whole merge.
                                            mergedItem.Result = Convert.ToString(CInt(Val(mergedItem.Result)) + CInt(Val(xmlItem.Result)))
                                        End If
                                    Case 3

                                        If mergedItem.NameFile <> myCADstandard.mcmyCAD.Traduction2("msg066-1", "", "", "", "", "", "") Then
                                            mergedItem.Result = Convert.ToString(CInt(Val(mergedItem.Result)) + CInt(Val(xmlItem.Result)))
                                        End If
                                    Case 4

                                        If mergedItem.NameFile <> myCADstandard.mcmyCAD.Traduction2("msg114", "", "", "", "", "", "") Then
                                            mergedItem.Result = Convert.ToString(CInt(Val(mergedItem.Result)) + CInt(Val(xmlItem.Result)))
                                        End If
                                    Case Else
                                        mergedItem.Result = Convert.ToString(CInt(Val(mergedItem.Result)) + CInt(Val(xmlItem.Result)))
                                End Select
                            ' VB compares Nothing and an empty string as equal here, so both make
                            ' the last report's Result win. Any other Comment leaves the first
                            ' value untouched.
                            Case String.Empty, Nothing
                                mergedItem.Result = xmlItem.Result
                        End Select
                    End If

                Next

            Next

            ' CreateReport works on the myPDMReport built above; blShow is passed through
            ' unchanged, and the date is taken when the merge ends.
            CreateReport(blShow, Date.Now)

            ' Files are deleted only after every report has been merged and CreateReport has
            ' returned. Any exception before this point leaves them on disk, as are the files that
            ' could not be read.
            For Each stXmlPath In lstPathXml
                ' File.Delete does not throw for a path that no longer exists, so a listed file
                ' that was already gone passes silently.
                If Not lstXmlNotRead.Contains(stXmlPath) Then System.IO.File.Delete(stXmlPath)
            Next

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("error in 'CreateRapportByXmlList'", False, Nothing)
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' Permet de modifier un ou plusieurs liens dans plusieurs assemblages que l'on defini par de multiple parametrages
    ''' </summary>
    ''' <param name="blShow">Permet de savoir si l'ecran de validation des modifications doit s'afficher</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChangeDependenciesAuto(blShow As Boolean) As Boolean
        ' Returns False when the run cannot start, is stopped or throws. Returns True when no file
        ' has references outside the vault, or once the validation dialog has been shown.
        Try

            btnPrevious.Enabled = False
            btnOk.Enabled = False
            UserPanel11.Enabled = False

            ' The service is created on first use and then kept on the form, so later calls reuse
            ' it. The options below are reapplied on each call, so it reflects the current check
            ' boxes.
            If oDependencies Is Nothing Then
                oDependencies = New ServiceDependencies(myCADstandard, oVault, Me, rtOptions.Configuration.General_VersionSWUsed)
            End If

            oDependencies.AddChildRerencesToProcess = swfcbRecursiveReference.Checked

            oDependencies.CheckAssembly = swfcbCheckAssembly.Checked
            oDependencies.CheckPart = swfcbCheckPart.Checked
            oDependencies.CheckDrawing = swfcbCheckDrawing.Checked
            oDependencies.Recursivity = swfcbRecursivity.Checked
            oDependencies.UseCorrespondingFile = swfcbCorrespondingName.Checked
            oDependencies.CorrespondingFile = swftxtFileCorresponding.Text
            oDependencies.ReplaceVersionCheckin = swfcbDependenciesOverwride.Checked
            oDependencies.GetAsBuildVersion = swfcbGetAsBuild.Checked
            ' IsOnProcess is raised before the checks below; the Finally block lowers it again on
            ' every exit, including the early returns.
            oDependencies.IsOnProcess = True

            If oDependencies.UseCorrespondingFile = True Then
                ' The corresponding-name file is checked before any analysis. btnOk is re-enabled
                ' by the Finally block, which runs on this return too.
                If System.IO.File.Exists(oDependencies.CorrespondingFile) = False Then
                    MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("Dependencies.msg70", "", "", "", "", "", ""), "Dependencies", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    btnPrevious.Enabled = True
                    UserPanel11.Enabled = True
                    Return False
                End If
            End If

            Dim Lst As List(Of FileAndParent)
            Lst = oDependencies.AnalyseDependencies(swftbPath.Text)

            ' StopProcess is read right after the analysis, so a stop raised during
            ' AnalyseDependencies returns False without showing anything.
            If oDependencies.StopProcess Then
                Return False
            End If

            ' Only files with at least one reference outside the vault are listed; when there are
            ' none, the user is told so and the method returns True.
            Dim lstEpdm As List(Of FileAndParent) = Lst.FindAll(Function(m1) m1.lstRefOutOfePDM.Count <> 0)

            If lstEpdm.Count = 0 Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("Dependencies.msg40", "", "", "", "", "", ""), "Dependencies", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                btnPrevious.Enabled = True
                UserPanel11.Enabled = True
                Return True
            End If


            Dim oReportvalidation As New frmReportDependencies(oVault, myCADstandard, oDependencies, lstEpdm, PathRapport, rtOptions)

            myCADstandard.mcmyCAD.TraductionsForm(oReportvalidation, oReportvalidation, Nothing)

            myCADstandard.mcControl.GetFormState3(oReportvalidation, False, "", "", "", "", True)

            oReportvalidation.StartPosition = FormStartPosition.CenterParent

            oReportvalidation.swftCopyRef.Text = myCADstandard.mcmyCAD.Traduction2("Dependencies.msg55", "", "", "", "", "", "")
            oReportvalidation.swftbCopySearch.Text = myCADstandard.mcmyCAD.Traduction2("Dependencies.msg56", "", "", "", "", "", "")
            oReportvalidation.swftsmCopy.Text = myCADstandard.mcmyCAD.Traduction2("Dependencies.msg57", "", "", "", "", "", "")
            oReportvalidation.swftsmCopyAll.Text = myCADstandard.mcmyCAD.Traduction2("Dependencies.msg58", "", "", "", "", "", "")
            oReportvalidation.tsmiGoTo.Text = myCADstandard.mcmyCAD.Traduction2("Dependencies.msg59", "", "", "", "", "", "")
            oReportvalidation.tsmiExpandAll.Text = myCADstandard.mcmyCAD.Traduction2("Dependencies.msg60", "", "", "", "", "", "")
            oReportvalidation.tsmiCollapseAll.Text = myCADstandard.mcmyCAD.Traduction2("Dependencies.msg61", "", "", "", "", "", "")

            oReportvalidation.swffTreeListView.mcListTreeView.ContextMenuStrip = oReportvalidation.cmsMainMenu
            oReportvalidation.swffTreeListView.mcListTreeView.SmallImageList = oReportvalidation.swfilIcons

            ' The tree column plus three added ones. For reference rows these hold itemStr(0) in
            ' full, itemStr(1), and the AnalyseAllValue result.
            oReportvalidation.swffTreeListView.mcListType = myPDMStandard2013.myPDMTreeListView.TreeListView.e_ListType.Tree_ListView
            oReportvalidation.swffTreeListView.mcListTreeView.Columns(0).Text = myCADstandard.mcmyCAD.Traduction2("Dependencies.msg41", "", "", "", "", "", "")
            oReportvalidation.swffTreeListView.mcListTreeView.Columns(0).Width = 500
            oReportvalidation.swffTreeListView.mcListTreeView.Columns.Add(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg42", "", "", "", "", "", ""), 150)
            oReportvalidation.swffTreeListView.mcListTreeView.Columns.Add(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg54", "", "", "", "", "", ""), 500)
            oReportvalidation.swffTreeListView.mcListTreeView.Columns.Add(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg54.1", "", "", "", "", "", ""), 500)
            oReportvalidation.swffTreeListView.mcListTreeView.FullRowSelect = True

            ' Redrawing is suspended while rows are added; EndUpdate comes only after
            ' CheckMultiAuto is set, just before the dialog opens.
            oReportvalidation.swffTreeListView.mcListTreeView.BeginUpdate()

            For Each oFileAndParent In lstEpdm

                ' Each file becomes a top-level row showing its local path within its parent
                ' folder, also stored in Tag. The extension picks image 0, 1 or 2 for part,
                ' assembly or drawing; other extensions get no image set here.
                Dim stPath As String = oFileAndParent.EpdmFile.GetLocalPath(oFileAndParent.ParentFolder.ID)

                Dim lvi As ListViewItem = oReportvalidation.swffTreeListView.mcListTreeView.Items.Add(stPath)

                lvi.SubItems.Add("")
                lvi.SubItems.Add("")
                lvi.StateImageIndex = 1
                lvi.Tag = stPath
                oReportvalidation.swffTreeListView.mcListTreeView.ShowGroups = False

                Select Case IO.Path.GetExtension(stPath).ToUpper
                    Case ".SLDPRT"
                        lvi.ImageIndex = 0
                    Case ".SLDASM"
                        lvi.ImageIndex = 1
                    Case ".SLDDRW"
                        lvi.ImageIndex = 2
                End Select

                ' Each out-of-vault reference follows its file as an indented row with image 3 and
                ' its file name in the tree column. Its Tag holds the parent file's path, not the
                ' reference, so every row of a group carries the same path.
                For Each itemStr In oFileAndParent.lstRefOutOfePDM

                    lvi = oReportvalidation.swffTreeListView.mcListTreeView.Items.Add(IO.Path.GetFileName(itemStr(0)))
                    lvi.SubItems.Add(itemStr(0))
                    lvi.SubItems.Add(itemStr(1))

                    ' AnalyseAllValue receives the two values in the reverse of their display
                    ' order, itemStr(1) first.
                    lvi.SubItems.Add(oDependencies.AnalyseAllValue(itemStr(1), itemStr(0), True))

                    lvi.ImageIndex = 3
                    lvi.IndentCount = 1

                    lvi.Tag = stPath

                Next

            Next

            oReportvalidation.CheckMultiAuto = swfCheckMultiAuto.Checked

            oReportvalidation.swffTreeListView.mcListTreeView.EndUpdate()

            ' ShowDialog blocks until the validation form closes. Only then, and only when blShow
            ' is False, modifyLink(True) runs on the closed form, whatever way it was closed.
            oReportvalidation.ShowDialog(Me)

            If blShow = False Then
                oReportvalidation.modifyLink(True)
            End If

            Return True

        Catch ex As Exception

            ' Any exception is shown to the user, logged and turned into False; the Finally block
            ' still restores the controls.
            MessageBox.Show(ex.Message, "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myCADstandard.myCAD_WriteInLog("error in swfbAnalyse_Click", False, Nothing)
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False

        Finally

            btnPrevious.Enabled = True
            btnOk.Enabled = True
            UserPanel11.Enabled = True

            If oDependencies IsNot Nothing Then
                oDependencies.IsOnProcess = False
            End If

        End Try

    End Function

    ''' <summary>
    ''' Permet de changer un ou plusieurs liens dans un ou plusieurs assemblages manuellement
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChangeDependenciesManually() As Boolean

        ' Unlike the automatic path, a new service is built for each call and closed in Finally.
        ' Its results go into a new myPDMReport that replaces whatever the form held.
        Dim oDependencies2 As ServiceDependencies = Nothing

        Try

            oDependencies2 = New ServiceDependencies(myCADstandard, oVault, Me, rtOptions.Configuration.General_VersionSWUsed)

            myPDMReport = New MyReport("FARO2014", myCADstandard.mcmyCAD.Traduction2("Dependencies.msg50", "", "", "", "", "", ""), Nothing, "", myCADstandard.iLanguage)
            ' btnPrevious is disabled here and not re-enabled in this method;
            ' RefreshFormEndExecution re-enables it.
            dtStartDate = Date.Now
            btnPrevious.Enabled = False

            oDependencies2.IsOnProcess = True
            oDependencies2.AddChildRerencesToProcess = swfcbRecursiveReference.Checked
            ' The four groups are created in this order in the new report and handed to the
            ' service, which fills them during ChangeDependencies.
            oDependencies2.ReportModify = Me.myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg13", "", "", "", "", "", ""))
            oDependencies2.ReportDependenceNoModified = Me.myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg16", "", "", "", "", "", ""))
            oDependencies2.ReportWithoutDependence = Me.myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg18", "", "", "", "", "", ""))
            oDependencies2.ReportError = Me.myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg20", "", "", "", "", "", ""))

            oDependencies2.CheckAssembly = swfcbCheckAssembly.Checked
            oDependencies2.CheckPart = swfcbCheckPart.Checked
            oDependencies2.CheckDrawing = swfcbCheckDrawing.Checked
            oDependencies2.Recursivity = swfcbRecursivity.Checked
            oDependencies2.UseCorrespondingFile = swfcbCorrespondingName.Checked
            oDependencies2.CorrespondingFile = swftxtFileCorresponding.Text
            oDependencies2.ReplaceVersionCheckin = swfcbDependenciesOverwride.Checked
            oDependencies2.GetAsBuildVersion = swfcbGetAsBuild.Checked

            ' The path, old reference and new reference are taken straight from the text boxes
            ' with no checks here, and the service's result is returned as is.
            Return oDependencies2.ChangeDependencies(swftbPath.Text, swftbReference.Text, swftbNewReference.Text, True)

        Catch ex As Exception
            ' Errors here are shown but not logged, and give False.
            MessageBox.Show(ex.Message, "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
            If oDependencies2 IsNot Nothing Then
                ' closeSW and lowering IsOnProcess run on success and on failure. If the
                ' constructor itself threw, oDependencies2 is still Nothing and both are skipped.
                oDependencies2.closeSW()
                oDependencies2.IsOnProcess = False
            End If
        End Try


    End Function

    ''' <summary>
    ''' Redémarre le form avec les bons objets visibles en fonction du choix précédent de l'utilisateur, affiche également l'écran de sélection des rapports à afficher.
    ''' </summary>
    ''' <param name="blResult"></param>
    ''' <remarks></remarks>
    Private Sub RefreshFormEndExecution(ByVal blResult As Boolean, iChoiceindex As Integer)

        ' When blResult is False, only the controls are restored. When it is True, the timer also
        ' stops, and an existing myPDMReport is filtered, shown or saved, then cleared. In every
        ' case the copy, archive, extract and import fields are cleared at the end.
        Try

            If blResult = True Then

                If Watch IsNot Nothing Then
                    Watch.Stop()
                End If

                If myPDMReport Is Nothing Then

                    ' With no report, the user is only told so and nothing is written.
                    myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction2("msg063", "", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Information, Me, stToolsName)

                Else

                    Dim oFrmRapport As New frmRapport

                    Dim blCreateReportSelected As Boolean

                    myCADstandard.mcmyCAD.TraductionsForm(oFrmRapport, oFrmRapport, Nothing)

                    Dim sDateReport As Date = Date.Now

                    ' The choice dialog appears only in ManualMode, and only a Yes answer sets
                    ' blCreateReportSelected. Otherwise it stays False, which is also what the XML
                    ' merge below receives.
                    If ManualMode Then
                        If oFrmRapport.ShowDialog(Me) = System.Windows.Forms.DialogResult.Yes Then
                            blCreateReportSelected = True
                        End If
                    End If

                    ' For choice 6, the errors-only option is forced off after the dialog has
                    ' closed. This overrides whatever the user ticked, so no group is emptied
                    ' below.
                    If iChoiceindex = 6 Then
                        oFrmRapport.swfcbShowErrorOnly.Checked = False
                        oFrmRapport.swfcbShowErrorOnly.Enabled = False
                    End If


                    Try

                        ' CreateGeneralGroupReport runs before any group is emptied below.
                        CreateGeneralGroupReport(iChoiceindex, sDateReport)
                        ' Choix de la génération du rapport


                        If oFrmRapport.swfcbShowErrorOnly.Checked = True Then

                            Dim blTemp As Boolean = True

                            ' Select Case True takes only the first service that is not Nothing,
                            ' in the order copy, archive, extract, import, and empties its success
                            ' groups so the report keeps the others. The fields are cleared at the
                            ' end of this method, so a later run never matches a previous run's
                            ' service.
                            Select Case blTemp

                                Case (oCopy IsNot Nothing)
                                    If Not oCopy.ReportOk Is Nothing Then
                                        oCopy.ReportOk.RemoveAllItems()
                                    End If
                                    If Not oCopy.ReportAlreadyExist Is Nothing Then
                                        oCopy.ReportAlreadyExist.RemoveAllItems()
                                    End If
                                    If Not oCopy.ReportFiler Is Nothing Then
                                        oCopy.ReportFiler.RemoveAllItems()
                                    End If

                                Case (oArchiveAction IsNot Nothing)
                                    If Not oArchiveAction.myReportOk_Checkin Is Nothing Then
                                        oArchiveAction.myReportOk_Checkin.RemoveAllItems()
                                    End If
                                Case (oExtract IsNot Nothing)
                                    If Not oExtract.ReportOk Is Nothing Then
                                        oExtract.ReportOk.RemoveAllItems()
                                    End If

                                Case (oImport IsNot Nothing)
                                    If Not oImport.ReportOk Is Nothing Then
                                        oImport.ReportOk.RemoveAllItems()
                                    End If

                            End Select

                        End If

                        ' The mode flags decide report creation. Manual only passes the user's
                        ' choice, and auto only without an XML folder passes False. With both
                        ' flags or neither, no CreateReport call is made here.
                        If ManualMode AndAlso Not AutoMode Then
                            CreateReport(blCreateReportSelected, sDateReport)
                        ElseIf AutoMode And ManualMode = False Then

                            If PathFolderXmlRapports = String.Empty Then
                                CreateReport(False, sDateReport)
                            End If

                        End If

                        ' With an XML folder in AutoMode, SaveXML runs first. Then every file in
                        ' the folder, whatever its extension, goes through CreateRapportByXmlList,
                        ' which replaces myPDMReport with the merge and deletes the files it read.
                        If AutoMode AndAlso PathFolderXmlRapports <> String.Empty Then

                            myPDMReport.SaveXML()

                            Dim lstDiretoryFileString As List(Of String) = Directory.GetFiles(PathFolderXmlRapports).ToList

                            CreateRapportByXmlList(lstDiretoryFileString, blCreateReportSelected)

                        End If

                        ' Reached only when the steps above did not throw; an exception caught
                        ' below skips this line and leaves myPDMReport set.
                        myPDMReport = Nothing

                    Catch ex As Exception
                        myCADstandard.myCAD_WriteInLog("error in RefreshFormEndExecution, ShowReport", False, Nothing)
                        myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    End Try

                End If

                swftbDataRecovery.Enabled = True
                btnOk.Enabled = True
                btnPrevious.Enabled = True
                lblTraitement.Visible = False
                swfProgress.Visible = False

                oArchiveAction = Nothing

            Else

                swftbDataRecovery.Enabled = True
                btnOk.Enabled = True
                btnPrevious.Enabled = True
                lblTraitement.Visible = False
                swfProgress.Visible = False

                oArchiveAction = Nothing

            End If

            ' Cleared on both branches, so the Select Case above only ever sees services set by
            ' the next run.
            oCopy = Nothing
            oArchiveAction = Nothing
            oExtract = Nothing
            oImport = Nothing

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("error in RefreshFormEndExecution", False, Nothing)
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub


End Class
End Namespace

''' <summary>
''' A dialog that lists references in a tree list view, lets the user copy rows or open their
''' containing folders, and then applies the chosen replacements. The constructor stores the vault,
''' standard, dependency service, file list, report folder and options that modifyLink later needs.
''' modifyLink creates a report and attaches four report groups to Dependencies. It walks each
''' file's references, collects the ones with a single usable replacement and passes them to
''' ModifySingleReferencies, then writes an HTML report. The swfCheckMultiAuto state is read from an
''' XML setting on Load and written back on every change; it decides whether each candidate goes
''' through AnalyseAllValue first.
''' </summary>
Public Class frmReportDependencies
    ''' <summary>
    ''' Used here only to open the containing folder of selected rows.
    ''' </summary>
    Dim ovault As EPDM.Interop.epdm.IEdmVault10
    Dim myCADstandard As myPDMStandard2013.Standard

    Dim Dependencies As Talsaro.EPDM.DataRecovery.ServiceDependencies
    ''' <summary>
    ''' Each entry's lstRefOutOfePDM holds string arrays where index 0 is the reference named in the
    ''' report and index 1 is its replacement candidate.
    ''' </summary>
    Dim lstToModify As List(Of FileAndParent)
    ''' <summary>
    ''' When empty, modifyLink builds a timestamped folder under the configured report path or under
    ''' Temp instead.
    ''' </summary>
    Dim PathRapport As String
    Dim rtOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    ''' <summary>
    ''' Setting Checked raises CheckedChanged when the value differs, so the new value is also saved
    ''' to the XML settings.
    ''' </summary>
    Public WriteOnly Property CheckMultiAuto() As Boolean
        Set(value As Boolean)
            swfCheckMultiAuto.Checked = value
        End Set
    End Property
    Private Sub swffTreeListView_Load(sender As Object, e As EventArgs) Handles swffTreeListView.Load

    End Sub

    Private Sub tsmiGoTo_Click(sender As Object, e As EventArgs) Handles tsmiGoTo.Click
        If swffTreeListView.mcListTreeView.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        For Each Item As ListViewItem In swffTreeListView.mcListTreeView.SelectedItems
            ' The row's Tag is passed as the path to open, and the one-second pause spaces out the
            ' windows opened for several selected rows.
            ovault.OpenContainingFolder(Item.Tag, System.Reflection.Missing.Value)
            System.Threading.Thread.Sleep(1000)
        Next
    End Sub

    Private Sub tsmiCollapseAll_Click(sender As Object, e As EventArgs) Handles tsmiCollapseAll.Click
        ' CollapseNode is also called on the first top item, guarded so an empty list does
        ' nothing.
        swffTreeListView.swflvListView_CollapseAll()
        If swffTreeListView.mcListTreeView.Items.Count > 0 Then
            swffTreeListView.CollapseNode(swffTreeListView.mcListTreeView.Items(0))
        End If
    End Sub

    Private Sub tsmiExpandAll_Click(sender As Object, e As EventArgs) Handles tsmiExpandAll.Click
        swffTreeListView.swflvListView_ExpandAll()
        If swffTreeListView.mcListTreeView.Items.Count > 0 Then
            swffTreeListView.ExpandNode(swffTreeListView.mcListTreeView.Items(0))
        End If
    End Sub
    Public Sub New(_ovault As EPDM.Interop.epdm.IEdmVault10, _myCADstandard As myPDMStandard2013.Standard, _Dependencies As Talsaro.EPDM.DataRecovery.ServiceDependencies, ByVal _lstToModify As List(Of FileAndParent), _PathRapport As String, _rtOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData))
        InitializeComponent()
        Me.ovault = _ovault
        Me.myCADstandard = _myCADstandard
        Me.Dependencies = _Dependencies
        Me.lstToModify = _lstToModify
        Me.PathRapport = _PathRapport
        Me.rtOptions = _rtOptions
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles swfbClose.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rows become text with two tabs between columns and one line per row, for example
    ''' "A&lt;TAB&gt;&lt;TAB&gt;B&lt;TAB&gt;&lt;TAB&gt;C&lt;CR&gt;&lt;LF&gt;". The fourth column is
    ''' added only when a row has exactly four subitems. If a row lacks a column, the exception ends
    ''' the loop and the text built so far is still copied.
    ''' </summary>
    Private Sub swftsmCopyAll_Click(sender As Object, e As EventArgs) Handles swftsmCopyAll.Click
        Dim RefItem As String = ""
        Try
            For Each Item As ListViewItem In swffTreeListView.mcListTreeView.Items
                RefItem &= Item.Text & vbTab & vbTab & Item.SubItems(1).Text & vbTab & vbTab & Item.SubItems(2).Text
                If (Item.SubItems.Count = 4) Then
                    RefItem &= vbTab & vbTab & Item.SubItems(3).Text & vbNewLine
                Else
                    RefItem &= vbNewLine
                End If
            Next
        Catch ex As Exception

        End Try

        Clipboard.SetDataObject(RefItem)
    End Sub

    ''' <summary>
    ''' Uses the same row format as copy-all, but only for the selected rows; with no selection the
    ''' clipboard is left unchanged.
    ''' </summary>
    Private Sub swftsmCopy_Click(sender As Object, e As EventArgs) Handles swftsmCopy.Click
        If swffTreeListView.mcListTreeView.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim RefItem As String = ""
        Try
            For Each Item As ListViewItem In swffTreeListView.mcListTreeView.SelectedItems
                RefItem &= Item.Text & vbTab & vbTab & Item.SubItems(1).Text & vbTab & vbTab & Item.SubItems(2).Text
                If (Item.SubItems.Count = 4) Then
                    RefItem &= vbTab & vbTab & Item.SubItems(3).Text & vbNewLine
                Else
                    RefItem &= vbNewLine
                End If
            Next
        Catch ex As Exception

        End Try

        Clipboard.SetDataObject(RefItem)
    End Sub

    ''' <summary>
    ''' Copies only column 1 of each selected row, one value per line.
    ''' </summary>
    Private Sub swftCopyRef_Click(sender As Object, e As EventArgs) Handles swftCopyRef.Click
        If swffTreeListView.mcListTreeView.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim RefItem As String = ""
        Try
            For Each Item As ListViewItem In swffTreeListView.mcListTreeView.SelectedItems
                RefItem &= Item.SubItems(1).Text & vbNewLine
            Next
        Catch ex As Exception

        End Try

        Clipboard.SetDataObject(RefItem)
    End Sub

    ''' <summary>
    ''' Copies only column 2 of each selected row, one value per line.
    ''' </summary>
    Private Sub swftbCopySearch_Click(sender As Object, e As EventArgs) Handles swftbCopySearch.Click
        If swffTreeListView.mcListTreeView.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim RefItem As String = ""
        Try
            For Each Item As ListViewItem In swffTreeListView.mcListTreeView.SelectedItems
                RefItem &= Item.SubItems(2).Text & vbNewLine
            Next
        Catch ex As Exception

        End Try

        Clipboard.SetDataObject(RefItem)
    End Sub

    Private Sub frmReportDependencies_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Persists the window state so it can be restored the next time the form opens.
        myCADstandard.mcControl.SaveFormState2(Me, False)
    End Sub

    Private Sub swffTreeListView_mcListView_KeyDown(sender As Object, e As KeyEventArgs) Handles swffTreeListView.mcListView_KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.A
                If e.Control = True Then
                    ' Ctrl+A selects every row, and Ctrl+C reuses the selected-rows copy handler;
                    ' that handler ignores its arguments, so Nothing is passed.
                    For i As Integer = 0 To swffTreeListView.mcListTreeView.Items.Count - 1
                        swffTreeListView.mcListTreeView.Items(i).Selected = True
                    Next
                End If
            Case Windows.Forms.Keys.C
                If e.Control = True Then
                    'contrôle+c
                    swftsmCopy_Click(Nothing, Nothing)
                End If
        End Select
    End Sub

    Private Sub swfbApplySeach_Click(sender As Object, e As EventArgs) Handles swfbApplySeach.Click
        ' When automatic analysis is off, a second message is appended to the confirmation;
        ' answering No cancels before anything is changed.
        If swfCheckMultiAuto.Checked Then
            If MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg64"), "DataRecovery", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            If MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg64") & vbNewLine & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg64 - 1"), "DataRecovery", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If


        modifyLink(False)
    End Sub
    ''' <summary>
    ''' The form is hidden while it works and closed at the end. With Auto=True, every row is logged
    ''' (each row is read as four columns) and the report is written and opened without asking. With
    ''' Auto=False, the report is written only if the user answers Yes in frmRapport.
    ''' </summary>
    Public Sub modifyLink(Auto As Boolean)
        Me.Visible = False
        Try
            If Auto Then
                Dim RefItem As String = ""
                Try
                    For Each Item As ListViewItem In swffTreeListView.mcListTreeView.Items
                        RefItem &= Item.Text & vbTab & vbTab & Item.SubItems(1).Text & vbTab & vbTab & Item.SubItems(2).Text & vbTab & vbTab & Item.SubItems(3).Text & vbNewLine
                    Next
                Catch ex As Exception

                End Try

                myCADstandard.myCAD_WriteInLog(RefItem)
            End If


            Dim Report As New myPDMStandard2013.myPDMReport.MyReport("VELNONOR2014", myCADstandard.mcmyCAD.Traduction2("Dependencies.msg50"), Nothing, , myCADstandard.iLanguage)
            Dim dateReport As DateTime = DateTime.Now
            ' The four groups are stored on Dependencies; this method itself adds to
            ' ReportDependenceNoModified when a file has nothing to change.
            Dependencies.ReportModify = Report.AddGroup(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg13"))
            Dependencies.ReportDependenceNoModified = Report.AddGroup(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg16"))
            Dependencies.ReportWithoutDependence = Report.AddGroup(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg18"))
            Dependencies.ReportError = Report.AddGroup(myCADstandard.mcmyCAD.Traduction2("Dependencies.msg20"))

            ' InitialiseForm receives the file count before the loop, and FinaliseForm is called
            ' after every file is processed.
            Dependencies.InitialiseForm(lstToModify.Count)
            For Each Item In lstToModify
                Dim Perso As New List(Of String())
                Dim strContent As String = ""
                For Each lstRefActual As String() In Item.lstRefOutOfePDM
                    Dim RefResolve As String = lstRefActual(1)
                    ' With automatic analysis on, the candidate is recomputed by AnalyseAllValue;
                    ' otherwise index 1 is used as is.
                    If swfCheckMultiAuto.Checked Then
                        RefResolve = Dependencies.AnalyseAllValue(lstRefActual(1), lstRefActual(0), True)
                    End If
                    ' A blank result adds a "not found" note for the reference. A result
                    ' containing "|" lists each alternative on its own line, so "a|b" becomes
                    ' "a<BR>b", and nothing is changed. Only a single non-empty result becomes a
                    ' pair to apply.
                    If RefResolve.Trim = "" OrElse RefResolve.Contains("|") Then
                        If RefResolve.Trim = "" Then
                            strContent &= "<BR>" & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg66") & lstRefActual(0) & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg65")
                        Else
                            strContent &= "<BR>" & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg66") & lstRefActual(0) & " -> " & myCADstandard.mcmyCAD.Traduction2("Dependencies.msg62") & "<BR>" & RefResolve.Replace("|", "<BR>")
                        End If
                    Else
                        Perso.Add(New String() {lstRefActual(0), RefResolve})
                    End If

                Next
                ' A file with no applicable pair goes to the not-modified group under its local
                ' path in ParentFolder, with the collected notes. Otherwise its pairs and notes go
                ' to ModifySingleReferencies.
                If Perso.Count = 0 Then
                    Dependencies.ReportDependenceNoModified.AddItem(Item.EpdmFile.GetLocalPath(Item.ParentFolder.ID), myCADstandard.mcmyCAD.Traduction2("msg044"), strContent)

                Else
                    Dependencies.ModifySingleReferencies(Item, Perso, False, True, True, strContent & "<BR>")

                End If


            Next
            Dependencies.FinaliseForm()

            Dim GeneralRep As myPDMStandard2013.myPDMReport.MyReportGeneral = Report.AddGroupGeneral
            ' The duration counts from before the report groups were created. Only its Hours,
            ' Minutes and Seconds parts are shown, zero-padded, so 1h 2m 5s gives "01:02:05" and
            ' whole days are dropped.
            Dim ts As TimeSpan = DateTime.Now - dateReport

            GeneralRep.addItem(myCADstandard.mcmyCAD.Traduction2("msg230"), "2025 SP1.1")
            GeneralRep.addItem(myCADstandard.mcmyCAD.Traduction2("msg065"), ts.Hours.ToString("d2") & ":" & ts.Minutes.ToString("d2") & ":" & ts.Seconds.ToString("d2"))

            Dim Form As New frmRapport()
            myCADstandard.mcmyCAD.TraductionsForm(Form, Form)
            ' The error-only filter is forced off and disabled for this report.
            Form.swfcbShowErrorOnly.Checked = False
            Form.swfcbShowErrorOnly.Enabled = False


            Dim PathTemp As String = String.Empty


            ' Hour, minute and second are not padded, so at 9:05:07 the folder ends in "_9.5" and
            ' the file ends in "9.5.7.html". CreateDirectory also succeeds when the folder already
            ' exists.
            If PathRapport = String.Empty Then
                If rtOptions.Configuration.General_PathReport <> String.Empty Then
                    Dim re As IO.DirectoryInfo = IO.Directory.CreateDirectory(rtOptions.Configuration.General_PathReport & "\DataRecovery_" & Format(Date.Now.Date, "yyyy-MM-dd_") & Date.Now.Hour & "." & Date.Now.Minute)
                    PathTemp = re.FullName & "\" & (My.Computer.Name).ToUpper & " - DataRecovery " & Format(Date.Now.Date, "yyyy-MM-dd_") & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".html"
                Else
                    Dim re As IO.DirectoryInfo = IO.Directory.CreateDirectory(Environment.GetEnvironmentVariable("Temp") & "\DataRecovery_" & Format(Date.Now.Date, "yyyy-MM-dd_") & Date.Now.Hour & "." & Date.Now.Minute)
                    PathTemp = re.FullName & "\" & (My.Computer.Name).ToUpper & " - DataRecovery " & Format(Date.Now.Date, "yyyy-MM-dd_") & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".html"
                End If

            Else
                ' With an explicit report folder, no directory is created here; the file name is
                ' appended directly.
                PathTemp = PathRapport & "\" & (My.Computer.Name).ToUpper & " - DataRecovery " & Format(Date.Now.Date, "yyyy-MM-dd_") & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".html"
            End If

            If Auto Then
                Report.CreateReport(PathTemp, Nothing, "")
                myCADstandard.mcStandard.ShellFile(PathTemp, "")
            Else
                ' Answering anything other than Yes closes the form without writing the report,
                ' although the modifications have already been applied.
                If Form.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                    Report.CreateReport(PathTemp, Nothing, "")
                    myCADstandard.mcStandard.ShellFile(PathTemp, "")
                    Report = Nothing
                End If
            End If
            Me.Close()
        Catch ex As Exception
            ' Any exception stops the run and is shown in a message box; the form then stays
            ' hidden and is not closed.
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    Private Sub frmReportDependencies_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' The stored string is converted to Boolean; if reading or converting fails, the
            ' designer's value is kept.
            swfCheckMultiAuto.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfCheckMultiAuto.Checked", False.ToString)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub swfCheckInAnalyseMultiAuto_CheckedChanged(sender As Object, e As EventArgs) Handles swfCheckMultiAuto.CheckedChanged
        ' Saves on every change, including changes made through CheckMultiAuto or on Load.
        myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfCheckMultiAuto.Checked", swfCheckMultiAuto.Checked.ToString)
    End Sub
End Class

' Fills the report window's list views, tree list views and grid with the results gathered for
' each configured query. DisplayResults walks clRapport.lstQuery in order and matches each query
' by its file name. It passes the matching list from the PDMReportResults object to DisplayOther,
' DisplayForFiles, DisplayAllOperations or DisplayForDrw3D, or binds it to the grid. Queries that
' can appear several times in the configuration hold one result set per occurrence, so a counter
' per query kind picks the set for the current occurrence, and each occurrence gets its own titled
' ListViewGroup. The progress bar, the Close button and the tab control show that loading is under
' way and are restored when it ends.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMSWManager

Partial Public Class clResult
  Inherits System.Windows.Forms.Form

  '------------------------------------------------------------------------------------------------------------------------------------
  'Affiche les résultats de nos requetes dans les differents control                                                2018.11.2.0 le 17/01/2018
  '------------------------------------------------------------------------------------------------------------------------------------
  Private Sub DisplayResults(ByVal PDMReportResults As ProcessPDMReport.PDMReportResults)
    ' Any exception in this method goes to the Catch at the end. The remaining queries are then
    ' skipped, and the Catch enables the Close button, shows the tab control and reports the error.
    Try
      ' There is one counter per query kind that can repeat. Each counts how many occurrences of
      ' its query name have been seen so far, so the n-th occurrence reads element n of its result
      ' list. The counters are kept separate because occurrences of different kinds are
      ' interleaved in lstQuery.
      Dim i_AllOperations As Integer = 0
      Dim i_Checkout As Integer = 0
      Dim i_Delete As Integer = 0
      Dim i_Revision As Integer = 0
      Dim i_WasIn As Integer = 0
      Dim i_Task As Integer = 0
      Dim i_GoToState As Integer = 0
      Dim i_VariableValue As Integer = 0

      ' The status text is set and the bar is switched to marquee before the loop. Refresh paints
      ' them now, because the loop holds the UI thread apart from the DoEvents calls.
      swflComment.Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg207", "", "", "", "", "", "")
      swfpbProgress.Style = ProgressBarStyle.Marquee
      swfpbProgress.MarqueeAnimationSpeed = 1
      swfpbProgress.Refresh()
      ' Close stays disabled while DoEvents pumps messages, so the form cannot be closed halfway
      ' through filling the lists. It is enabled again after the loop finishes, or in the Catch
      ' after an error.
      swfbClose.Enabled = False

      ' The order of lstQuery drives the whole display. Each iteration handles one query, and a
      ' name not listed below falls through with no effect apart from the DoEvents at the end of
      ' the iteration.
      For Each Query As myPDMStandard2013.PDMReport.PDMReportConfigData.clQuery In clRapport.lstQuery
        Select Case Query.Name

          Case "QueryToDetermineIfReorderRebuildShrinkAreRequired.sql"
            If Not PDMReportResults.lstResult_ReorderRebuild Is Nothing Then
              DisplayOther(PDMReportResults.lstResult_ReorderRebuild, swflvRebuild, True, False, False, False, False, False, 0)
            End If

          Case "ListVariableMappings.sql"
            If Not PDMReportResults.lstResult_VarMapping Is Nothing Then
              DisplayOther(PDMReportResults.lstResult_VarMapping, swflvMapping, False, False, False, False, False, False, 0)
            End If

          Case "EPDM_AllOperationsWithDocumentsDetailsForASpecificDateAndUser.sql"
            If Not PDMReportResults.lstResult_AllOperations Is Nothing Then
              Dim strGroupTitle As String
              ' lstParam(1) selects the title layout. A value of 0 uses msg070 filled with
              ' parameters 0, 2 and 3. Any other value uses msg070-1 with parameter 0 and appends
              ' parameter 2 in single quotes.
              If Query.lstParam(1) = 0 Then
                strGroupTitle = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg070", Query.lstParam(0), Query.lstParam(2), Query.lstParam(3), "", "", "")
                swftlvAllOperations.mcListTreeView.Groups.Add(New ListViewGroup(strGroupTitle, HorizontalAlignment.Left))
              Else
                strGroupTitle = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg070-1", Query.lstParam(0), "", "", "", "", "") & " '" & Query.lstParam(2) & "'"
                swftlvAllOperations.mcListTreeView.Groups.Add(New ListViewGroup(strGroupTitle, HorizontalAlignment.Left))
              End If
              ' The counter selects this occurrence's result set and is also passed to
              ' DisplayAllOperations as its second argument.
              DisplayAllOperations(PDMReportResults.lstResult_AllOperations(i_AllOperations), i_AllOperations)
            End If
            ' The counter advances even when the result list is Nothing. It therefore always
            ' equals the number of occurrences seen, and later occurrences still read their own
            ' index.
            i_AllOperations += 1

          Case "Find_checkedout_files.sql"
            If Not PDMReportResults.lstResult_CheckoutFiles Is Nothing Then
              ' The title is the msg052 text followed by lstParam(0) in single quotes. For
              ' example, a parameter X gives the translated text then 'X'.
              Dim strGroupTitle As String = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg052", "", "", "", "", "", "") & "'" & Query.lstParam(0) & "'"
              swflvCheckout.Groups.Add(New ListViewGroup(strGroupTitle, HorizontalAlignment.Left))
              DisplayForFiles(PDMReportResults.lstResult_CheckoutFiles(i_Checkout), swflvCheckout, False, i_Checkout, False, False)
            End If
            i_Checkout += 1

          Case "RolledBackDocuments.sql"
            If Not PDMReportResults.lstResult_RolledBack Is Nothing Then
              ' Single-occurrence queries add no group. They pass their whole result list, with a
              ' fixed 1000 where the repeating queries pass their counter.
              DisplayForFiles(PDMReportResults.lstResult_RolledBack, swflvRollBack, False, 1000, False, False)
            End If

          Case "ShowDuplicateFilenames.sql"
            If Not PDMReportResults.lstResult_DuplicateFilesNames Is Nothing Then
              DisplayForFiles(PDMReportResults.lstResult_DuplicateFilesNames, swflvDuplicate, True, 1000, False, False)
            End If

          Case "ShowAllDeletedFilesInVault.sql"
            If Not PDMReportResults.lstResult_DeleteFiles Is Nothing Then
              Dim strGroupTitle As String = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg068", "", "", "", "", "", "") & Query.lstParam(0) & "'"
              swflvDelete.Groups.Add(New ListViewGroup(strGroupTitle, HorizontalAlignment.Left))
              DisplayForFiles(PDMReportResults.lstResult_DeleteFiles(i_Delete), swflvDelete, False, i_Delete, False, False)
            End If
            i_Delete += 1

          Case "ListWhereAllVariablesAreUsed.sql"
            If Not PDMReportResults.lstResult_VarWhereUsed Is Nothing Then
              DisplayOther(PDMReportResults.lstResult_VarWhereUsed, swflvUsedVar, False, False, False, False, False, False, 0)
            End If


          Case "ShowRevisionHistory.sql"
            If Not PDMReportResults.lstResult_Revisions Is Nothing Then
              ' The revision group's title is msg069 filled with the first two parameters.
              Dim strGroupTitle As String = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg069", Query.lstParam(0), Query.lstParam(1), "", "", "", "")
              swflvRevisions.Groups.Add(New ListViewGroup(strGroupTitle, HorizontalAlignment.Left))
              DisplayForFiles(PDMReportResults.lstResult_Revisions(i_Revision), swflvRevisions, False, i_Revision, False, False)

            End If
            i_Revision += 1

          Case "QueryDocumentsWasInState.sql"
            If Not PDMReportResults.lstResult_WasIn Is Nothing Then
              Dim strGroupTitle As String = String.Empty
              ' Builds a ';'-separated title. Index 5 and the last index are replaced by
              ' translated labels, and every other parameter is appended as is. With exactly six
              ' parameters, index 5 is also the last one: the index-5 branch wins, so the
              ' recursion labels are not used. A value other than those listed adds nothing, not
              ' even the separator.
              For i As Integer = 0 To Query.lstParam.Count - 1
                If i = 5 Then
                  Select Case Query.lstParam(i)
                    Case 0 : strGroupTitle &= myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg185", "", "", "", "", "", "") & ";" 'Valid install
                    Case 1 : strGroupTitle &= myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg186", "", "", "", "", "", "") & ";" 'Revision history
                  End Select
                ElseIf i = Query.lstParam.Count - 1 Then
                  Select Case Query.lstParam(i)
                    Case 0 : strGroupTitle &= myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg210", "", "", "", "", "", "") & ";" 'No Recursive
                    Case 1 : strGroupTitle &= myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg211", "", "", "", "", "", "") & ";" 'Recursive with BO
                    Case 2 : strGroupTitle &= myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg212", "", "", "", "", "", "") & ";" '- Recursive without any BO -
                  End Select
                Else
                  strGroupTitle &= Query.lstParam(i) & ";"
                End If
              Next

              ' Remove drops the trailing ';', so "a;b;" becomes "a;b". With no parameters the
              ' title is empty and Remove throws, which ends the method through the Catch.
              swflvWasIn.Groups.Add(New ListViewGroup(strGroupTitle.Remove((strGroupTitle.Length - 1), 1), HorizontalAlignment.Left))
              DisplayForFiles(PDMReportResults.lstResult_WasIn(i_WasIn), swflvWasIn, False, i_WasIn, False, False)
            End If
            i_WasIn += 1

          Case "SystemHistory.sql"
            If Not PDMReportResults.lstResult_SysHistory Is Nothing Then
              DisplayOther(PDMReportResults.lstResult_SysHistory, swflvSysHistory, False, True, False, False, False, False, 0)
            End If

          Case "SizeOfProject.sql"
            If Not PDMReportResults.lstResult_SizeOfProject Is Nothing Then
              DisplayOther(PDMReportResults.lstResult_SizeOfProject, swflvSizeOfProject, False, False, True, False, False, False, 0)
            End If

          Case "ShowInheritedAndExplicitGroupFolderPermissions_PDMReport.sql"
            If Not PDMReportResults.lstResult_RightsGroups Is Nothing Then
              DisplayOther(PDMReportResults.lstResult_RightsGroups, swflvRightsGroups, False, False, False, True, False, False, 0)
            End If

          Case "ShowInheritedAndExplicitUserFolderPermissions_v2_PDMReport.sql"
            If Not PDMReportResults.lstResult_RightsUsers Is Nothing Then
              DisplayOther(PDMReportResults.lstResult_RightsUsers, swflvRightsUsers, False, False, False, True, False, False, 0)
            End If

          Case "ShowTasks.sql"
            If Not PDMReportResults.lstResult_Tasks Is Nothing Then
              Dim strGroupTitle As String = String.Empty
              ' Uses the same scheme as the was-in title, but only index 2 is translated, and only
              ' for 0 or 1. Any other value at index 2 adds nothing.
              For i As Integer = 0 To Query.lstParam.Count - 1
                If i = 2 Then
                  Select Case Query.lstParam(i)
                    Case 0 : strGroupTitle &= myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg185", "", "", "", "", "", "") & ";" 'Valid install
                    Case 1 : strGroupTitle &= myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg186", "", "", "", "", "", "") & ";"
                  End Select
                Else
                  strGroupTitle &= Query.lstParam(i) & ";"
                End If
              Next

              swflvTasks.Groups.Add(New ListViewGroup(strGroupTitle.Remove((strGroupTitle.Length - 1), 1), HorizontalAlignment.Left))
              ' Tasks go through DisplayOther rather than DisplayForFiles, with the counter as its
              ' last argument. The non-repeating DisplayOther calls pass 0 there.
              DisplayOther(PDMReportResults.lstResult_Tasks(i_Task), swflvTasks, False, False, False, False, True, False, i_Task)
            End If
            i_Task += 1

          Case "PDMCheck_BomDelete.sql"
            If Not PDMReportResults.lstResult_BomDelete Is Nothing Then
              ' BeginUpdate suspends repainting while the file list of each Result is added.
              ' EndUpdate then repaints once at the end.
              swftlvBomDelete.mcListTreeView.BeginUpdate()
              ' Each Result carries its own lstFile, and all of them go into the same tree list.
              ' DoEvents runs between results so the window keeps responding.
              For Each oResult As myPDMStandard2013.Service.Result In PDMReportResults.lstResult_BomDelete
                Call System.Windows.Forms.Application.DoEvents()
                DisplayForFiles(oResult.lstFile, swftlvBomDelete.mcListTreeView, True, 0, True, False)
              Next
              swftlvBomDelete.mcListTreeView.EndUpdate()
            End If

          Case "PDMCheck_EmptyFolders.sql"
            If Not PDMReportResults.lstResult_EmptyFolders Is Nothing Then
              DisplayOther(PDMReportResults.lstResult_EmptyFolders, swflvEmptyFolders, False, False, False, False, False, True, 0)
            End If


          Case "PDMCheck_BomLatest.sql"
            If Not PDMReportResults.lstResult_BomLatest Is Nothing Then
              ' Uses the same per-Result loop but without BeginUpdate, so the tree list may
              ' repaint after each result.
              For Each oResult As myPDMStandard2013.Service.Result In PDMReportResults.lstResult_BomLatest
                Call System.Windows.Forms.Application.DoEvents()
                DisplayForFiles(oResult.lstFile, swftlvBomLatest.mcListTreeView, True, 0, False, True)
              Next
            End If

          Case "PDMCheck_CharProhibited.sql"
            If Not PDMReportResults.lstResult_CharProhibited Is Nothing Then
              DisplayForFiles(PDMReportResults.lstResult_CharProhibited, swflvCharProhibited, True, 1000, False, False)
            End If

          Case "PDMCheck_Drw3D.sql"
            If Not PDMReportResults.lstResult_Drw3D Is Nothing Then
              For Each oResult As myPDMStandard2013.Service.Result In PDMReportResults.lstResult_Drw3D
                Call System.Windows.Forms.Application.DoEvents()
                ' DisplayForDrw3D is called once per Result and adds that Result's files to the
                ' same list view.
                DisplayForDrw3D(oResult.lstFile, swflvDrw3D)
              Next
            End If

          Case "PDMCheck_3Din3D.sql"
            If Not PDMReportResults.lstResult_3Din3D Is Nothing Then
              For Each oResult As myPDMStandard2013.Service.Result In PDMReportResults.lstResult_3Din3D
                Call System.Windows.Forms.Application.DoEvents()
                DisplayForDrw3D(oResult.lstFile, swflv3Din3D)
              Next
            End If

          Case "PDMCheck_BomBadStatus.sql"
            If Not PDMReportResults.lstResult_BomBadStatus Is Nothing Then
              For Each oResult As myPDMStandard2013.Service.Result In PDMReportResults.lstResult_BomBadStatus
                Call System.Windows.Forms.Application.DoEvents()
                DisplayForFiles(oResult.lstFile, swftlvBomBadStatus.mcListTreeView, True, 0, False, True)
              Next
            End If

          Case "PDMCheck_VerifyNames.sql"
            If Not PDMReportResults.lstResult_VerifyNames Is Nothing Then
              DisplayForFiles(PDMReportResults.lstResult_VerifyNames, swflvVerifyNames, True, 1000, False, False)
            End If

          Case "QueryGoToState.sql"
            If Not PDMReportResults.lstResult_GoToState Is Nothing Then
              Dim strGroupTitle As String = String.Empty
              ' Joins all parameters with ';', and the last separator is removed below. For
              ' example, "A", "B", "C" gives "A;B;C".
              For i As Integer = 0 To Query.lstParam.Count - 1
                strGroupTitle &= Query.lstParam(i) & ";"
              Next
              swflvGoToState.Groups.Add(New ListViewGroup(strGroupTitle.Remove((strGroupTitle.Length - 1), 1), HorizontalAlignment.Left))
              DisplayForFiles(PDMReportResults.lstResult_GoToState(i_GoToState), swflvGoToState, False, i_GoToState, False, False)
            End If
            i_GoToState += 1

          Case "ShowVariableValue.sql"
            If Not PDMReportResults.lstResult_VariableValue Is Nothing Then
              Dim strGroupTitle As String = "'" & Query.lstParam(0) & "'"
              ' lstParam(1) is converted to an integer and picks the comparison text placed
              ' between the two quoted values, for example 'Name', then the msg219 text, then
              ' 'abc'. A value outside 0 to 3 leaves the two quoted values with only a space
              ' between them. A value that cannot be converted throws and goes to the Catch.
              Select Case Convert.ToInt32(Query.lstParam(1))
                Case 0
                  strGroupTitle &= " " & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg217", "", "", "", "", "", "") & " " 'strings = 
                Case 1
                  strGroupTitle &= " " & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg218", "", "", "", "", "", "") & " " 'strings <> 
                Case 2
                  strGroupTitle &= " " & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg219", "", "", "", "", "", "") & " " 'Contains
                Case 3
                  strGroupTitle &= " " & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg220", "", "", "", "", "", "") & " " 'DoesN'tContain
              End Select
              strGroupTitle &= "'" & Query.lstParam(2) & "'"
              swflvVariableValue.Groups.Add(New ListViewGroup(strGroupTitle, HorizontalAlignment.Left))
              DisplayForFiles(PDMReportResults.lstResult_VariableValue(i_VariableValue), swflvVariableValue, False, i_VariableValue, False, False)
            End If
            i_VariableValue += 1

          Case "DRW_Without_3D.sql"
            If Not PDMReportResults.lstResult_DRWwithout3D Is Nothing Then
              DisplayForFiles(PDMReportResults.lstResult_DRWwithout3D, swflvDRWwithout3D, True, 1000, False, False)
            End If

          Case "RefsOutVault.sql"
            If Not PDMReportResults.lstResult_OutVault Is Nothing Then
              For Each oResult As myPDMStandard2013.Service.Result In PDMReportResults.lstResult_OutVault
                Call System.Windows.Forms.Application.DoEvents()
                DisplayForFiles(oResult.lstFile, swftlvRefOutVault.mcListTreeView, True, 0, False, True)
              Next
            End If

          Case "SQLCustomQuery.sql"
            If Not PDMReportResults.lstResult_CustomQuery Is Nothing Then
              ' The custom result is bound directly as the grid's DataSource. The label is reset
              ' to black and emptied first, so any red state already on it does not block the row
              ' count below.
              DataGridView1.DataSource = PDMReportResults.lstResult_CustomQuery
              swflInfoCustomQuery.ForeColor = Color.Black
              swflInfoCustomQuery.Text = String.Empty
              swflNameCustomQuery.Text = Query.lstParam(0)
              Try
                ' If setting DataMember to "Table" fails, this inner Catch shows a red message
                ' instead. Without it, the outer Catch would take over and the remaining queries
                ' would be skipped.
                DataGridView1.DataMember = "Table"
              Catch ex As Exception
                swflInfoCustomQuery.ForeColor = Color.Red
                swflInfoCustomQuery.Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg250", "", "", "", "", "", "")
              End Try
              ' The red colour also serves as the failure flag. The row count is written only when
              ' the binding succeeded.
              If swflInfoCustomQuery.ForeColor <> Color.Red Then
                swflInfoCustomQuery.Text = DataGridView1.Rows.Count & " " & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg248", "", "", "", "", "", "")
              End If
            End If
        End Select

        ' DoEvents after each query lets the window repaint between queries, so the marquee keeps
        ' moving during a long display.
        Call System.Windows.Forms.Application.DoEvents()

      Next
      ' Stopping the marquee and switching back to blocks shows that loading is finished. The tabs
      ' become visible at this point, once every query has been displayed, or in the Catch after
      ' an error.
      swfpbProgress.MarqueeAnimationSpeed = 0
      swfpbProgress.Style = ProgressBarStyle.Blocks
      swfbClose.Enabled = True
      TabControl1.Visible = True


    Catch ex As Exception
      ' Errors are logged and shown to the user. The form is left usable, with Close
      ' enabled.
      myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'DisplayResults'", False, Nothing)
      myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
      ' The UI is restored exactly as at the normal end of the loop, before the message box
      ' blocks.
      swfpbProgress.MarqueeAnimationSpeed = 0
      swfpbProgress.Style = ProgressBarStyle.Blocks
      swfbClose.Enabled = True
      TabControl1.Visible = True
      ' The box uses the form's own title as its caption and shows only the exception message. The
      ' full details go to the log above.
      MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

End Class

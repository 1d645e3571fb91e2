' Runs a configured set of SQL reports against a SOLIDWORKS PDM vault database and collects each
' report's rows into one shared PDMReportResults object. Analyse takes the query list from
' whichever report configuration is loaded and runs the queries in order, dispatching each by its
' SQL file name. Each query either runs directly or goes to a BuildAndExecute helper that fills
' placeholders in the SQL text before running it. All helpers share the vault, the OLE DB
' connection, the optional progress form and the results object held in the class fields. Progress
' and cancellation flow through an optional BackgroundWorker.
Imports System.IO
Imports SolidWorks.Interop.swdocumentmgr
Imports myPDMSWManager
Imports System.Data.OleDb
Imports System.Windows
Imports System.ComponentModel
Imports myPDMStandard2013.PDMReport
Imports myPDMStandard2013

Imports EPDM.Interop.epdm
Imports SolidWorks.Interop.sldworks

Partial Public Class ProcessPDMReport

    ''' <summary>
    ''' Holds one result list per report type; Analyse replaces it with a new instance on every run,
    ''' so earlier results are dropped.
    ''' </summary>
    Public _PDMReportResults As PDMReportResults


    Dim cVault As IEdmVault5
    Dim myPDMStandard As myPDMStandard2013.Standard

    Public PDMReport_rcmConfigManagement As PDMReportConfigurationManagement(Of PDMReportConfigData)
    Dim clRapport As PDMReportConfigData.clRapport
    Dim clRapportTask As PDMReportConfigData.clTaskRapport
    ''' <summary>
    ''' Folder used as the search root by the out-of-vault reference report; 0 means the vault root
    ''' folder.
    ''' </summary>
    Dim StartFolderID As Integer
    ''' <summary>
    ''' Optional progress form; when Nothing, every InitPb call is skipped and only the worker
    ''' reports progress.
    ''' </summary>
    Dim frmReportResult As clResult
    ''' <summary>
    ''' Connection string and connection handed together to every Service.ExecuteQuery call in this
    ''' class.
    ''' </summary>
    Dim stConnectionSQL As String
    Dim oConnection As OleDbConnection

    ''' <summary>
    ''' Returns the shared results object both on success and after an exception, so callers may get
    ''' partly filled results.
    ''' </summary>
    Public Function Analyse(Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As System.ComponentModel.DoWorkEventArgs = Nothing) As Object
        _PDMReportResults = New PDMReportResults
        ' Only the all-operations report receives this list of operation query files.
        Dim lstQueryWithDetailedVar As New List(Of String) From {"AddOp.sql", "ChangeStateOp.sql", "CheckinOp.sql", "DeleteOp.sql", "MoveOp.sql", "RenameOp.sql", "RollBackOp.sql", "TaskOp.sql"}
        Dim lstVariablesToDisplay As New List(Of String)
        Dim lstQuery As List(Of PDMReportConfigData.clQuery) = New List(Of PDMReportConfigData.clQuery)
        Dim stQuery As String = ""
        Try
            ' With no preview list the variable list stays empty, and the builders then leave
            ' their variable placeholders untouched.
            If PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview IsNot Nothing Then
                lstVariablesToDisplay = Service.GetVariablesToDisplay(PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview, cVault, myPDMStandard)
            End If

            ' A normal report configuration takes precedence over a task report; if neither is set
            ' the loop has nothing to run and the empty results are returned.
            If clRapport IsNot Nothing Then
                lstQuery = clRapport.lstQuery
            ElseIf clRapportTask IsNot Nothing Then
                lstQuery = clRapportTask.lstQuery
            End If

            For Each oQuery As PDMReportConfigData.clQuery In lstQuery
                ' Query names that match no case are skipped without any message.
                Select Case oQuery.Name
                    Case "QueryToDetermineIfReorderRebuildShrinkAreRequired.sql"
                        If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg001"))
                        ' In this nested single-line If the Else belongs to the inner test, so
                        ' progress is reported only when no cancellation is pending; a pending
                        ' cancel still lets this query run.
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(0)
                        stQuery = ReadFileQuery(oQuery.Name)
                        Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, _PDMReportResults.lstResult_ReorderRebuild)
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(1)
                    Case "ListVariableMappings.sql"
                        If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg002"))
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(0)
                        stQuery = ReadFileQuery(oQuery.Name)
                        Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, _PDMReportResults.lstResult_VarMapping)
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(1)
                    Case "EPDM_AllOperationsWithDocumentsDetailsForASpecificDateAndUser.sql"
                        BuildAndExecuteAllOperationsQuery(oQuery, lstVariablesToDisplay, lstQueryWithDetailedVar, worker, e)
                    Case "Find_checkedout_files.sql"
                        BuildAndExecuteCheckedoutQuery(oQuery, lstVariablesToDisplay, worker, e)
                    Case "RolledBackDocuments.sql"
                        BuildAndExecuteRolledBackQuery(oQuery, lstVariablesToDisplay, worker, e)
                    Case "ShowDuplicateFilenames.sql"
                        BuildAndExecuteDuplicateFilenamesQuery(oQuery, lstVariablesToDisplay, worker, e)
                    Case "ShowAllDeletedFilesInVault.sql"
                        BuildAndExecuteAllDeletedFilesQuery(oQuery, lstVariablesToDisplay, worker, e)
                    Case "ListWhereAllVariablesAreUsed.sql"
                        If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg008"))
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(0)
                        stQuery = ReadFileQuery(oQuery.Name)
                        Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, _PDMReportResults.lstResult_VarWhereUsed)
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(1)
                    Case "ShowRevisionHistory.sql"
                        BuildAndExecuteRevisionHistoryQuery(oQuery, lstVariablesToDisplay, worker, e)
                    Case "QueryDocumentsWasInState.sql"
                        BuildAndExecuteWasInStateQuery(oQuery, lstVariablesToDisplay, worker, e)
                    Case "SystemHistory.sql"
                        If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg084"))
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(0)
                        stQuery = ReadFileQuery(oQuery.Name)
                        Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, _PDMReportResults.lstResult_SysHistory)
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(1)
                    Case "SizeOfProject.sql"
                        BuildAndExecuteSizeOfProjectQuery(oQuery, worker, e)
                    Case "ShowInheritedAndExplicitGroupFolderPermissions_PDMReport.sql"
                        If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg089"))
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(0)
                        stQuery = ReadFileQuery(oQuery.Name)
                        Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, _PDMReportResults.lstResult_RightsGroups)
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(1)
                    Case "ShowInheritedAndExplicitUserFolderPermissions_v2_PDMReport.sql"
                        If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090"))
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(0)
                        stQuery = ReadFileQuery(oQuery.Name)
                        Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, _PDMReportResults.lstResult_RightsUsers)
                        If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True Else worker.ReportProgress(1)
                    Case "ShowTasks.sql"
                        BuildAndExecuteTasksQuery(oQuery, worker, e)

                    ' These check reports take the variable list first and the query object
                    ' second, unlike the reports above them.
                    Case "PDMCheck_BomDelete.sql"
                        BuildAndExecuteBomDeleteQuery(lstVariablesToDisplay, worker, e)
                    Case "PDMCheck_EmptyFolders.sql"
                        BuildAndExecuteEmptyFoldersQuery(lstVariablesToDisplay, worker, e)
                    Case "PDMCheck_BomLatest.sql"
                        BuildAndExecuteBomLatestQuery(lstVariablesToDisplay, oQuery, worker, e)
                    Case "PDMCheck_CharProhibited.sql"
                        BuildAndExecuteCharProhibitedQuery(lstVariablesToDisplay, oQuery, worker, e)
                    Case "PDMCheck_Drw3D.sql"
                        BuildAndExecuteDrw3DQuery(lstVariablesToDisplay, oQuery, worker, e)
                    Case "PDMCheck_3Din3D.sql"
                        BuildAndExecute3Din3DQuery(lstVariablesToDisplay, oQuery, worker, e)
                    Case "PDMCheck_BomBadStatus.sql"
                        BuildAndExecuteBomBadStatusQuery(lstVariablesToDisplay, oQuery, worker, e)
                    Case "PDMCheck_VerifyNames.sql"
                        BuildAndExecuteVerifyNamesQuery(lstVariablesToDisplay, oQuery, worker, e)

                    Case "QueryGoToState.sql"
                        BuildAndExecuteGoToStateQuery(oQuery, lstVariablesToDisplay, worker, e)
                    Case "ShowVariableValue.sql"
                        BuildAndExecuteVariableValueQuery(oQuery, lstVariablesToDisplay, worker, e)
                    Case "DRW_Without_3D.sql"
                        BuildAndExecuteDRWwithout3DQuery(oQuery, lstVariablesToDisplay, worker, e)
                    Case "RefsOutVault.sql"
                        BuildAndExecuteRefsOutVaultQuery(oQuery, lstVariablesToDisplay, worker, e)
                    Case "SQLCustomQuery.sql"
                        BuildAndExecuteCustumQuery(oQuery)
                End Select

                ' Cancellation is tested only after a query has finished, so the current query
                ' always completes before the loop stops.
                If worker IsNot Nothing AndAlso worker.CancellationPending Then Exit For
            Next

            Return _PDMReportResults
        Catch ex As Exception
            ' Any exception from a directly run query ends the whole loop; queries later in the
            ' list are not run.
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'Analyse'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return _PDMReportResults
        End Try

    End Function


    Private Sub BuildAndExecuteRefsOutVaultQuery(Query As PDMReportConfigData.clQuery, ByVal lstvariables As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As System.ComponentModel.DoWorkEventArgs = Nothing)
        ' The document manager reads SOLIDWORKS files directly from disk to list their external
        ' references.
        Dim mySolidWorksDocManager As New SWDocumentManager("FARO2014", myPDMStandard.oLogFile)
        Try
            Dim iFolder As IEdmFolder5 = Nothing
            ' A StartFolderID of 0 falls back to the vault root.
            If StartFolderID <> 0 Then
                iFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, StartFolderID)
            Else
                iFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, cVault.RootFolderID)
            End If

            ' Parameter order is fixed: 0 turns the extension filter on, 1 is that filter, 2 turns
            ' the reference extension check on, and 3 lists the reference extensions.
            Dim ActiveView As Boolean = CType(Query.lstParam.Item(0), Boolean)
            Dim Extension As String = CType(Query.lstParam.Item(1), String)
            Dim ActiveExtensions As Boolean = CType(Query.lstParam.Item(2), Boolean)
            ' Commas and semicolons are both accepted as separators, so "sldprt,sldasm" and
            ' "sldprt;sldasm" give the same list.
            Dim lstExtensions As List(Of String) = Query.lstParam.Item(3).Replace(",", ";").Split(";"c).ToList

            Dim lstResult As New List(Of String)
            Dim Query2 As String = String.Empty
            Query2 = ReadFileQuery("Search_Files_OutVault.sql")


            ' The folder path is made relative to the vault root and ends with a SQL LIKE
            ' wildcard, so subfolders match too; for root C:\Vault and folder C:\Vault\Proj this
            ' gives \Proj\%. Quotes are doubled to keep the SQL literal valid.
            Query2 = Query2.Replace("myPath", iFolder.LocalPath.Replace(cVault.RootFolderPath, "").Replace("'", "''") & "\%")


            ' With the filter on but empty, the "--Extensions" marker stays a SQL comment and no
            ' extension filter applies; with the filter off, only names containing .SLD are
            ' searched.
            If ActiveView Then
                If Extension <> String.Empty Then
                    Query2 = Query2.Replace("--Extensions", Service.BuildExtensionsToSQL(Extension, "DocumentName", myPDMStandard))
                End If
            Else
                Query2 = Query2.Replace("--Extensions", " and DocumentName like '%.SLD%'")
            End If

            ' AddVarInQuery fills retHaving through its reference argument, and that text then
            ' replaces the "--Variables" marker.
            If lstvariables.Count > 0 Then
                Dim retHaving As String = String.Empty
                Service.AddVarInQuery(lstvariables, retHaving, myPDMStandard, False)
                Query2 = Query2.Replace("--Variables", retHaving & " ")
            End If

            Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, Query2, lstResult)

            ' The progress bar is sized to the number of rows, with one step per file.
            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, lstResult.Count, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-25"))
            Dim iLine As Integer = 1
            For Each line As String In lstResult
                ' Here the colon puts Exit For on the Then branch, so a cancel sets e.Cancel and
                ' stops the file loop at once.
                If worker IsNot Nothing Then If worker.CancellationPending Then e.Cancel = True : Exit For Else worker.ReportProgress(iLine)
                Dim KCode As String = String.Empty, Ref As String = String.Empty, myResult As String = String.Empty
                Dim oResult As New Service.Result
                oResult.lstFile = New List(Of String)
                ' Each row holds §-separated fields: field 2 is the folder path relative to the
                ' vault root and field 1 is the file name, so together with the root they give the
                ' full local path.
                Ref = cVault.RootFolderPath & line.Split("§"c)(2) & line.Split("§"c)(1)
                Dim oFile As IEdmFile5 = cVault.GetFileFromPath(Ref)
                ' Version 0 with EdmGet_Refs fetches the latest version and its referenced files
                ' into the local cache before the file is read from disk.
                oFile.GetFileCopy(0, Nothing, Nothing, EdmGetFlag.EdmGet_Refs)
                oResult.FileAssembly = Ref
                oResult.lstFile.Add(line)

                Dim swFileDoc As SwDMDocument13
                Try
                    ' A file that cannot be opened is logged and skipped; iLine is not advanced in
                    ' that case, so progress then lags behind the row count.
                    swFileDoc = mySolidWorksDocManager.mcDocument.GetDocument(Ref, True, SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteBomLatestQuery'")
                    myPDMStandard.myCAD_WriteInLog("myCADSWdocMgr.mcDocument.GetDocument(" & Ref & ")")
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                    Continue For
                End Try
                If swFileDoc Is Nothing Then
                    myPDMStandard.myCAD_WriteInLog("myCADSWdocMgr.mcDocument.GetDocument(" & Ref & ")")
                    Continue For
                End If
                Dim optionX As SwDMSearchOption
                optionX = mySolidWorksDocManager.GetDataManager.GetSearchOptionObject
                ' References are read before the document is closed; the closed document is not
                ' used again.
                Dim externalRef() As String = swFileDoc.GetAllExternalReferences(optionX)
                swFileDoc.CloseDoc()
                If externalRef IsNot Nothing Then
                    For Each refX As String In externalRef
                        Dim checked As Boolean = True
                        ' With the extension check off, every reference is tested; with it on,
                        ' only references whose extension matches one of the listed patterns
                        ' (wildcards allowed) are tested.
                        If ActiveExtensions Then
                            checked = False
                            ' Path.GetExtension returns the extension with its dot, e.g.
                            ' ".SLDPRT", which becomes "SLDPRT" before comparison.
                            Dim Extensionfichier As String = Path.GetExtension(refX).Replace(".", "")
                            For Each Extens As String In lstExtensions
                                If myPDMStandard.mcStrings.CheckEgalityWithJoker(Extensionfichier, Extens) Then
                                    checked = True
                                    Exit For
                                End If
                            Next
                        End If
                        ' A reference counts as outside the vault when its path does not begin
                        ' with the vault root path. The test is a case-insensitive prefix match.
                        If checked AndAlso refX.StartsWith(cVault.RootFolderPath, StringComparison.OrdinalIgnoreCase) = False Then
                            ' Builds a row in the same §-separated layout as the query rows, with
                            ' a placeholder first field, the file name and the folder left after
                            ' the name is removed.
                            oResult.lstFile.Add("XXX§" & Path.GetFileName(refX) & "§" & refX.Replace(Path.GetFileName(refX), ""))
                        End If
                    Next
                End If
                ' The first entry is always the source row, so a count above 1 means at least one
                ' reference lies outside the vault.
                If oResult.lstFile.Count > 1 Then
                    If _PDMReportResults.lstResult_OutVault Is Nothing Then _PDMReportResults.lstResult_OutVault = New List(Of Service.Result)
                    _PDMReportResults.lstResult_OutVault.Add(oResult)
                End If
                iLine += 1
            Next
        Catch ex As Exception
            ' An exception here stops the remaining files; results already added stay in the list.
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteBomLatestQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the drawings-without-3D report, optionally adding the selected variables to the SQL
    ''' before it runs.
    ''' </summary>
    Private Sub BuildAndExecuteDRWwithout3DQuery(Query As PDMReportConfigData.clQuery, ByVal lstvar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As System.ComponentModel.DoWorkEventArgs = Nothing)
        Dim stQuery As String = String.Empty
        Try
            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-23"))
            If worker IsNot Nothing Then
                ' Unlike the single-line checks in Analyse, these blocks report progress even
                ' after a cancel has been set.
                If worker.CancellationPending Then e.Cancel = True
                worker.ReportProgress(0)
            End If

            stQuery = ReadFileQuery(Query.Name)

            If lstvar.Count > 0 Then
                ' retHaving starts with the marker text before AddVarInQuery fills it, and
                ' whatever it then holds replaces every "[Trouve_dans]" marker; with no variables
                ' the marker stays in the SQL unchanged.
                Dim retHaving As String = "[Trouve_dans]"
                Service.AddVarInQuery(lstvar, retHaving, myPDMStandard, False)
                stQuery = stQuery.Replace("[Trouve_dans]", retHaving)
            End If

            ' Rows are added to the drawings-without-3D list in the shared results.
            Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, _PDMReportResults.lstResult_DRWwithout3D)

            If worker IsNot Nothing Then
                If worker.CancellationPending Then e.Cancel = True
                worker.ReportProgress(1)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteRolledBackQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

End Class

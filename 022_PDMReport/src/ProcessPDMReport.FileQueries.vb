' Builds and runs the SQL for several vault reports. Each method loads a query template by name,
' swaps its placeholder tokens for values taken from the query's lstParam list, and passes the
' text to ExecuteQuery, which appends result rows to a list of strings. Apart from the size
' report, each method puts a key line describing the query at index 0 of that list. It then adds
' the list to the matching list in _PDMReportResults, creating that list when it is Nothing.
' Progress runs 0 to 1 on the result form and the BackgroundWorker. A pending cancellation sets
' e.Cancel, and only the size report also leaves its loop. Any exception is logged, and then
' nothing is added for that query.
Imports System.Data.OleDb
Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.PDMReport
Imports System.ComponentModel

Partial Public Class ProcessPDMReport

#Region "variables"

#End Region

#Region "Query methods"

    ''' <summary>
    ''' lstParam slots: 0 variable name, 1 operator code 0 to 3, 2 compared value, 3 start path, 4
    ''' extension filter flag ("1" turns it on), 5 extensions separated by ';'.
    ''' </summary>
    Private Sub BuildAndExecuteVariableValueQuery(Query As PDMReportConfigData.clQuery, lstvar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing) ' As List(Of clListToShow)
        Dim stQuery As String = String.Empty
        Dim Fullpath As String = String.Empty
        Dim lstKeyRes As New List(Of String)

        Try
            If (frmReportResult IsNot Nothing) Then
                frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-21"))
            End If
            If (worker IsNot Nothing) Then
                If (worker.CancellationPending = True) Then
                    e.Cancel = True
                End If
                worker.ReportProgress(0)
            End If

            ' A four-slot list is padded with "0" and "" so that slots 4 and 5 exist and the
            ' extension filter stays off.
            If Query.lstParam.Count = 4 Then
                Query.lstParam.Add("0")
                Query.lstParam.Add("")
            End If

            ' A nonzero StartFolderID takes priority over slot 3. The folder's local path loses
            ' the vault root and gains "\%" as a LIKE pattern. For example, root C:\Vault and
            ' folder C:\Vault\Proj give "\Proj\%".
            If Not StartFolderID = 0 Then
                Fullpath = DirectCast(cVault.GetObject(EdmObjectType.EdmObject_Folder, StartFolderID), IEdmFolder5).LocalPath.Replace(cVault.RootFolderPath, String.Empty) & "\%"
            Else
                Fullpath = Query.lstParam(3) & "%"
            End If

            ' The key line reads like 'Var' <localized operator> 'Value'. An operator code outside
            ' 0 to 3 leaves out the label.
            Dim varvalue As String = "'" & Query.lstParam(0) & "'"
            Select Case Convert.ToInt32(Query.lstParam(1))
                Case 0
                    varvalue = varvalue & " " & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg217") & " "
                Case 1
                    varvalue = varvalue & " " & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg218") & " "
                Case 2
                    varvalue = varvalue & " " & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg219") & " "
                Case 3
                    varvalue = varvalue & " " & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg220") & " "
            End Select
            varvalue = varvalue & "'" & Query.lstParam(2) & "'"

            lstKeyRes.Add(varvalue)

            stQuery = ReadFileQuery(Query.Name)
            ' Single quotes in the path are doubled so the value stays inside its SQL string
            ' literal.
            stQuery = stQuery.Replace("Start Path", Fullpath.Replace("'", "''"))

            ' AddVarInQuery rewrites stcomment, and the result replaces the template's "as 'Path'"
            ' text. The template must contain exactly that text, or the extra variable columns are
            ' silently dropped.
            If lstvar.Count > 0 Then
                Dim stcomment = "as 'Path'"
                AddVarInQuery(lstvar, stcomment, myPDMStandard, True)
                stQuery = stQuery.Replace("as 'Path'", stcomment)
            End If

            Dim VarTested As String = Query.lstParam(0)
            Dim VarValueID As String = String.Empty
            Dim oVarMgr As EPDM.Interop.epdm.IEdmVariableMgr5 = cVault
            Dim tmpvar As IEdmVariable5 = oVarMgr.GetVariable(VarTested)

            ' A name containing "[" is not looked up in the vault. It gets an empty ID, which
            ' sends it to the special-value branch below. A plain name becomes "name;ID", or the
            ' pair "NOT FOUND;NOT FOUND" with a log entry.
            If Not VarTested.Contains("[") Then
                tmpvar = oVarMgr.GetVariable(VarTested)
                If tmpvar IsNot Nothing Then
                    VarValueID = VarTested & ";" & tmpvar.ID
                Else
                    VarValueID = "NOT FOUND" & ";" & "NOT FOUND"
                    myPDMStandard.myCAD_WriteInLog("PDMReport: variable '" & VarTested & "' introuvable dans 'BuildAndExecuteVariableValueQuery'")
                End If
            Else
                VarValueID = VarTested & ";" & ""
            End If

            Dim Operator1 = Query.lstParam(1)
            Dim Operator2 = Query.lstParam(2).Replace("'", "''")
            Dim Tableau As String() = VarValueID.Split(CChar(";"))
            ' Tableau(1) is the variable ID, an empty string for bracketed names, or "NOT FOUND".
            Select Case Tableau(1)
                Case ""
                    ' The special value loses its first character and is cut just after its first
                    ' ")". For example, ",dbo.F(1) as X" becomes "dbo.F(1)". With no ")" in the
                    ' text, IndexOf returns -1 and the replacement is an empty string.
                    Dim result As String = Service.GetspecialValue(Tableau(0), myPDMStandard, True).Substring(1)
                    Dim pos As Integer = result.IndexOf(")")
                    stQuery = stQuery.Replace("'MaVar'", result.Substring(0, pos + 1))
                Case Else
                    ' The variable is read per document through dbo.AX_GetVarValue with the
                    ' variable ID and D.DocumentID. The "NOT FOUND" case also lands here, but that
                    ' query is never executed.
                    stQuery = stQuery.Replace("'MaVar'", "dbo.AX_GetVarValue( " & Tableau(1) & " ,  D.DocumentID)")
            End Select

            ' Codes 0 and 1 compare with like or not like on the bare value. Codes 2 and 3 wrap it
            ' in % wildcards: value abc with code 2 gives like and %abc%. Operator2 already has
            ' its quotes doubled.
            Select Case Convert.ToInt32(Operator1)
                Case 0 '"EXACTLY EQUAL TO"
                    stQuery = stQuery.Replace("'Operator'", "like")
                    stQuery = stQuery.Replace("MaValue", Operator2)
                Case 1 '"EXACTLY NOT EQUAL TO"
                    stQuery = stQuery.Replace("'Operator'", "not like")
                    stQuery = stQuery.Replace("MaValue", Operator2)
                Case 2 '"CONTAINS"
                    stQuery = stQuery.Replace("'Operator'", "like")
                    stQuery = stQuery.Replace("MaValue", "%" & Operator2 & "%")
                Case 3 '"DOES NOT CONTAIN"
                    stQuery = stQuery.Replace("'Operator'", "not like")
                    stQuery = stQuery.Replace("MaValue", "%" & Operator2 & "%")
            End Select

            ' Each extension becomes "Filename like '%.ext'", with * mapped to %, and the parts
            ' are joined by "or ". The trailing "or " (3 characters) is then trimmed. "sld*;pdf"
            ' gives (Filename like '%.sld%'or Filename like '%.pdf'). The clause is appended at
            ' the very end of the template with AND.
            If Query.lstParam(4) = "1" Then

                Dim StringTab As String() = Query.lstParam(5).Split(CChar(";"))

                Dim stFilter As String = String.Empty

                For Each instring As String In StringTab
                    stFilter = stFilter & "Filename like '%." & instring.Replace("*", "%").Replace("'", "''") & "'"
                    stFilter = stFilter & "or "
                Next

                stQuery = stQuery & " AND (" & stFilter.Substring(0, stFilter.Length - 3) & ")"

            End If

            ' A variable that is not in the vault runs no query: its key line is added alone.
            If Tableau(1) <> "NOT FOUND" Then ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, lstKeyRes)


            ' Each run adds one list: the key line followed by the rows ExecuteQuery appended.
            If (_PDMReportResults.lstResult_VariableValue Is Nothing) Then _PDMReportResults.lstResult_VariableValue = New List(Of List(Of String))
            _PDMReportResults.lstResult_VariableValue.Add(lstKeyRes)

            If (worker IsNot Nothing) Then
                If (worker.CancellationPending = True) Then
                    e.Cancel = True
                End If
                worker.ReportProgress(1)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteVariableValueQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Slot 0 is the folder to report on. The key line is a localized prefix followed by that path
    ''' and a closing quote.
    ''' </summary>
    Private Sub BuildAndExecuteAllDeletedFilesQuery(Query As PDMReportConfigData.clQuery, lstvar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing) ' As List(Of clListToShow)
        Dim stQuery As String = String.Empty
        Dim lstKeyRes As New List(Of String)

        Try
            If (frmReportResult IsNot Nothing) Then
                frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg007"))
            End If
            If (worker IsNot Nothing) Then
                If (worker.CancellationPending = True) Then
                    e.Cancel = True
                End If
                worker.ReportProgress(0)
            End If

            Dim stkeyAdd As String = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg068") & Query.lstParam(0) & "'"

            lstKeyRes.Add(stkeyAdd)

            stQuery = ReadFileQuery(Query.Name)

            ' The vault root itself maps to an empty token. Any other path loses the root and its
            ' backslash, so C:\Vault\Proj\Sub becomes Proj\Sub. A path outside the root is kept
            ' whole.
            If Query.lstParam(0) = cVault.RootFolderPath Then
                stQuery = stQuery.Replace("Enter_the_path", "")
            Else
                stQuery = stQuery.Replace("Enter_the_path", Query.lstParam(0).Replace(cVault.RootFolderPath & "\", "").Replace("'", "''"))
            End If

            ' Extra variable columns are spliced in at the template's [Deleted Date] text, which
            ' must be present verbatim.
            If lstvar.Count > 0 Then
                Dim stcomment = "[Deleted Date]"
                AddVarInQuery(lstvar, stcomment, myPDMStandard, True)
                stQuery = stQuery.Replace("[Deleted Date]", stcomment)
            End If

            ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, lstKeyRes)

            If (_PDMReportResults.lstResult_DeleteFiles Is Nothing) Then _PDMReportResults.lstResult_DeleteFiles = New List(Of List(Of String))
            _PDMReportResults.lstResult_DeleteFiles.Add(lstKeyRes)

            If (worker IsNot Nothing) Then
                If (worker.CancellationPending = True) Then
                    e.Cancel = True
                End If
                worker.ReportProgress(1)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteAllDeletedFilesQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Slot 0 is the folder and slot 1 the file name pattern. Both values also fill the localized
    ''' key line through msg069.
    ''' </summary>
    Private Sub BuildAndExecuteRevisionHistoryQuery(Query As PDMReportConfigData.clQuery, lstvar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing) ' As List(Of clListToShow)
        Dim stQuery As String = String.Empty
        Dim lstKeyRes As New List(Of String)

        Try

            If (frmReportResult IsNot Nothing) Then
                frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg065"))
            End If
            If (worker IsNot Nothing) Then
                If (worker.CancellationPending = True) Then
                    e.Cancel = True
                End If
                worker.ReportProgress(0)
            End If

            Dim stkeyAdd As String = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg069", Query.lstParam(0), Query.lstParam(1))

            lstKeyRes.Add(stkeyAdd)

            stQuery = ReadFileQuery(Query.Name)

            If Query.lstParam(0) = cVault.RootFolderPath Then
                stQuery = stQuery.Replace("Enter_the_path", "")
            Else
                stQuery = stQuery.Replace("Enter_the_path", Query.lstParam(0).Replace(cVault.RootFolderPath & "\", "").Replace("'", "''"))
            End If

            ' An empty name matches every file with %. Otherwise * wildcards become SQL % and
            ' quotes are doubled, so "part*" becomes part%.
            If Query.lstParam(1) = "" Then
                stQuery = stQuery.Replace("Enter_the_FileName", "%")
            Else
                stQuery = stQuery.Replace("Enter_the_FileName", Query.lstParam(1).Replace("*", "%").Replace("'", "''"))
            End If

            ' Extra variable columns are spliced in where the template has [Comment].
            If lstvar.Count > 0 Then
                Dim stcomment = "[Comment]"
                AddVarInQuery(lstvar, stcomment, myPDMStandard, True)
                stQuery = stQuery.Replace("[Comment]", stcomment)
            End If

            ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, lstKeyRes)

            If (_PDMReportResults.lstResult_Revisions Is Nothing) Then _PDMReportResults.lstResult_Revisions = New List(Of List(Of String))
            _PDMReportResults.lstResult_Revisions.Add(lstKeyRes)

            If (worker IsNot Nothing) Then
                If (worker.CancellationPending = True) Then
                    e.Cancel = True
                End If
                worker.ReportProgress(1)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteRevisionHistoryQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Normalized slots: 0 workflow, 1 source state, 2 destination state, 3 folder path, 4 users
    ''' separated by ';', 5 date mode (0 explicit, 1 preset), 6 begin date or preset label, 7 end
    ''' date or month count. The last slot is the result mode: 0 plain, 1 most recent only, 2
    ''' checked against the previous state.
    ''' </summary>
    Private Sub BuildAndExecuteWasInStateQuery(Query As PDMReportConfigData.clQuery, lstvar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing) ' As List(Of clListToShow)
        Dim MoreRecentOnly = False
        Dim WithSource = False
        Dim stQuery As String = String.Empty


        Try
            If (frmReportResult IsNot Nothing) Then
                frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg080"))
            End If
            If (worker IsNot Nothing) Then
                If (worker.CancellationPending = True) Then
                    e.Cancel = True
                End If
                worker.ReportProgress(0)
            End If

            ' The Integer arguments are compared as the strings "0" and "1". A list holding
            ' neither value is rebuilt into the ten-slot layout. Its old slot 1 becomes the
            ' destination state, old slot 4 the path, and old slots 2 and 3 the explicit dates.
            ' Users are set to the all-users label, and the date mode and result mode are set to
            ' 0.
            If Not Query.lstParam.Contains(0) AndAlso Not Query.lstParam.Contains(1) Then


                Dim lstParamTemp As New List(Of String)
                lstParamTemp.Add(Query.lstParam(0))
                lstParamTemp.Add(String.Empty)
                lstParamTemp.Add(Query.lstParam(1))
                lstParamTemp.Add(Query.lstParam(4))
                lstParamTemp.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg188"))
                lstParamTemp.Add(0)
                lstParamTemp.Add(Query.lstParam(2))
                lstParamTemp.Add(Query.lstParam(3))
                lstParamTemp.Add("10")
                lstParamTemp.Add("0")
                Query.lstParam.Clear()
                Query.lstParam = New List(Of String)(lstParamTemp)

            End If

            ' A date mode other than 0 or 1 means the source-state slot is absent, so an empty one
            ' is inserted to shift the date mode to index 5.
            If Query.lstParam(5) <> "0" AndAlso Query.lstParam(5) <> "1" Then
                Query.lstParam.Insert(1, String.Empty)
            End If
            ' The all-users label is expanded into every vault user name joined by ';'. If no
            ' names come back, removing the last character of an empty string throws, and the
            ' catch block logs it.
            If Query.lstParam(4) = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg188") Then
                Dim stAllUser As String = String.Empty
                For Each stUser As String In GetAllUsersName(cVault, myPDMStandard)
                    stAllUser = stAllUser & stUser & ";"
                Next
                stAllUser = stAllUser.Remove(stAllUser.Length - 1, 1)
                Query.lstParam(4) = stAllUser
            End If

            ' One query is run for each user in this list, and all their rows go into the same
            ' lstKeyRes.
            Dim lstUsrName As List(Of String) = GetAllUsersNameToProcess(Query.lstParam(4))

            Dim lstKeyRes As New List(Of String)

            ' The key line joins every slot with ';'. Slot 5 is replaced by its date-mode label
            ' and the last slot by its result-mode label. A value outside the listed cases adds
            ' nothing for that slot, not even its separator.
            Dim stKeyAdd As String = String.Empty
            For indx As Integer = 0 To Query.lstParam.Count - 1
                If indx = 5 Then
                    Select Case Query.lstParam.Item(indx)
                        Case 0
                            stKeyAdd = stKeyAdd & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg185") & ";"
                        Case 1
                            stKeyAdd = stKeyAdd & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg186") & ";"
                    End Select
                Else
                    If indx = Query.lstParam.Count - 1 Then
                        Select Case Query.lstParam.Item(indx)
                            Case 0
                                stKeyAdd = stKeyAdd & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg210") & ";"
                            Case 1
                                stKeyAdd = stKeyAdd & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg211") & ";"
                            Case 2
                                stKeyAdd = stKeyAdd & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg212") & ";"
                        End Select
                    Else
                        stKeyAdd = stKeyAdd & Query.lstParam.Item(indx) & ";"
                    End If
                End If
            Next
            ' Drops the final ';' separator. On an empty string this would throw.
            lstKeyRes.Add(stKeyAdd.Remove(stKeyAdd.Length - 1, 1))

            If Convert.ToInt32(Query.lstParam.Last) = 1 Then MoreRecentOnly = True

            ' Source state counts only outside most-recent-only mode, and when it is neither empty nor
            ' the placeholder label.
            If Not MoreRecentOnly AndAlso Not Query.lstParam(1) = String.Empty AndAlso Not Query.lstParam(1) = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg215") Then WithSource = True

            ' The key line stays at index 0 across users, and each user's rows follow those of the
            ' previous users.
            For Each stUser As String In lstUsrName


                ' Most-recent-only mode has its own template. Otherwise a known source state
                ' selects the with-source template, and anything else uses the query's own
                ' template.
                If Not MoreRecentOnly Then
                    If WithSource Then
                        stQuery = ReadFileQuery("QueryDocumentsWasInState_With_Source.sql")
                    Else
                        stQuery = ReadFileQuery(Query.Name)
                    End If
                Else
                    stQuery = ReadFileQuery("QueryDocumentsWasInState_MoreRecentOnly.sql")
                End If


                ' Every substituted value has its single quotes doubled, because each goes inside
                ' a SQL string literal.
                stQuery = stQuery.Replace("Workflow_Name", Query.lstParam(0).Replace("'", "''"))

                If Query.lstParam(3) = cVault.RootFolderPath Then
                    stQuery = stQuery.Replace("Enter_the_Path", "")
                Else
                    stQuery = stQuery.Replace("Enter_the_Path", Query.lstParam(3).Replace(cVault.RootFolderPath & "\", "").Replace("'", "''"))
                End If

                stQuery = stQuery.Replace("Enter_User", stUser.Replace("'", "''"))

                ' Stays 0 in explicit-date mode, so the month filter further down never runs
                ' there.
                Dim typeDate As Integer = 0

                ' Slots 6 and 7 are parsed by CDate with the current culture and written back as
                ' dd/MM/yyyy.
                If Query.lstParam(5) = 0 Then
                    stQuery = stQuery.Replace("Enter_the_date_Begin", CDate(Query.lstParam(6)).ToString("dd/MM/yyyy"))
                    stQuery = stQuery.Replace("Enter_the_date_End", CDate(Query.lstParam(7)).ToString("dd/MM/yyyy"))
                    ' "State_Name" is a prefix of "State_Name_Source" and "State_Name_Dest". The
                    ' short token is replaced only for templates without a source. The with-source
                    ' branch replaces the two longer tokens instead.
                    If Not WithSource Then
                        stQuery = stQuery.Replace("State_Name", Query.lstParam(2).Replace("'", "''"))
                    Else
                        stQuery = stQuery.Replace("State_Name_Source", Query.lstParam(1).Replace("'", "''"))
                        stQuery = stQuery.Replace("State_Name_Dest", Query.lstParam(2).Replace("'", "''"))
                    End If
                Else
                    ' Preset labels are matched against localized text, so slot 6 must be in the
                    ' current UI language. A label that matches nothing leaves typeDate at 0.
                    Select Case Query.lstParam(6)
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg179") '"CURRENT_DATE"
                            typeDate = 0
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg180") '"LAST WEEK"
                            typeDate = 1
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg181") '"LAST SEVEN DAYS"
                            typeDate = 2
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg182") '"CURRENT MONTH"
                            typeDate = 3
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg183") '"CURRENT YEAR"
                            typeDate = 4
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg184") '"SINCE ALWAYS"
                            typeDate = 5
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg252") '"Last x month from date"
                            typeDate = 6
                    End Select

                    Dim dtBegin As Date
                    Dim dtEnd As Date

                    ' GetDates fills both dates by reference from typeDate.
                    GetDates(dtBegin, dtEnd, typeDate)

                    stQuery = stQuery.Replace("Enter_the_date_Begin", dtBegin.ToString("dd/MM/yyyy"))
                    stQuery = stQuery.Replace("Enter_the_date_End", dtEnd.ToString("dd/MM/yyyy"))

                    If Not WithSource Then
                        stQuery = stQuery.Replace("State_Name", Query.lstParam(2).Replace("'", "''"))
                    Else
                        stQuery = stQuery.Replace("State_Name_Source", Query.lstParam(1).Replace("'", "''"))
                        stQuery = stQuery.Replace("State_Name_Dest", Query.lstParam(2).Replace("'", "''"))
                    End If

                End If


                If lstvar.Count > 0 Then
                    Dim stcomment = "[Comment]"
                    AddVarInQuery(lstvar, stcomment, myPDMStandard, True)
                    stQuery = stQuery.Replace("[Comment]", stcomment)
                End If

                ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, lstKeyRes)

                ' In mode 2, every row after the key line is split on '§'. Field 2 plus field 1 is
                ' appended to the vault root to form the full name, field 9 is the current state
                ' and field 6 the modified date. A row is kept only when the tuple exists and
                ' matches on "workflow.destination", current state and date.
                If Convert.ToInt32(Query.lstParam.Last) = 2 Then

                    Dim ii As Integer = 0
                    ' The loop runs over a copy made by ToList, so rows can be removed from
                    ' lstKeyRes while iterating. The counter ii skips only the key line.
                    For Each stLIne As String In lstKeyRes.ToList
                        If ii = 0 Then
                            ii += 1
                        Else

                            Dim stFullName As String = cVault.RootFolderPath & stLIne.Split(CChar("§"))(2) & stLIne.Split(CChar("§"))(1)
                            Dim CurStateName As String = stLIne.Split(CChar("§"))(9)
                            Dim dtModified As Date = Convert.ToDateTime(stLIne.Split(CChar("§"))(6))
                            Dim tuPreviewState = GetPreviewStateTuple(stFullName, cVault, myPDMStandard)
                            If Not tuPreviewState Is Nothing Then
                                If Not Query.lstParam(0) & "." & Query.lstParam(2) = tuPreviewState.Item1 Then
                                    lstKeyRes.Remove(stLIne)
                                Else
                                    If Not CurStateName = tuPreviewState.Item2 Then
                                        lstKeyRes.Remove(stLIne)
                                    Else
                                        If Not dtModified = tuPreviewState.Item3 Then
                                            lstKeyRes.Remove(stLIne)
                                        End If
                                    End If
                                End If
                            Else
                                lstKeyRes.Remove(stLIne)
                            End If
                        End If
                    Next

                End If

                ' For the "Last x month" preset, slot 7 holds the minimum month count. Rows whose
                ' field 7 is not numeric or is lower are dropped. For example, with "6", a row
                ' with 4 is removed and a row with 6 is kept.
                If typeDate = 6 Then


                    Dim nbreMonth As String = Query.lstParam.Item(7)
                    Dim ii As Integer = 0
                    For Each stLIne As String In lstKeyRes.ToList
                        If ii = 0 Then
                            ii += 1
                        Else
                            Dim nbMonthLine As String = stLIne.Split(CChar("§"))(7)
                            If IsNumeric(nbMonthLine) Then
                                If Convert.ToInt32(nbMonthLine) < nbreMonth Then
                                    lstKeyRes.Remove(stLIne)
                                End If
                            Else
                                lstKeyRes.Remove(stLIne)
                            End If
                        End If
                    Next


                End If

            Next

            ' The combined list for all users is added only once, after the user loop.
            If (_PDMReportResults.lstResult_WasIn Is Nothing) Then _PDMReportResults.lstResult_WasIn = New List(Of List(Of String))
            _PDMReportResults.lstResult_WasIn.Add(lstKeyRes)

            If (worker IsNot Nothing) Then
                If (worker.CancellationPending = True) Then
                    e.Cancel = True
                End If
                worker.ReportProgress(1)
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteWasInStateQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Each lstParam entry is a folder path, and each one gets its own query. The progress bar
    ''' maximum is the path count and indx reports 1 to that count, so the bar ends full.
    ''' </summary>
    Private Sub BuildAndExecuteSizeOfProjectQuery(Query As PDMReportConfigData.clQuery, Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing) ' As List(Of clListToShow)
        Dim stQuery As String = String.Empty

        Try
            If (frmReportResult IsNot Nothing) Then
                frmReportResult.InitPb(0, Query.lstParam.Count, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg087"))
            End If

            Dim indx As Integer = 1
            For Each path As String In Query.lstParam
                If (worker IsNot Nothing) Then
                    If (worker.CancellationPending = True) Then
                        e.Cancel = True
                        Exit For
                    Else
                        worker.ReportProgress(indx)
                    End If
                End If

                ' The template is reloaded on every pass because Replace returns new text, and the
                ' previous path's substitutions must not carry over.
                stQuery = String.Empty
                stQuery = ReadFileQuery(Query.Name)

                If path = cVault.RootFolderPath Then
                    stQuery = stQuery.Replace("Enter_the_path", "")
                Else
                    stQuery = stQuery.Replace("Enter_the_path", path.Replace(cVault.RootFolderPath & "\", "").Replace("'", "''"))
                End If

                ' Enter_RootPath receives the root path exactly as the vault returns it, without
                ' quote doubling.
                stQuery = stQuery.Replace("Enter_RootPath", cVault.RootFolderPath)

                ' Rows go straight into the shared lstResult_SizeOfProject, with no key line, so
                ' the results for all paths end up in one flat list.
                ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, _PDMReportResults.lstResult_SizeOfProject)

                indx += 1
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteSizeOfProjectQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

#End Region

End Class

' Builds SQL for several report sections (task activity per user, a free custom query, a
' BOM-delete check per file, empty folders, and files sitting in a given workflow state), runs it
' against the vault database and appends the rows to the shared _PDMReportResults holder. Most
' builders load an embedded query template, swap placeholder tokens for parameter values with
' single quotes doubled, then hand the text and a target list to Service.ExecuteQuery. Progress
' goes to frmReportResult and the optional BackgroundWorker. Each builder catches its own
' exceptions and logs them, so a failing section leaves partial or no results instead of stopping
' the report.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.PDMReport
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Interop
Imports System.Data.OleDb
Imports System.Linq

Partial Public Class ProcessPDMReport

    ''' <summary>
    ''' Produces one result list per call: its first entry is a ';'-joined header of the parameters,
    ''' and the rows of every processed user are appended after it. Parameter 0 holds users or
    ''' groups, 1 the task name, 2 the date mode (0 absolute, 1 relative), and 3 and 4 the dates or
    ''' the relative-period label.
    ''' </summary>
    Private Sub BuildAndExecuteTasksQuery(ByVal Query As PDMReportConfigData.clQuery, Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing)
        Dim sQuery As String = String.Empty
        Dim lst As New List(Of String)

        Dim strUser As String

        ' When the user parameter equals the msg188 label, it is replaced by every vault user name
        ' joined with ';'. This block runs before the Try, so if no names come back, Remove(-1, 1)
        ' throws and the exception reaches the caller.
        If Query.lstParam(0) = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg188") Then
            strUser = String.Empty
            For Each sName In clService.GetAllUsersName(cVault, myPDMStandard)
                strUser += sName & ";"
            Next
            strUser = strUser.Remove(strUser.Length - 1, 1)
            Query.lstParam(0) = strUser
        End If

        ' Groups named in the parameter are expanded to their members here, so the query below
        ' runs once per resulting user name.
        Dim lstUser As List(Of String) = GetAllUsersNameToProcess(Query.lstParam(0))

        Dim strUserTask As String = String.Empty

        Try
            If Not frmReportResult Is Nothing Then
                frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-1"))
            End If
            If Not worker Is Nothing Then
                If worker.CancellationPending Then
                    e.Cancel = True
                End If
                worker.ReportProgress(0)
            End If

            'Task info
            For i As Integer = 0 To Query.lstParam.Count - 1
                ' Index 2 is the date mode; the header shows the msg185 label for 0 and msg186 for
                ' 1, and any other value adds nothing to the header.
                If i = 2 Then
                    Select Case Query.lstParam(i)
                        Case 0
                            strUserTask += myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg185") & ";"
                        Case 1
                            strUserTask += myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg186") & ";"
                    End Select
                Else
                    strUserTask += Query.lstParam(i) & ";"
                End If
            Next
            ' The header is added before any query runs, so it is always the first entry of the
            ' list, with the trailing ';' removed.
            lst.Add(strUserTask.Remove(strUserTask.Length - 1, 1))

            'User
            For Each sUserName As String In lstUser
                ' The template is reloaded for each user because Replace consumes the
                ' placeholders, and a reused string would keep the previous user's values.
                sQuery = ReadFileQuery(Query.Name)
                sQuery = sQuery.Replace("User_Name", sUserName.Replace("'", "''"))

                ' For the msg189 label, the @TaskID declaration and its filter are turned into SQL
                ' comments with "--", so no task filter applies; this relies on the template
                ' containing exactly these two texts.
                If Query.lstParam(1) = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg189") Then
                    sQuery = sQuery.Replace("DECLARE @TaskID", "--DECLARE @TaskID")
                    sQuery = sQuery.Replace("AND TI.TaskID = @TaskID", "--AND TI.TaskID = @TaskID")
                Else
                    sQuery = sQuery.Replace("Task_Name", Query.lstParam(1).Replace("'", "''"))
                End If

                ' Absolute mode formats both dates as eight digits with no separators (yyyyMMdd),
                ' which is the form the template placeholders expect.
                If Query.lstParam(2) = 0 Then
                    sQuery = sQuery.Replace("Enter_the_date_Begin", CDate(Query.lstParam(3)).ToString("yyyyMMdd"))
                    sQuery = sQuery.Replace("Enter_the_date_End", CDate(Query.lstParam(4)).ToString("yyyyMMdd"))
                Else
                    ' iRelative starts at 0, so a label matching none of the cases below is
                    ' treated like the msg179 case.
                    Dim iRelative As Integer
                    Select Case Query.lstParam(3)
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg179")
                            'aujourd'hui
                            iRelative = 0
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg180")
                            'derniers 7 jours
                            iRelative = 1
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg181")
                            'derniers 30 jours
                            iRelative = 2
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg182")
                            'le mois en cours
                            iRelative = 3
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg183")
                            'dernier mois
                            iRelative = 4
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg184")
                            'cette année
                            iRelative = 5
                    End Select


                    Dim dtBegin As Date
                    Dim dtEnd As Date
                    ' The relative index picks the period, and whatever dtBegin and dtEnd hold
                    ' after GetDates is written into the two date placeholders in the same
                    ' yyyyMMdd form.
                    GetDates(dtBegin, dtEnd, iRelative)
                    sQuery = sQuery.Replace("Enter_the_date_Begin", dtBegin.ToString("yyyyMMdd"))
                    sQuery = sQuery.Replace("Enter_the_date_End", dtEnd.ToString("yyyyMMdd"))
                End If


                ' Every user's rows go into the same list, after the header.
                Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery, lst)
            Next

            ' The results list is created lazily, and each call appends one complete list (header
            ' plus rows).
            If _PDMReportResults.lstResult_Tasks Is Nothing Then
                _PDMReportResults.lstResult_Tasks = New List(Of List(Of String))
            End If

            _PDMReportResults.lstResult_Tasks.Add(lst)
            If Not worker Is Nothing Then
                If worker.CancellationPending Then
                    e.Cancel = True
                End If
                worker.ReportProgress(1)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteTasksQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Runs the SQL text in parameter 1 verbatim, with no template and no substitution, and fills
    ''' the results DataSet table "Table"; a later call adds its rows to that same table.
    ''' </summary>
    Private Sub BuildAndExecuteCustumQuery(ByVal Query As PDMReportConfigData.clQuery, Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing)

        Dim sQuery As String = String.Empty

        Try
            If Not frmReportResult Is Nothing Then
                frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-27"))
            End If

            If Not worker Is Nothing Then
                ' Unlike the other builders, progress 0 is reported only when no cancellation is
                ' pending.
                If worker.CancellationPending Then
                    e.Cancel = True
                Else
                    worker.ReportProgress(0)
                End If
            End If


            If _PDMReportResults.lstResult_CustomQuery Is Nothing Then _PDMReportResults.lstResult_CustomQuery = New DataSet

            sQuery = Query.lstParam(1)
            ' Uses its own OleDbConnection built from stConnectionSQL rather than the shared
            ' oConnection.
            Dim conn As New OleDbConnection(stConnectionSQL),
                da = New OleDbDataAdapter(sQuery, conn)
            conn.Open()

            ' A Fill failure is logged without the method name, and execution still reaches Close;
            ' a failure in Open goes to the outer handler instead.
            Try
                da.Fill(_PDMReportResults.lstResult_CustomQuery, "Table")
            Catch ex As Exception
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try
            conn.Close()
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteCustumQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Splits the ';' list and resolves each entry first as a user, then as a group whose members
    ''' are all added. Entries matching neither are dropped, and duplicates are kept: for "U1;G1"
    ''' where G1 holds U1 and U2, the result is U1, U1, U2.
    ''' </summary>
    Private Function GetAllUsersNameToProcess(ByVal sLstUsersAndGroups As String) As List(Of String)
        Dim LstUsers As New List(Of String)
        Dim LstName As New List(Of String)
        LstUsers = sLstUsersAndGroups.Split(";"c).ToList

        Dim UserMgr = CType(cVault, IEdmUserMgr5)

        For Each sName In LstUsers

            Dim user As IEdmUser5 = UserMgr.GetUser(sName)
            If Not IsNothing(user) Then
                LstName.Add(user.Name)
                Continue For
            End If

            Dim UserGroup As IEdmUserGroup5 = UserMgr.GetUserGroup(sName)
            If Not IsNothing(UserGroup) Then
                For Each member In GetMembers(UserGroup)
                    LstName.Add(member.Name)
                Next
            End If
        Next

        Return LstName
    End Function

    ''' <summary>
    ''' Walks the group with the IEdmPos5 cursor: GetNextUser returns the current member and
    ''' advances the position, and the loop ends once the position reports IsNull.
    ''' </summary>
    Private Function GetMembers(ByVal UserGroup As IEdmUserGroup5) As List(Of IEdmUser5)

        Dim members As New List(Of IEdmUser5)

        Dim Position As IEdmPos5 = UserGroup.GetFirstUserPosition()
        While Position.IsNull = False
            Dim member As IEdmUser5 = UserGroup.GetNextUser(Position)
            members.Add(member)
        End While

        Return members
    End Function

    ''' <summary>
    ''' Lists the files under the start folder with PDMCheck_Search_Files.sql, then runs
    ''' PDMCheck_BomDelete.sql for each file and keeps only the files whose query returns more than
    ''' one entry.
    ''' </summary>
    Private Sub BuildAndExecuteBomDeleteQuery(ByVal lstVar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing)

        'Requete SQL
        Dim sQuery As String = String.Empty

#Region "Recherche des Fichiers"
        Try
            Dim oFolder As IEdmFolder5
            ' A StartFolderID equal to Nothing (zero for a numeric ID) means the search starts at
            ' the vault root.
            If StartFolderID <> Nothing Then
                oFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, StartFolderID)
            Else
                oFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, cVault.RootFolderID)
            End If

            'requete SQL
            sQuery = Service.ReadFileQuery("PDMCheck_Search_Files.sql")
            ' The folder path is made relative to the vault root and ends with "\%" to match
            ' everything beneath it: root C:\Vault and folder C:\Vault\Proj give "\Proj\%".
            sQuery = sQuery.Replace("myPath", oFolder.LocalPath.Replace(cVault.RootFolderPath, "").Replace("'", "''") & "\%")
            Dim lstSQL As New List(Of String)
            Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery, lstSQL)

            If Not frmReportResult Is Nothing Then
                ' The progress bar maximum is the file count, and icpt, starting at 1, is reported
                ' before each file is processed.
                frmReportResult.InitPb(0, lstSQL.Count, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-3"))
            End If

            Dim icpt As Integer = 1
            'Analyse les Asm
            For Each sFile As String In lstSQL
                If Not worker Is Nothing Then
                    If worker.CancellationPending Then
                        e.Cancel = True
                        ' This is the only loop in this code that actually stops when cancellation
                        ' is requested.
                        Exit For
                    End If
                    worker.ReportProgress(icpt)
                End If

                Dim FileParent As String = String.Empty
                Dim FileAssembly As String = String.Empty
                Dim FilePath As String = String.Empty

                Dim constituanteResult As New Service.Result
                constituanteResult.lstFile = New List(Of String)

                constituanteResult.FileAssembly = String.Empty
                constituanteResult.lstFile.Clear()
                sQuery = String.Empty

                ' For sFile "\Proj\A.x", FileAssembly is "A.x" and FilePath is "\Proj\"; Replace
                ' removes every occurrence of the name text, not only the trailing one.
                FileAssembly = Path.GetFileName(cVault.RootFolderPath & sFile)
                FilePath = sFile.Replace(FileAssembly, "")

                constituanteResult.FileAssembly = FileAssembly

                sQuery = Service.ReadFileQuery("PDMCheck_BomDelete.sql")
                sQuery = sQuery.Replace("PDMCheck_Path", FilePath.Replace("'", "''"))
                sQuery = sQuery.Replace("PDMCheck_FileName", FileAssembly.Replace("'", "''"))

                ' sVar starts as the LastVersionCreateOn token, and whatever it holds after
                ' AddVarInQuery (called with False) replaces that token in the query.
                If lstVar.Count > 0 Then
                    Dim sVar As String = "LastVersionCreateOn"
                    Service.AddVarInQuery(lstVar, sVar, myPDMStandard, False)
                    sQuery = sQuery.Replace("LastVersionCreateOn", sVar)
                End If

                Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery, constituanteResult.lstFile)
                ' Files whose query yields zero or one entry are dropped, and the list is created
                ' only when the first file qualifies.
                If constituanteResult.lstFile.Count > 1 Then
                    If _PDMReportResults.lstResult_BomDelete Is Nothing Then _PDMReportResults.lstResult_BomDelete = New List(Of Service.Result)
                    _PDMReportResults.lstResult_BomDelete.Add(constituanteResult)
                End If

                icpt += 1
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteBomDeleteQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
#End Region

    End Sub


    ''' <summary>
    ''' Runs the query text produced by Service.AnalyseEmptyFolders through a data reader and builds
    ''' one string per row: the columns joined with '§', followed by the requested folder variable
    ''' values joined with ';'.
    ''' </summary>
    Private Sub BuildAndExecuteEmptyFoldersQuery(ByVal lstVar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing)

        Dim sQuery As String = String.Empty
        Dim FolderPath As String = String.Empty

        Try

            If Not frmReportResult Is Nothing Then
                frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-5"))
            End If

            If Not worker Is Nothing Then
                If worker.CancellationPending Then
                    e.Cancel = True
                End If
                worker.ReportProgress(0)
            End If

            Dim EdmFolder As IEdmFolder5
            If StartFolderID <> Nothing Then
                EdmFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, StartFolderID)
            Else
                EdmFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, cVault.RootFolderID)
            End If

            sQuery = Service.AnalyseEmptyFolders(EdmFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%", True)

            Using Command As OleDbCommand = New OleDbCommand()
                Dim rSet As OleDbDataReader = Nothing

                ' Using disposes the class-level oConnection when this block ends; its connection
                ' string is set again here before the connection is opened.
                Using oConnection
                    oConnection.ConnectionString = stConnectionSQL
                    Command.Connection = oConnection
                    oConnection.Open()
                    Command.CommandText = sQuery

                    rSet = Command.ExecuteReader()
                    While (rSet.Read())

                        ' The array is sized to the row's field count so that GetValues copies
                        ' every column in a single call.
                        Dim valueArray As Object() = New Object(rSet.FieldCount - 1) {}
                        Dim fieldCount As Integer = rSet.GetValues(valueArray)

                        Dim sValue As String = String.Empty

                        For i = 0 To fieldCount - 1
                            sValue += valueArray(i).ToString & "§"
                            'Chemin du dossier
                            If i = 2 Then
                                ' Column 2 holds the folder path relative to the vault root; it is
                                ' used below to open that folder and read its variables.
                                FolderPath = valueArray(i).ToString
                            End If
                        Next

                        'Recuperation des variables
                        Dim oFolderVars As IEdmEnumeratorVariable5 = CType(cVault.GetFolderFromPath(cVault.RootFolderPath & FolderPath), IEdmEnumeratorVariable5)
                        Dim oVarVal As Object = Nothing

                        For Each sVar In lstVar
                            ' Each lstVar entry is "name;status". An empty status writes "-", "NOT
                            ' FOUND" writes the msg049 label, and any other status reads the
                            ' variable from the folder, writing nothing when GetVar fails. With
                            ' columns a, b, c and one variable with value v, the row becomes
                            ' "a§b§c§v"; with no variables, the last '§' is removed instead.
                            Dim s() As String = sVar.Split(";"c)

                            Select Case s(1)
                                Case String.Empty
                                    sValue += "-;"
                                Case "NOT FOUND"
                                    sValue += myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg049") & ";"
                                Case Else
                                    If oFolderVars.GetVar(s(0), "", oVarVal) Then
                                        sValue += oVarVal & ";"
                                    Else
                                        sValue += ";"
                                    End If
                            End Select
                            ' Cleared so the next variable starts from an empty value.
                            oVarVal = Nothing
                        Next
                        sValue = sValue.Remove(sValue.Length - 1, 1)

                        If _PDMReportResults.lstResult_EmptyFolders Is Nothing Then _PDMReportResults.lstResult_EmptyFolders = New List(Of String)
                        _PDMReportResults.lstResult_EmptyFolders.Add(sValue)
                    End While
                    ' The reader is closed inside the connection block, before the connection is
                    ' disposed.
                    rSet.Close()
                End Using
            End Using

            If Not worker Is Nothing Then
                If worker.CancellationPending Then
                    e.Cancel = True
                End If
                worker.ReportProgress(1)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteEmptyFoldersQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub


    ''' <summary>
    ''' Parameter 0 is the workflow name, 1 the state name and 2 the folder path. The result list
    ''' starts with all parameters joined by ';', and the query rows are appended after it.
    ''' </summary>
    Private Sub BuildAndExecuteGoToStateQuery(ByVal Query As PDMReportConfigData.clQuery, ByVal lstvar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing)

        Dim sQuery As String = String.Empty

        Try

            If Not frmReportResult Is Nothing Then
                frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-19"))
            End If

            If Not worker Is Nothing Then
                If worker.CancellationPending Then
                    e.Cancel = True
                End If
                worker.ReportProgress(0)
            End If


            Dim Info As New List(Of String)
            Dim sInfo As String = String.Empty

            For i As Integer = 0 To Query.lstParam.Count - 1
                sInfo += Query.lstParam(i) & ";"
            Next
            Info.Add(sInfo.Remove(sInfo.Length - 1, 1))


            sQuery = ReadFileQuery(Query.Name)

            sQuery = sQuery.Replace("Workflow_Name", Query.lstParam(0).Replace("'", "''"))
            sQuery = sQuery.Replace("State_Name", Query.lstParam(1).Replace("'", "''"))
            ' A path equal to the vault root gives an empty path token. Otherwise the root and its
            ' backslash are stripped, so C:\Vault\Proj\Sub becomes "Proj\Sub", with no leading
            ' backslash, unlike the BOM-delete pattern.
            If Query.lstParam(2) = cVault.RootFolderPath Then
                sQuery = sQuery.Replace("Enter_the_Path", "")

            Else
                sQuery = sQuery.Replace("Enter_the_Path", Query.lstParam(2).Replace(cVault.RootFolderPath & "\", "").Replace("'", "''"))
            End If

            ' "[Current State]" is the anchor for extra variable columns; AddVarInQuery is called
            ' here with True, whereas the BOM-delete builder passes False.
            If lstvar.Count > 0 Then
                Dim sVar As String = "[Current State]"
                Service.AddVarInQuery(lstvar, sVar, myPDMStandard, True)
                sQuery = sQuery.Replace("[Current State]", sVar)
            End If

            Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery, Info)


            If _PDMReportResults.lstResult_GoToState Is Nothing Then
                _PDMReportResults.lstResult_GoToState = New List(Of List(Of String))
            End If

            _PDMReportResults.lstResult_GoToState.Add(Info)

            If Not worker Is Nothing Then
                If worker.CancellationPending Then
                    e.Cancel = True
                End If
                worker.ReportProgress(1)
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteGoToStateQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Maps a localized system-variable label to a select-list fragment that calls
    ''' dbo.AX_GetspecialValue with a numeric selector (3 to 9) and D.DocumentID. The leading comma
    ''' lets the fragment be appended to an existing column list, and an unmatched label returns "".
    ''' </summary>
    Private Function GetspecialValue(ByVal sSysVar As String) As String
        Try

            Dim sQuery As String = ""
            Select Case sSysVar
                Case (myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg030"))
                    'Chemin complet
                    sQuery = ",dbo.AX_GetspecialValue(3 ,  D.DocumentID) as 'Chemin complet'"
                Case (myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg031"))
                    'Categorie
                    sQuery = ",dbo.AX_GetspecialValue(4 ,  D.DocumentID) as 'Categorie'"
                Case (myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg032"))
                    'Derniere version
                    sQuery = ",dbo.AX_GetspecialValue(5 ,  D.DocumentID) as 'Derniere version'"
                Case (myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg033"))
                    'Etat
                    sQuery = ",dbo.AX_GetspecialValue(6 ,  D.DocumentID) as 'Etat'"
                Case (myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034"))
                    'Extrait par
                    sQuery = ",dbo.AX_GetspecialValue(7 ,  D.DocumentID) as 'Extrait par'"
                Case (myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035"))
                    'Extrait dans le dossier
                    sQuery = ",dbo.AX_GetspecialValue(8 ,  D.DocumentID) as 'Extrait dans le dossier'"
                Case (myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036"))
                    'Extrait sur le poste
                    sQuery = ",dbo.AX_GetspecialValue(9 ,  D.DocumentID) as 'Extrait sur le poste'"
            End Select

            Return sQuery

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'GetspecialValue'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Reads the embedded resource named "PDMReport." plus the given file name; the BOM-delete and
    ''' empty-folder builders use Service.ReadFileQuery instead. If the resource is absent, the
    ''' stream is Nothing and the StreamReader constructor throws, so the user sees a message box,
    ''' the error is logged and "" is returned, leaving the caller's Replace calls working on an
    ''' empty query.
    ''' </summary>
    Private Function ReadFileQuery(ByVal FileNameQuery As String) As String

        Try
            Dim stream As Stream = Assembly.GetCallingAssembly.GetManifestResourceStream("PDMReport." & FileNameQuery)
            Using reader As StreamReader = New StreamReader(stream)

                Return reader.ReadToEnd
            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'ReadQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try

    End Function


End Class

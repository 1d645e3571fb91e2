' Runs the consistency checks of a PDM report against the vault's SQL database and collects the
' offending files into the shared _PDMReportResults lists. Each check first resolves the scope
' folder from StartFolderID or the vault root and turns it into a vault-relative LIKE pattern. It
' then gathers candidate files with a first query and, except for the prohibited-character check,
' runs one follow-up query or name computation per candidate. SQL comes from inline strings or
' from .sql templates read through Service.ReadFileQuery, whose placeholder tokens are replaced
' with values whose single quotes are doubled. All checks share cVault, oConnection,
' stConnectionSQL, myPDMStandard and the optional frmReportResult progress bar, and they stop
' between items when the BackgroundWorker asks for cancellation.
Imports EPDM.Interop.epdm
Imports System.Windows.Forms
Imports System.IO
Imports myPDMStandard2013.myPDMtools.TaskConfigData
Imports myPDMStandard2013.Talsaro.ePDMCore
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMReport.PDMReportConfigData
Imports myPDMStandard2013
Imports EPDM.Interop
Imports System.Text.RegularExpressions
Imports System
Imports System.Data.OleDb
Imports System.ComponentModel

Partial Public Class ProcessPDMReport

    'classe PDMReport

    'pour le formulaire de résultat...

    'chaine de connection sql

    'connection sql

#Region "Traitements Rapports"

    ''' <summary>
    ''' Finds files whose actual name differs from the name a configured formula builds for them.
    ''' Candidates come from one LIKE query per location of each rule in Query._lstVerifyNames, and
    ''' each is tagged with that rule's sConcat. Each candidate is then resolved in the vault so the
    ''' formula's |...| tokens can be filled from that file, and mismatches go to
    ''' lstResult_VerifyNames. If worker is passed, e must be passed too, because cancellation
    ''' writes e.Cancel.
    ''' </summary>
    Private Sub BuildAndExecuteVerifyNamesQuery(ByVal lstVariables As List(Of String), ByVal Query As PDMReportConfigData.clQuery, Optional ByRef worker As System.ComponentModel.BackgroundWorker = Nothing, Optional ByRef e As System.ComponentModel.DoWorkEventArgs = Nothing)
        Try

            Dim oStartFolder As IEdmFolder5
            ' A StartFolderID of zero means no scope folder was chosen, so the search starts at
            ' the vault root folder.
            If StartFolderID <> 0 Then
                oStartFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, StartFolderID)
            Else
                oStartFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, cVault.RootFolderID)
            End If

            Dim stStartFolder As String
            ' Removing the vault root gives the vault-relative form stored in the database, e.g.
            ' root C:\Vault and folder C:\Vault\Projects\P1 give \Projects\P1\. The trailing
            ' backslash lets relative locations be appended directly.
            stStartFolder = oStartFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\"

            Dim lstResult_Files As New List(Of String)
            Dim lstCheckNames As New List(Of Service.PDMCheckFilesToProcess)

            For Each tmpVerifyName As PDMCheckNamesFiles In Query._lstVerifyNames

                Dim lstEmplacements As New List(Of String)
                Dim stEmplacement As String = String.Empty

                ' There are three location forms. No location searches everything under the scope
                ' folder. A value containing a backslash is a full vault-relative pattern used as
                ' is, without the scope prefix, and gets * appended when it ends in a backslash
                ' (\Other\ becomes \Other\*). Anything else is a ;-separated list of patterns
                ' relative to the scope folder.
                If tmpVerifyName.sEmplacement Is Nothing Then
                    stEmplacement = stStartFolder & "*"
                Else
                    If tmpVerifyName.sEmplacement.Contains("\") Then
                        If tmpVerifyName.sEmplacement.Last = "\" Then
                            stEmplacement = tmpVerifyName.sEmplacement & "*"
                        Else
                            stEmplacement = tmpVerifyName.sEmplacement
                        End If
                    Else
                        ' Example: A*;B* with scope \Projects\P1\ later yields the patterns
                        ' \Projects\P1\A* and \Projects\P1\B*. Split returns at least one element,
                        ' so this form always goes through the multi-location loop below.
                        lstEmplacements = tmpVerifyName.sEmplacement.Split(";").ToList
                    End If
                End If

                'si nous avons plusieurs emplacements
                If lstEmplacements.Count > 0 Then
                    For Each tmppath As String In lstEmplacements

                        stEmplacement = stStartFolder & tmppath

                        Dim sSqlReq_CheckNames As String
                        ' The § split further down reads index 1 as the file name and index 2 as
                        ' its folder, matching DocumentName and DocumentPath after DocumentID in
                        ' this select list.
                        sSqlReq_CheckNames = _
                        "select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID)+'/'+dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn"
                        Dim stLastCreateON As String = String.Empty
                        ' AddVarInQuery extends the empty string with the columns for the
                        ' configured variables, and they are placed before the from clause.
                        Service.AddVarInQuery(lstVariables, stLastCreateON, myPDMStandard, False)
                        ' The configuration's * wildcard becomes SQL's %, and single quotes are
                        ' doubled so a location with an apostrophe stays inside the literal;
                        ' \Projects\P1\A* becomes like '\Projects\P1\A%'.
                        sSqlReq_CheckNames &= stLastCreateON & " from Ax_DocumentsProjects where FullName like '" & stEmplacement.Replace("*", "%").Replace("'", "''") & "'"
                        ' The same result list is reused for every query, so it is cleared first
                        ' and its rows are copied into lstCheckNames together with the rule's
                        ' formula.
                        lstResult_Files.Clear()
                        Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sSqlReq_CheckNames, lstResult_Files)

                        For Each tmpfile As String In lstResult_Files
                            lstCheckNames.Add(New Service.PDMCheckFilesToProcess With {.Concat = tmpVerifyName.sConcat, .sFile = tmpfile})
                        Next
                    Next
                Else

                    Dim sSqlReq_CheckNames As String
                    ' Same query as in the multi-location loop, built once from the single pattern
                    ' chosen above.
                    sSqlReq_CheckNames = _
                        "select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID)+'/'+dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn"
                    Dim stLastCreateON As String = String.Empty
                    Service.AddVarInQuery(lstVariables, stLastCreateON, myPDMStandard, False)
                    sSqlReq_CheckNames &= stLastCreateON & " from Ax_DocumentsProjects where FullName like '" & stEmplacement.Replace("*", "%").Replace("'", "''") & "'"
                    lstResult_Files.Clear()
                    Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sSqlReq_CheckNames, lstResult_Files)

                    For Each tmpfile As String In lstResult_Files
                        lstCheckNames.Add(New Service.PDMCheckFilesToProcess With {.Concat = tmpVerifyName.sConcat, .sFile = tmpfile})
                    Next
                End If


            Next

            ' The bar range is the number of candidates over all rules and locations, which the i
            ' counter then walks through.
            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, lstCheckNames.Count, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-17", "", "", "", "", "", ""))

            Dim i As Integer = 1

            For Each Names As Service.PDMCheckFilesToProcess In lstCheckNames

                ' Cancellation is checked once per candidate; on request e.Cancel is set and the
                ' loop ends, and mismatches already recorded stay in the results.
                If Not worker Is Nothing Then
                    If (worker.CancellationPending) Then
                        e.Cancel = True
                        Exit For
                    Else
                        worker.ReportProgress(i)
                    End If
                End If

                ' Example: a row whose parts are 12§A-100.SLDPRT§\Projects\P1\ gives the name
                ' A-100.SLDPRT and the vault-relative file \Projects\P1\A-100.SLDPRT.
                Dim sFileParts() As String = Names.sFile.Split("§")
                Dim _stFileName As String = sFileParts(1).ToString
                Dim _stFile As String = sFileParts(2) & sFileParts(1)

                'on récupère l'examplaire
                Dim tmpFile As IEdmFile5 = Nothing
                Dim tmpfolder As IEdmFolder5 = Nothing
                Try
                    ' GetFileFromPath needs the absolute local path and returns the parent folder
                    ' through tmpfolder, which the converter below uses. A file the vault cannot
                    ' resolve is logged and skipped, so it is never reported as a mismatch.
                    tmpFile = cVault.GetFileFromPath(cVault.RootFolderPath & _stFile, tmpfolder)

                Catch ex As Exception
                    'ajouter le fichier aux erreurs...
                    myPDMStandard.myCAD_WriteInLog("PDMReport: error in 'BuildAndExecuteVerifyNamesQuery'", False, Nothing)
                    myPDMStandard.myCAD_WriteInLog("-> " & cVault.RootFolderPath & _stFile, False, Nothing)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    Continue For
                End Try

                Dim tmpConverter As New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(tmpFile, tmpfolder, "@")
                ' Each |...| token is replaced by whatever the converter's evaluator returns for
                ' the text between the bars, and text outside the bars is kept. The real file's
                ' extension is then appended: |A|_|B| with values 100 and C on X.SLDPRT gives
                ' 100_C.SLDPRT.
                Dim Formula As String = Regex.Replace(Names.Concat, "[|]{1}([^|]*)[|]{1}", AddressOf tmpConverter.matchEvaluatorFunction) & Path.GetExtension(_stFileName)

                'on verifie si le fichier existe
                If Formula <> _stFileName Then
                    ' The whole § row is stored, not only the name, and the list is created on the
                    ' first mismatch.
                    If _PDMReportResults.lstResult_VerifyNames Is Nothing Then _PDMReportResults.lstResult_VerifyNames = New List(Of String)
                    _PDMReportResults.lstResult_VerifyNames.Add(Names.sFile)
                End If
                i += 1

            Next

        Catch ex As Exception
            ' Any other exception ends the whole check, and mismatches found so far remain in the
            ' results.
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteVerifyNamesQuery'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists parent files in a configured workflow state. For each parent, it runs a template
    ''' filled with the file, its folder and the rule's child workflow and state, and records
    ''' parents whose query returns more than one entry. Query.lstParam(0) must parse as a Boolean
    ''' and chooses the first-level template; lstParam(1) holds the extension filter.
    ''' </summary>
    Private Sub BuildAndExecuteBomBadStatusQuery(ByVal lstVariables As List(Of String), ByVal Query As PDMReportConfigData.clQuery, Optional ByRef worker As System.ComponentModel.BackgroundWorker = Nothing, Optional ByRef e As System.ComponentModel.DoWorkEventArgs = Nothing)

        Try

            Dim bFirstNiveau As Boolean = Convert.ToBoolean(Query.lstParam(0))
            Dim stParamExtensionFiles As String = Query.lstParam(1)
            Dim oStartFolder As IEdmFolder5
            If StartFolderID <> 0 Then
                oStartFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, StartFolderID)
            Else
                oStartFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, cVault.RootFolderID)
            End If

            Const PDMCheck_BomBadStatusFirstNiv As String = "PDMCheck_FirstNiv_BomBadStatus_Garnora.sql"
            Const PDMCheck_BomBadStatus As String = "PDMCheck_BomBadStatus_Garnora.sql"

            Dim lstResult_Files As New List(Of String)

            ' The Using block runs every rule's search on one opened connection and disposes the
            ' shared oConnection field when it ends. The per-parent queries afterwards go through
            ' Service.ExecuteQuery, which also receives stConnectionSQL.
            Using oConnection
                Dim oSQLCommand As OleDbCommand = New OleDbCommand
                Dim oSQLReader As OleDbDataReader = Nothing
                oConnection.ConnectionString = stConnectionSQL
                oSQLCommand.Connection = oConnection

                Dim stSQLRequest As String = String.Empty
                oConnection.Open()
                ' A rule's sParent and sChild are each read as Workflow;State. sParent index 0
                ' fills PDMCheck_WorkFlow and index 1 fills PDMCheck_Status. A string without a ;
                ' makes index 1 throw, which ends the check through the outer Catch.
                For Each tmpStatus_WorkFlow As PDMCheckBomBadStatus In Query._lstBomBadStatus

                    stSQLRequest = Service.ReadFileQuery("PDMCheck_Search_DRW_ASM_with_Path_Workflow_Status.sql")
                    ' The scope folder becomes a prefix pattern such as \Projects\P1\%, so files
                    ' in subfolders match too.
                    stSQLRequest = stSQLRequest.Replace("PDMCheck_Path", oStartFolder.LocalPath.Replace(cVault.RootFolderPath, "").Replace("'", "''") & "\%")
                    stSQLRequest = stSQLRequest.Replace("PDMCheck_WorkFlow", tmpStatus_WorkFlow.sParent.Split(";")(0).Replace("'", "''"))
                    stSQLRequest = stSQLRequest.Replace("PDMCheck_Status", tmpStatus_WorkFlow.sParent.Split(";")(1).Replace("'", "''"))
                    ' The --Extensions marker in the template is swapped for the extension
                    ' condition BuildExtensionsToSQL builds on the Filename column from
                    ' lstParam(1).
                    stSQLRequest = stSQLRequest.Replace("--Extensions", Service.BuildExtensionsToSQL(stParamExtensionFiles, "Filename", myPDMStandard))
                    oSQLCommand.CommandText = stSQLRequest
                    oSQLReader = oSQLCommand.ExecuteReader()

                    While oSQLReader.Read

                        Dim rowValues(oSQLReader.FieldCount - 1) As Object
                        ' Every column of every row becomes its own entry, tagged with the child
                        ' state and workflow in swapped order. Example: sChild WF Prod;Released
                        ' and path \P1\A.SLDASM give \P1\A.SLDASM;Released;WF Prod.
                        For j As Integer = 0 To oSQLReader.GetValues(rowValues) - 1
                            lstResult_Files.Add(rowValues(j).ToString & ";" & tmpStatus_WorkFlow.sChild.Split(";")(1) & ";" & tmpStatus_WorkFlow.sChild.Split(";")(0))
                        Next

                    End While

                    ' An OleDb connection cannot run the next command while this reader is open,
                    ' so the reader is closed after each rule.
                    oSQLReader.Close()
                Next
            End Using

            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, lstResult_Files.Count, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-15", "", "", "", "", "", ""))

            Dim i As Integer = 1

            ' Entries from all rules are handled in one pass, so a parent listed under several
            ' rules is queried once per entry.
            For Each tmp_Path_File As String In lstResult_Files

                If Not worker Is Nothing Then
                    If (worker.CancellationPending) Then
                        e.Cancel = True
                        Exit For
                    Else
                        worker.ReportProgress(i)
                    End If
                End If

                'variable
                Dim stSQLRequest As String = String.Empty
                Dim stfolder As String = String.Empty
                Dim stfile As String = String.Empty
                Dim stPath As String = String.Empty

                'objet résultat
                Dim assemblyResult As New Service.Result
                assemblyResult.lstFile = New List(Of String)
                assemblyResult.FileAssembly = String.Empty
                assemblyResult.lstFile.Clear()

                stSQLRequest = String.Empty

                'récupérer le nom du fichier parent
                stfile = Path.GetFileName(cVault.RootFolderPath & tmp_Path_File.Split(";")(0))
                stPath = tmp_Path_File.Split(";")(0).Replace(stfile, "")

                assemblyResult.FileAssembly = stfile

                If bFirstNiveau = False Then
                    stSQLRequest = Service.ReadFileQuery(PDMCheck_BomBadStatus)
                Else
                    stSQLRequest = Service.ReadFileQuery(PDMCheck_BomBadStatusFirstNiv)
                End If

                'Mise à jour de la request SQL
                stSQLRequest = stSQLRequest.Replace("PDMCheck_Path", stPath.Replace("'", "''"))
                stSQLRequest = stSQLRequest.Replace("PDMCheck_FileName", stfile.Replace("'", "''"))
                ' Index 2 is the child workflow and index 1 the child state, the reverse of the
                ' sChild order, because of how the entries were built above.
                stSQLRequest = stSQLRequest.Replace("PDMCheck_WFChild", tmp_Path_File.Split(";")(2).Replace("'", "''"))
                stSQLRequest = stSQLRequest.Replace("PDMCheck_StatusChild", tmp_Path_File.Split(";")(1).Replace("'", "''"))

                'les variables
                Dim stLastCreateON As String
                ' With no variables the template keeps its own LastVersionCreateOn text. Otherwise
                ' that token is replaced by the string AddVarInQuery builds, starting from that
                ' same token.
                If lstVariables.Count > 0 Then

                    stLastCreateON = "LastVersionCreateOn"
                    Service.AddVarInQuery(lstVariables, stLastCreateON, myPDMStandard, False)

                    stSQLRequest = stSQLRequest.Replace("LastVersionCreateOn", stLastCreateON)

                End If

                Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stSQLRequest, assemblyResult.lstFile)

                'récupérer le résultat  
                'si le résultat n'est pas vide..
                If assemblyResult.lstFile.Count > 1 Then
                    ' Only a parent whose query returns more than one entry is recorded; an empty
                    ' or single-entry result is dropped. The list is created on first use.
                    If _PDMReportResults.lstResult_BomBadStatus Is Nothing Then _PDMReportResults.lstResult_BomBadStatus = New List(Of Service.Result)
                    _PDMReportResults.lstResult_BomBadStatus.Add(assemblyResult)
                End If
                i += 1

            Next

        Catch ex As Exception
            ' As in the other checks, an exception is logged and ends this check, and parents
            ' already recorded are kept.
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteBomBadStatusQuery'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists 3D files under the scope folder, optionally limited to the parent workflow states of
    ''' the BomBadStatus rules, and runs PDMCheck_3Din3D.sql per file. Files whose query returns at
    ''' most one entry are recorded in lstResult_3Din3D, the opposite test to the BOM check.
    ''' </summary>
    Private Sub BuildAndExecute3Din3DQuery(ByVal lstVariables As List(Of String), ByVal Query As PDMReportConfigData.clQuery, Optional ByRef worker As System.ComponentModel.BackgroundWorker = Nothing, Optional ByRef e As System.ComponentModel.DoWorkEventArgs = Nothing)
        Try

            Dim oStartFolder As IEdmFolder5
            If StartFolderID <> 0 Then
                oStartFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, StartFolderID)
            Else
                oStartFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, cVault.RootFolderID)
            End If

            Const PDMCheck_3Din3D As String = "PDMCheck_3Din3D.sql"

            Dim lstResult_Files As New List(Of String)
            Dim stSQLRequest As String = String.Empty
            stSQLRequest = Service.ReadFileQuery("PDMCheck_Search_3DFiles_with_Path_Workflow_Status.sql")


            ' With no rules, the workflow and state clause is cut from the template by exact text
            ' match so the search covers every file in scope. The cut only happens if the template
            ' contains that clause character for character.
            If Query._lstBomBadStatus Is Nothing OrElse Query._lstBomBadStatus.Count = 0 Then

                stSQLRequest = stSQLRequest.Replace("PDMCheck_Path", oStartFolder.LocalPath.Replace(cVault.RootFolderPath, "").Replace("'", "''") & "\%")

                'on remplace tout ce qui gère le WF
                stSQLRequest = stSQLRequest.Replace("and CurrentStatusID = (select StatusID from Status where (Name = @Status and enabled = 1) and WorkflowID = (select Workflowid from Workflows where Name = @WorkFlow))", "")
                Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stSQLRequest, lstResult_Files)

            Else

                For Each tmpStatus_WorkFlow As PDMCheckBomBadStatus In Query._lstBomBadStatus
                    ' Each rule starts from a fresh copy, because the template's placeholders are
                    ' needed again for the next rule. lstResult_Files is not cleared between
                    ' rules, so every run adds to the same list.
                    Dim stTmpRequest As String = stSQLRequest
                    stTmpRequest = stTmpRequest.Replace("PDMCheck_Path", oStartFolder.LocalPath.Replace(cVault.RootFolderPath, "").Replace("'", "''") & "\%")
                    ' Only sParent is read here; sChild plays no part in this check.
                    stTmpRequest = stTmpRequest.Replace("PDMCheck_WorkFlow", tmpStatus_WorkFlow.sParent.Split(";")(0).Replace("'", "''"))
                    stTmpRequest = stTmpRequest.Replace("PDMCheck_Status", tmpStatus_WorkFlow.sParent.Split(";")(1).Replace("'", "''"))
                    Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stTmpRequest, lstResult_Files)
                Next

            End If

            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, lstResult_Files.Count, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-13", "", "", "", "", "", ""))
            Dim i As Integer = 1

            For Each tmp_Path_File As String In lstResult_Files

                If Not worker Is Nothing Then
                    If (worker.CancellationPending) Then
                        e.Cancel = True
                        Exit For
                    Else
                        worker.ReportProgress(i)
                    End If
                End If

                'variable
                Dim stfolder As String = String.Empty
                Dim stfile As String = String.Empty
                Dim stPath As String = String.Empty

                'objet résultat
                Dim result As New Service.Result
                result.lstFile = New List(Of String)
                result.FileAssembly = String.Empty
                result.lstFile.Clear()

                ' The shared stSQLRequest now holds the per-file template, since the search
                ' template is no longer needed.
                stSQLRequest = String.Empty

                'récupérer le nom du fichier parent
                stfile = Path.GetFileName(cVault.RootFolderPath & tmp_Path_File)
                ' Each entry is a single relative path, split into name and folder as in the BOM
                ' check: \P1\A.SLDPRT gives A.SLDPRT and \P1\.
                stPath = tmp_Path_File.Replace(stfile, "")

                result.FileAssembly = stfile

                stSQLRequest = Service.ReadFileQuery(PDMCheck_3Din3D)

                'Mise à jour de la request SQL
                stSQLRequest = stSQLRequest.Replace("PDMCheck_Path", stPath.Replace("'", "''"))
                stSQLRequest = stSQLRequest.Replace("PDMCheck_FileName", stfile.Replace("'", "''"))

                'les variables

                If lstVariables.Count > 0 Then
                    Dim stLastCreateON As String
                    stLastCreateON = "LastVersionCreateOn"
                    Service.AddVarInQuery(lstVariables, stLastCreateON, myPDMStandard, False)

                    stSQLRequest = stSQLRequest.Replace("LastVersionCreateOn", stLastCreateON)

                End If

                Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stSQLRequest, result.lstFile)

                'récupérer le résultat  Ici on ne garde que les fichiers qui ne sont pas par deux (présence au moins de 2 fichiers)
                'si le résultat n'est pas vide..
                If result.lstFile.Count <= 1 Then
                    ' A file is recorded when its query returns nothing or a single entry; two or
                    ' more entries leave it out.
                    If _PDMReportResults.lstResult_3Din3D Is Nothing Then _PDMReportResults.lstResult_3Din3D = New List(Of Service.Result)
                    _PDMReportResults.lstResult_3Din3D.Add(result)
                End If
                i += 1

            Next

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecute3Din3DQuery'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as BuildAndExecute3Din3DQuery, with the same 3D-file search template
    ''' and scope handling. Each file is instead checked with PDMCheck_Drw3D.sql, and findings go to
    ''' lstResult_Drw3D.
    ''' </summary>
    Private Sub BuildAndExecuteDrw3DQuery(ByVal lstVariables As List(Of String), ByVal Query As PDMReportConfigData.clQuery, Optional ByRef worker As System.ComponentModel.BackgroundWorker = Nothing, Optional ByRef e As System.ComponentModel.DoWorkEventArgs = Nothing)
        Try

            Dim oStartFolder As IEdmFolder5
            If StartFolderID <> 0 Then
                oStartFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, StartFolderID)
            Else
                oStartFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, cVault.RootFolderID)
            End If

            Const PDMCheck_Drw3D As String = "PDMCheck_Drw3D.sql"

            Dim lstResult_Files As New List(Of String)
            Dim stSQLRequest As String = String.Empty
            stSQLRequest = Service.ReadFileQuery("PDMCheck_Search_3DFiles_with_Path_Workflow_Status.sql")


            ' With no rules, the workflow clause is removed by exact text match, so every 3D file
            ' in scope is searched.
            If Query._lstBomBadStatus Is Nothing OrElse Query._lstBomBadStatus.Count = 0 Then

                stSQLRequest = stSQLRequest.Replace("PDMCheck_Path", oStartFolder.LocalPath.Replace(cVault.RootFolderPath, "").Replace("'", "''") & "\%")

                'on remplace tout ce qui gère le WF
                stSQLRequest = stSQLRequest.Replace("and CurrentStatusID = (select StatusID from Status where (Name = @Status and enabled = 1) and WorkflowID = (select Workflowid from Workflows where Name = @WorkFlow))", "")
                Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stSQLRequest, lstResult_Files)

            Else
                For Each tmpStatus_WorkFlow As PDMCheckBomBadStatus In Query._lstBomBadStatus
                    Dim stTmpRequest As String = stSQLRequest
                    stTmpRequest = stTmpRequest.Replace("PDMCheck_Path", oStartFolder.LocalPath.Replace(cVault.RootFolderPath, "").Replace("'", "''") & "\%")
                    stTmpRequest = stTmpRequest.Replace("PDMCheck_WorkFlow", tmpStatus_WorkFlow.sParent.Split(";")(0).Replace("'", "''"))
                    stTmpRequest = stTmpRequest.Replace("PDMCheck_Status", tmpStatus_WorkFlow.sParent.Split(";")(1).Replace("'", "''"))
                    Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stTmpRequest, lstResult_Files)
                Next

            End If

            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, lstResult_Files.Count, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-11", "", "", "", "", "", ""))
            Dim i As Integer = 1

            For Each tmp_Path_File As String In lstResult_Files

                If Not worker Is Nothing Then
                    If (worker.CancellationPending) Then
                        e.Cancel = True
                        Exit For
                    Else
                        worker.ReportProgress(i)
                    End If
                End If

                'variable
                Dim stfolder As String = String.Empty
                Dim stfile As String = String.Empty
                Dim stPath As String = String.Empty

                'objet résultat
                Dim result As New Service.Result
                result.lstFile = New List(Of String)
                result.FileAssembly = String.Empty
                result.lstFile.Clear()

                stSQLRequest = String.Empty

                'récupérer le nom du fichier parent
                stfile = Path.GetFileName(cVault.RootFolderPath & tmp_Path_File)
                stPath = tmp_Path_File.Replace(stfile, "")

                result.FileAssembly = stfile

                ' Only this template differs from the 3D-in-3D check; the placeholders and the
                ' at-most-one-entry test below are the same.
                stSQLRequest = Service.ReadFileQuery(PDMCheck_Drw3D)

                'Mise à jour de la request SQL
                stSQLRequest = stSQLRequest.Replace("PDMCheck_Path", stPath.Replace("'", "''"))
                stSQLRequest = stSQLRequest.Replace("PDMCheck_FileName", stfile.Replace("'", "''"))

                'les variables

                If lstVariables.Count > 0 Then
                    Dim stLastCreateON As String
                    stLastCreateON = "LastVersionCreateOn"
                    Service.AddVarInQuery(lstVariables, stLastCreateON, myPDMStandard, False)

                    stSQLRequest = stSQLRequest.Replace("LastVersionCreateOn", stLastCreateON)

                End If

                Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stSQLRequest, result.lstFile)

                'récupérer le résultat  Ici on ne garde que les fichiers qui ne sont pas par deux (présence au moins de 2 fichiers)
                'si le résultat n'est pas vide..
                If result.lstFile.Count <= 1 Then
                    ' A file is recorded when its query returns zero or one entry; the list is
                    ' created on first use.
                    If _PDMReportResults.lstResult_Drw3D Is Nothing Then _PDMReportResults.lstResult_Drw3D = New List(Of Service.Result)
                    _PDMReportResults.lstResult_Drw3D.Add(result)
                End If
                i += 1

            Next

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteDrw3DQuery'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a single query that AnalyseBadChars builds from three inputs: the scope pattern, the
    ''' characters listed in lstParam(0) and separated by ;, and the variables. Its rows go straight
    ''' into lstResult_CharProhibited. The bar has one step, with 0 reported before the query and 1
    ''' after it.
    ''' </summary>
    Private Sub BuildAndExecuteCharProhibitedQuery(ByVal lstVariables As List(Of String), ByVal Query As PDMReportConfigData.clQuery, Optional ByRef worker As System.ComponentModel.BackgroundWorker = Nothing, Optional ByRef e As System.ComponentModel.DoWorkEventArgs = Nothing)
        Try

            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-9", "", "", "", "", "", ""))

            ' Here a cancellation request only sets e.Cancel; the query below still runs, and
            ' progress 0 is reported either way.
            If Not worker Is Nothing Then
                If (worker.CancellationPending) Then
                    e.Cancel = True
                End If
                worker.ReportProgress(0)
            End If

            Dim oStartFolder As IEdmFolder5
            If StartFolderID <> 0 Then
                oStartFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, StartFolderID)
            Else
                oStartFolder = cVault.GetObject(EdmObjectType.EdmObject_Folder, cVault.RootFolderID)
            End If

            ' This is a prefix pattern such as \Projects\P1\% that covers the scope folder and
            ' everything below it.
            Dim stPath As String = oStartFolder.LocalPath.Replace(cVault.RootFolderPath, "") & "\%"
            Dim lstbadChar As List(Of String) = Query.lstParam(0).Split(";").ToList
            Dim stSqlReq_CheckChar As String = Service.AnalyseBadChars(stPath, lstbadChar, lstVariables, myPDMStandard)

            ' The list is created on first use, and ExecuteQuery then writes into the shared
            ' result list directly, without an intermediate list.
            If _PDMReportResults.lstResult_CharProhibited Is Nothing Then _PDMReportResults.lstResult_CharProhibited = New List(Of String)
            Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stSqlReq_CheckChar, _PDMReportResults.lstResult_CharProhibited)

            If Not worker Is Nothing Then
                If (worker.CancellationPending) Then
                    e.Cancel = True
                End If
                worker.ReportProgress(1)
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteCharProhibitedQuery'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#End Region

End Class

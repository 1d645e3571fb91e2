' Builds SQL query text for reports on a PDM vault database, runs it over OLE DB, and turns each
' result row into one '§'-joined string. GetVariablesToDisplay turns display names into 'name;ID'
' entries through the vault's variable manager. AddVarInQuery and its Duplicate variant turn those
' entries into extra select columns and pass bracketed names to the GetspecialValue functions.
' AnalyseEmptyFolders, AnalyseBadChars and BuildExtensionsToSQL build query bodies, and
' ExecuteQuery runs the finished text. Errors are caught inside each method and are logged through
' Standard, returned as an empty string, or returned as a partial list.
Imports EPDM.Interop.epdm
Imports System.Data.OleDb

''' <summary>
''' The class is sealed and holds no state, because every member is Shared. Callers pass in the
''' vault, the Standard object used for logging and translation, and the SQL text.
''' </summary>
Public NotInheritable Class Service
    Public Class Result
        Public Property FileAssembly As String
        ''' <summary>
        ''' Liste de fichiers
        ''' </summary>
        Public Property lstFile() As List(Of String)
    End Class


    Public Class PDMCheckFilesToProcess
        Public Property sFile As String
        Public Property Concat As String
    End Class

    ''' <summary>
    ''' Reads a text resource embedded in the executing assembly under the 'myPDMStandard2013.'
    ''' prefix; for example, FileNameQuery 'X.sql' looks up 'myPDMStandard2013.X.sql'. A missing
    ''' resource gives a null stream, which the StreamReader constructor rejects, so the caller gets
    ''' an empty string instead of an exception.
    ''' </summary>
    Public Shared Function ReadFileQuery(FileNameQuery As String) As String
        Dim Result As String = String.Empty
        Try
            Dim ReadStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("myPDMStandard2013." + FileNameQuery)
            Using cTextStreamReader As New System.IO.StreamReader(ReadStream)
                Result = cTextStreamReader.ReadToEnd()
            End Using
        Catch ex As Exception
            Return String.Empty
        End Try
        Return Result
    End Function


    ''' <summary>
    ''' Opens the given connection with stConnectionSQL, runs sQuery and adds one string per row to
    ''' lstPDMReportResults, creating the list when it is Nothing. The connection sits in a Using
    ''' block, so it is disposed on return and the caller cannot reuse it. Failures are logged and
    ''' not rethrown, and rows read before a failure stay in the list.
    ''' </summary>
    Public Shared Sub ExecuteQuery(oConnection As OleDb.OleDbConnection, stConnectionSQL As String, myPDMStandard As Standard, sQuery As String, ByRef lstPDMReportResults As List(Of String))
        Try
            If lstPDMReportResults Is Nothing Then lstPDMReportResults = New List(Of String)
            Using oConnection
                Using OleDbCommand As New OleDbCommand
                    Dim OleDbDataReader As Data.OleDb.OleDbDataReader = Nothing
                    Dim stResultLine As String


                    oConnection.ConnectionString = stConnectionSQL
                    OleDbCommand.Connection = oConnection
                    oConnection.Open()

                    OleDbCommand.CommandText = sQuery
                    OleDbDataReader = OleDbCommand.ExecuteReader()

                    While OleDbDataReader.Read
                        ' Row values are copied out in column order. A database NULL arrives as
                        ' DBNull, whose ToString is empty, so it shows up as an empty field
                        ' between separators.
                        Dim rowValues(OleDbDataReader.FieldCount - 1) As Object
                        Dim fields As Integer = OleDbDataReader.GetValues(rowValues)
                        stResultLine = ""
                        For i As Integer = 0 To (fields - 1)
                            stResultLine &= rowValues(i).ToString & "§"
                        Next
                        ' Removes the trailing '§', so a row with values 'A' and 'B' becomes
                        ' 'A§B'. A result with zero columns leaves an empty string, Remove at
                        ' index -1 then throws, and control goes to the Catch.
                        stResultLine = stResultLine.Remove(stResultLine.Length - 1, 1)
                        lstPDMReportResults.Add(stResultLine)
                    End While

                    OleDbDataReader.Close()
                End Using
            End Using
        Catch ex As Exception
            myPDMStandard.ralreTia_WriteInLog("PDMReport: erreur dans 'ExecuteQuery'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up each display name as a vault variable and returns one 'name;ID' entry per input, in
    ''' input order, which is the format AddVarInQuery splits on. Names containing '[' are not
    ''' looked up and get an empty ID, which marks them for GetspecialValue. Unknown names are
    ''' logged and become 'NOT FOUND;NOT FOUND'. If an exception occurs, the entries built so far
    ''' are returned.
    ''' </summary>
    Public Shared Function GetVariablesToDisplay(lstPreview As List(Of String), cVault As IEdmVault5, myPDMStandard As Standard) As List(Of String)
        Dim lstInfosVariables As New List(Of String)
        Try
            For i As Integer = 0 To lstPreview.Count - 1
                Dim vVariableMgr As IEdmVariableMgr5 = cVault
                Dim vvariableFound As IEdmVariable5
                If lstPreview(i).Contains("[") = False Then
                    vvariableFound = vVariableMgr.GetVariable(lstPreview(i))
                    If vvariableFound IsNot Nothing Then
                        lstInfosVariables.Add(lstPreview(i) & ";" & vvariableFound.ID)
                    Else
                        myPDMStandard.ralreTia_WriteInLog(lstPreview(i) & ": Variable " & myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg049") & "...", False)
                        lstInfosVariables.Add("NOT FOUND" & ";" & "NOT FOUND")
                    End If
                Else
                    lstInfosVariables.Add(lstPreview(i) & ";" & "")
                End If
            Next

            Return lstInfosVariables
        Catch ex As Exception
            Return lstInfosVariables
        End Try
    End Function

    ''' <summary>
    ''' Adds one select-list fragment per 'name;ID' entry to sSQL, each starting with a comma so it
    ''' follows the existing columns. For 'Description;12' with blLink_DocumentTable False, it adds
    ''' ',dbo.AX_GetVarValue( 12 ,  DocumentID) as 'Description''; with True it uses D.DocumentID.
    ''' Single quotes in names are doubled before they go into the alias.
    ''' </summary>
    Public Shared Sub AddVarInQuery(lstVar As List(Of String), ByRef sSQL As String, myPDMStandard As Standard, blLink_DocumentTable As Boolean)
        Try
            For Each sVar In lstVar
                Dim InfosVariables() As String = sVar.Split(";")
                Select Case InfosVariables(1)
                    Case ""
                        ' An empty ID marks a bracketed system value. GetspecialValue returns an
                        ' empty string for a label it does not recognise, so that column is left
                        ' out.
                        sSQL &= GetspecialValue(InfosVariables(0), myPDMStandard, True)
                    Case "NOT FOUND"
                        ' Adds a constant column holding the translated not-found message, so the
                        ' number of columns still matches the requested list.
                        sSQL &= ", '" & Replace(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg049"), "'", "''") & "'"
                    Case Else
                        If blLink_DocumentTable Then
                            sSQL &= ",dbo.AX_GetVarValue( " & InfosVariables(1) & " ,  D.DocumentID) as '" & Replace(InfosVariables(0), "'", "''") & "'"
                        Else
                            sSQL &= ",dbo.AX_GetVarValue( " & InfosVariables(1) & " ,  DocumentID) as '" & Replace(InfosVariables(0), "'", "''") & "'"
                        End If
                End Select
            Next
        Catch ex As Exception
            myPDMStandard.ralreTia_WriteInLog("Erreur dans 'AddVarInQuery'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same fragments as AddVarInQuery, but every fragment is keyed on an Id column
    ''' instead of DocumentID.
    ''' </summary>
    Public Shared Sub AddVarInQueryForDuplicateWithVariable(lstVar As List(Of String), ByRef sSQL As String, myPDMStandard As Standard)
        Try
            For Each sVar In lstVar
                Dim InfosVariables() As String = sVar.Split(";")
                Select Case InfosVariables(1)
                    Case ""
                        sSQL &= GetspecialValueForDuplicateWithVariable(InfosVariables(0), myPDMStandard)
                    Case "NOT FOUND"
                        sSQL &= ", '" & Replace(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg049"), "'", "''") & "'"
                    Case Else
                        sSQL &= ",dbo.AX_GetVarValue( " & InfosVariables(1) & " , Id) as '" & Replace(InfosVariables(0), "'", "''") & "'"
                End Select
            Next
        Catch ex As Exception
            myPDMStandard.ralreTia_WriteInLog("Erreur dans 'AddVarInQueryForDuplicateWithVariable'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Returns SQL that lists folders meeting all of these conditions: no non-deleted rows in
    ''' DocumentsInProjects, not deleted, no ProjectID row in ProjectTree, ProjectID above 2, and a
    ''' Path matching sPath as a LIKE pattern. Because sPath is a pattern, the caller supplies any
    ''' wildcards. The default variant adds '-' placeholder columns named like the trailing columns
    ''' of AnalyseBadChars; the report variant leaves them out.
    ''' </summary>
    Public Shared Function AnalyseEmptyFolders(sPath As String, Optional blForPDMReport As Boolean = False) As String
        Dim sSQL As String = String.Empty
        Try
            If blForPDMReport = False Then
                sSQL = "select ProjectID, Name as FolderName, Path as ProjectPath, '-' as 'Derniere version', " _
                     & "'-' as Utilisateur, '-' as LastVersionCreateOn " _
                     & "from Projects " _
                     & "where(ProjectID) not in (SELECT ProjectID FROM DocumentsInProjects where Deleted = 0) " _
                     & "and projects.Deleted = 0 " _
                     & "and ProjectID not in (SELECT ProjectID FROM ProjectTree) " _
                     & "and ProjectID > 2 " _
                     & "and Projects.Path like 'MyPath' " _
                     & "Order by Name"
            Else
                sSQL = "select ProjectID, Name as FolderName, Path as ProjectPath " _
                     & "from Projects " _
                     & "where(ProjectID) not in (SELECT ProjectID FROM DocumentsInProjects where Deleted = 0) " _
                     & "and projects.Deleted = 0 " _
                     & "and ProjectID not in (SELECT ProjectID FROM ProjectTree) " _
                     & "and ProjectID > 2 " _
                     & "and Projects.Path like 'MyPath' " _
                     & "Order by Name"
            End If


            ' The MyPath token is replaced only after single quotes in sPath are doubled. A path
            ' such as C:\A'B\% therefore appears inside the pattern as C:\A''B\%.
            sSQL = sSQL.Replace("MyPath", Replace(sPath, "'", "''"))

            Return sSQL
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Retourne la requete d'analyse des fichiers avec mauvais caractères
    ''' </summary>
    Public Shared Function AnalyseBadChars(sPath As String, lstchar As List(Of String), lstVariables As List(Of String), myPDMStandard As Standard) As String
        Dim sSQL As String = String.Empty
        Try
            sSQL = "select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID)+'/'+dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn"
            Dim SQLAfter As String = String.Empty
            ' Variable columns go between the fixed columns and FROM. blLink_DocumentTable is
            ' False here because Ax_DocumentsProjects is queried without a D alias.
            If lstVariables.Count > 0 Then
                AddVarInQuery(lstVariables, SQLAfter, myPDMStandard, False)
            End If
            sSQL &= SQLAfter & " from Ax_DocumentsProjects where DocumentPath like '" & Replace(sPath, "'", "''") & "' AND ("
            Dim Increm As Integer = 0
            For Each c In lstchar
                ' These characters use '/' as the LIKE escape character so they match literally.
                ' Every other entry has its quotes doubled and is matched with a case-sensitive
                ' French collation. For lstchar {'#', '%'}, the condition reads (DocumentName like
                ' '%#%' COLLATE FRENCH_CS_AS OR DocumentName like '%/%%' ESCAPE '/').
                If c = "_" Or c = "/" Or c = "\" Or c = "%" Or c = "+" Then
                    sSQL &= "DocumentName like '%/" & c & "%' ESCAPE '/'"
                Else
                    sSQL &= "DocumentName like '%" & Replace(c, "'", "''") & "%' COLLATE FRENCH_CS_AS"
                End If
                ' Increm counts the entries already written, so ' OR ' goes after every entry
                ' except the last. lstchar needs at least one entry for the bracketed condition to
                ' contain anything.
                If lstchar.Count > 1 AndAlso Increm <> lstchar.Count - 1 Then
                    sSQL &= " OR "
                End If
                Increm += 1
            Next
            sSQL &= ")"
            Return sSQL
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Maps a translated system-value label to an AX_GetspecialValue column with a fixed alias. The
    ''' column is keyed on D.DocumentID when blLink_DocumentTable is True and on DocumentID
    ''' otherwise. The label is compared against the current translations case by case, in order, so
    ''' the first match wins. A label that matches none gives an empty string and no column.
    ''' </summary>
    Public Shared Function GetspecialValue(sSysVar As String, myPDMStandard As Standard, blLink_DocumentTable As Boolean) As String
        Try
            Dim specVar As String = String.Empty
            Dim ColLink As String = String.Empty
            If blLink_DocumentTable Then
                ColLink = "D.DocumentID"
            Else
                ColLink = "DocumentID"
            End If

            Select Case sSysVar
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg030") : specVar = ",dbo.AX_GetspecialValue(3 ,  " & ColLink & ") As 'Chemin complet'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg031") : specVar = ",dbo.AX_GetspecialValue(4 ,  " & ColLink & ") as 'Categorie'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg032") : specVar = ",dbo.AX_GetspecialValue(5 ,  " & ColLink & ") as 'Derniere version'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg033") : specVar = ",dbo.AX_GetspecialValue(6 ,  " & ColLink & ") as 'Etat'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034") : specVar = ",dbo.AX_GetspecialValue(7 ,  " & ColLink & ") as 'Extrait par'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035") : specVar = ",dbo.AX_GetspecialValue(8 ,  " & ColLink & ") as 'Extrait dans le dossier'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036") : specVar = ",dbo.AX_GetspecialValue(9 ,  " & ColLink & ") as 'Extrait sur le poste'"
            End Select
            Return specVar
        Catch ex As Exception
            myPDMStandard.ralreTia_WriteInLog("Error in 'GetspecialValue'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Performs the same mapping as GetspecialValue but is always keyed on the Id column, matching
    ''' the fragments from AddVarInQueryForDuplicateWithVariable.
    ''' </summary>
    Public Shared Function GetspecialValueForDuplicateWithVariable(sSysVar As String, myPDMStandard As Standard) As String
        Try
            Dim specVar As String = String.Empty
            Dim ColLink As String = String.Empty


            Select Case sSysVar
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg030") : specVar = ",dbo.AX_GetspecialValue(3 ,  Id) As 'Chemin complet'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg031") : specVar = ",dbo.AX_GetspecialValue(4 ,  Id) as 'Categorie'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg032") : specVar = ",dbo.AX_GetspecialValue(5 ,  Id) as 'Derniere version'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg033") : specVar = ",dbo.AX_GetspecialValue(6 ,  Id) as 'Etat'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034") : specVar = ",dbo.AX_GetspecialValue(7 ,  Id) as 'Extrait par'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035") : specVar = ",dbo.AX_GetspecialValue(8 ,  Id) as 'Extrait dans le dossier'"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036") : specVar = ",dbo.AX_GetspecialValue(9 ,  Id) as 'Extrait sur le poste'"
            End Select
            Return specVar
        Catch ex As Exception
            myPDMStandard.ralreTia_WriteInLog("Error in 'GetspecialValueForDuplicateWithVariable'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' Turns a list of extensions separated by commas or semicolons into an AND clause of LIKE
    ''' tests on FileNameCol joined by OR. Each '*' becomes '%' and the text is upper-cased. For
    ''' 'prt;*asm' and column F, the result is 'and (F like '%.PRT' or F like '%.%ASM')'.
    ''' </summary>
    Public Shared Function BuildExtensionsToSQL(Extensions As String, FileNameCol As String, myPDMStandard As Standard) As String
        Try
            Dim sSearch As String = "and ("
            Dim lstextension As List(Of String) = Extensions.Replace(",", ";").Split(";").ToList
            For Each ext As String In lstextension
                sSearch &= FileNameCol & " like " & "'%." & Replace(ext.Replace("*", "%").ToUpper, "'", "''") & "' or "
            Next
            ' Cuts the final four-character ' or ' left by the loop. Split always returns at least
            ' one entry, so there is always a trailing ' or ' to cut.
            sSearch = sSearch.Substring(0, sSearch.Length - 4)
            sSearch &= ")"
            Return sSearch
        Catch ex As Exception
            myPDMStandard.ralreTia_WriteInLog("Error in 'BuildExtensionsToSQL'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' Walks every workflow in the vault and collects the state names of each workflow whose Name
    ''' equals sWorkFlow, in the order the vault returns them. If no workflow matches, the list is
    ''' empty. If an exception occurs, it is logged and the states gathered so far are returned.
    ''' </summary>
    Public Shared Function StatesOfWorkFlow(sWorkFlow As String, edmVault As IEdmVault5, myPDMStandard As Standard) As List(Of String)
        Dim lstStates As New List(Of String)
        Try
            Dim pPosition As IEdmPos5 = Nothing
            Dim vVaultWrkflw As IEdmWorkflowMgr6 = edmVault
            'на пустом ID узнаем позицию первого WorkFlow
            Dim pWorkflowPosition As IEdmPos5 = vVaultWrkflw.GetFirstWorkflowPosition
            Dim vWorkFlow As IEdmWorkflow6
            ' GetNextWorkflow advances pWorkflowPosition, so the loop ends when the position
            ' becomes null. Scanning continues after a match, so workflows sharing the same name
            ' also add their states.
            While pWorkflowPosition.IsNull = False
                vWorkFlow = vVaultWrkflw.GetNextWorkflow(pWorkflowPosition)
                If vWorkFlow.Name = sWorkFlow Then
                    pPosition = vWorkFlow.GetFirstStatePosition()
                    While pPosition.IsNull = False
                        lstStates.Add(vWorkFlow.GetNextState(pPosition).Name)
                    End While
                End If
            End While
            Return lstStates
        Catch ex As Exception
            myPDMStandard.ralreTia_WriteInLog("Erreur dans 'StatesOfWorkFlow'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
            Return lstStates
        End Try
    End Function

End Class

' Form code that logs into a SOLIDWORKS PDM vault on load, lets the user pick a vault folder, and
' holds routines that check the files below that folder. ProcessFolder uses the vault API to
' compute a BOM for each SolidWorks file and compares two quantity columns. ProcessFolder2 and
' Search_Prohibited_Char query the vault's SQL database directly, using a connection string built
' from the registry entry for the vault's name. All three routines share the oVault field, and the
' SQL routines share the oConnection field. Each routine reports through Result objects or a
' string list that the caller passes ByRef.
Imports System.Data.OleDb
Imports EPDM.Interop.epdm
Imports System.IO
Public Class Test

#Region "Declaration"
    ''' <summary>
    ''' Both SQL routines set the connection string and open the connection inside a Using block, so
    ''' the connection is disposed when that block ends.
    ''' </summary>
    Dim oConnection As New OleDbConnection()
    ''' <summary>
    ''' The login in Test_Load must succeed before the other routines use this object. Its Name
    ''' picks the registry key, and its RootFolderPath is trimmed from local paths to get
    ''' vault-relative paths.
    ''' </summary>
    Dim oVault As EdmVault5 = New EdmVault5Class
#End Region

#Region "Buttons and events"
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Splitting on the comma gives the two entries "-" and "X", which is the list shape the
        ' lstChar parameter of Search_Prohibited_Char expects.
        Dim lstChar As List(Of String) = "-,X".Split(",").ToList
        Dim lstResult As New List(Of Result)
        Dim lstFileWithProhibitedChar As New List(Of String)
        Dim stStringSQL_Connexion As String = Connexion_string_SQL()
        Dim lstVar As List(Of String) = New List(Of String)

        ' ProcessFolder2 turns each of these variable names into one extra output column.
        lstVar.Add("Description")
        lstVar.Add("LIBELLE1")

        Dim iedmFolder As IEdmFolder5 = oVault.GetFolderFromPath(swftbPath.Text)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    Private Sub btnSelectFolder_Click(sender As Object, e As EventArgs) Handles btnSelectFolder.Click
        ' Browsing needs a logged-in vault, so when there is no session the click does nothing.
        If oVault.IsLoggedIn Then
            ' Lets prompt the user to select a folder
            Dim aFolder As IEdmFolder5 = Nothing
            aFolder = oVault.BrowseForFolder(0, "Selection du dossier :")
            ' The path box changes only when a folder is actually returned.
            If aFolder IsNot Nothing Then
                swftbPath.Text = aFolder.LocalPath
            End If
        End If
    End Sub
    Private Sub Test_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When the vault object already reports a session, the second login is skipped.
        If (Not (oVault.IsLoggedIn)) Then
            oVault.Login("admin", "", "Ralmeno")
        End If
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' The server and database names come from the subkey named after the vault. If either key is
    ''' missing, OpenSubKey returns Nothing and the next call on it throws.
    ''' </summary>
    Private Function Connexion_string_SQL() As String
        Dim OfficialKey As String = "SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Databases"
        Dim regkeybase As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(OfficialKey, False)
        Dim regkeyvault As Microsoft.Win32.RegistryKey = regkeybase.OpenSubKey(oVault.Name)
        Dim Dbserver As String = regkeyvault.GetValue("DbServer")
        Dim DbName As String = regkeyvault.GetValue("DbName")
        regkeyvault.Close()
        regkeybase.Close()
        Dim stConnexionSQL As String
        stConnexionSQL = "Provider=MSOLEDBSQL;Server=" + Dbserver + ";Database=" + DbName + ";UID=sa;PWD=YOUR_PASSWORD"
        Return stConnexionSQL
    End Function
    ''' <summary>
    ''' The search is recursive from the chosen folder. For each hit, the "PDMCheck" BOM is computed
    ''' for the version cached locally in the folder where the file was found. Every BOM row whose
    ''' export quantity is below its primary quantity is recorded.
    ''' </summary>
    Private Sub ProcessFolder(ByVal iedmFolder As IEdmFolder5, ByRef lstResult As List(Of Result), ByVal stConnexionSQL As String)

        Dim oSearch As IEdmSearch5 = oVault.CreateSearch

        ' "%" is a wildcard, so any name containing ".SLD" matches, such as part.SLDPRT or
        ' assy.SLDASM.
        oSearch.FileName = "%.SLD%"
        oSearch.FindFiles = True

        Dim lngFolderID As Integer = iedmFolder.ID
        oSearch.Recursive = True
        oSearch.StartFolderID = lngFolderID

        Dim oSearchResult As IEdmSearchResult5 = oSearch.GetFirstResult

        Dim iedmFile7 As IEdmFile7
        Dim iversion As Integer
        Dim obom As Array
        Dim oRow As EdmBomCell
        Dim stFile As String
        Dim iQty_ERP As Integer
        Dim iQty_PDM As Integer
        Dim oColumns() As EdmBomColumn
        Dim oVarValue As Object, oFile As Object
        Dim bIsOk As Boolean

        While Not oSearchResult Is Nothing
            Dim cResult As New Test.Result
            cResult.lstFileInBadVersion = New List(Of String)
            iedmFile7 = oVault.GetFileFromPath(oSearchResult.Path)
            cResult.FileAssembly = iedmFile7.Name

            iversion = iedmFile7.GetLocalVersionNo(oSearchResult.ParentFolderID)

            Dim oBomView As EdmBomView = iedmFile7.GetComputedBOM("PDMCheck", iversion, "", 3)

            ' GetRows fills this array ByRef, so clearing it first stops rows from the previous
            ' file from being reused.
            obom = Nothing
            oBomView.GetRows(obom)
            oBomView.GetColumns(oColumns)

            For Each oRow In obom

                stFile = oRow.GetPathName
                For Each oCol In oColumns
                    If oCol.meType = EdmBomColumnType.swBomType_ExportNumber Then
                        ' The computed value comes back in oFile and is converted to Integer when
                        ' it is assigned.
                        oRow.GetVar(oCol.mlVariableID, EdmBomColumnType.swBomType_ExportNumber, oVarValue, oFile, "", bIsOk)
                        iQty_ERP = oFile
                    ElseIf oCol.meType = EdmBomColumnType.swBomType_PrimaryQuantity Then
                        oRow.GetVar(oCol.mlVariableID, EdmBomColumnType.swBomType_PrimaryQuantity, oVarValue, oFile, "", bIsOk)
                        iQty_PDM = oFile
                    End If
                Next
                ' Neither quantity is reset between rows, so a row that sets neither one keeps the
                ' previous row's values. For example, ERP 1 and PDM 2 add the entry "path,1/2".
                If iQty_ERP < iQty_PDM Then
                    cResult.lstFileInBadVersion.Add(stFile & "," & iQty_ERP & "/" & iQty_PDM)
                End If
            Next
            ' A nonzero Count converts to True, so an assembly is kept only when at least one row
            ' fell short.
            If cResult.lstFileInBadVersion.Count Then
                lstResult.Add(cResult)
            End If
            ' The loop ends when GetNextResult returns Nothing.
            oSearchResult = oSearch.GetNextResult
        End While

    End Sub
    ''' <summary>
    ''' The method works in two stages. An embedded query first lists the files under the folder.
    ''' Then, for each file, a second embedded query has its placeholders filled in and returns one
    ''' column per variable. Each returned row becomes one semicolon-terminated line in that file's
    ''' Result.
    ''' </summary>
    Private Sub ProcessFolder2(ByVal iedmFolder As IEdmFolder5, ByRef lstResult As List(Of Result), ByVal stConnexionSQL As String, lstVar As List(Of String))
        Using oConnection
            Dim oCmd As New OleDbCommand
            Dim oCmd2 As New OleDbCommand
            Dim oReader As OleDbDataReader = Nothing
            Dim lstFileWithProhibitedChar As New List(Of String)

            oConnection.ConnectionString = stConnexionSQL
            oCmd.Connection = oConnection
            oConnection.Open()
            Dim stSQLString As String = ""
            ' GetCallingAssembly means the resource must be embedded in the calling assembly under
            ' exactly this name. Otherwise the stream is Nothing and the StreamReader constructor
            ' throws.
            Dim stStream As Stream = System.Reflection.Assembly.GetCallingAssembly().GetManifestResourceStream("PDMCheck.PDMCheck_Search_Files.sql")
            Using srSearchFiles As New StreamReader(stStream)
                stSQLString = srSearchFiles.ReadToEnd()
            End Using
            ' The placeholder becomes a vault-relative pattern with single quotes doubled. For
            ' example, root C:\Vault and folder C:\Vault\Projets\A give \Projets\A\%.
            stSQLString = stSQLString.Replace("myPath", (iedmFolder.LocalPath.Replace(oVault.RootFolderPath, "") & "\%").Replace("'", "''"))
            oCmd.CommandText = stSQLString
            oReader = oCmd.ExecuteReader()

            While oReader.Read()
                ' GetValues returns the number of columns copied, so every column of every row is
                ' added as a separate string.
                Dim oValues(oReader.FieldCount - 1) As Object
                For i As Integer = 0 To oReader.GetValues(oValues) - 1
                    lstFileWithProhibitedChar.Add(oValues(i).ToString)
                Next i
            End While
            oReader.Close()

            For Each stFile In lstFileWithProhibitedChar
                Dim stFileName As String = ""
                Dim stPath As String = ""
                Dim oResult As New Test.Result
                oResult.lstFileInBadVersion = New List(Of String)
                oResult.FileAssembly = ""
                oResult.lstFileInBadVersion.Clear()
                stStream = Nothing
                stSQLString = ""

                'Sépare le chemin du nom de fichier de la variable "stFile"
                stFileName = IO.Path.GetFileName(oVault.RootFolderPath & stFile)
                ' Replace removes every occurrence of the name, so "\A\part.sldprt" gives "\A\".
                stPath = stFile.Replace(stFileName, "")
                oResult.FileAssembly = stFileName

                stStream = System.Reflection.Assembly.GetCallingAssembly().GetManifestResourceStream("PDMCheck.Contains_PDMCheck.sql")
                Using srContains As New StreamReader(stStream)
                    stSQLString = srContains.ReadToEnd()
                End Using

                stSQLString = stSQLString.Replace("PDMCheck_Path", stPath.Replace("'", "''"))
                stSQLString = stSQLString.Replace("PDMCheck_FileName", stFileName.Replace("'", "''"))

                Dim lstConcat As New List(Of String)
                For i As Integer = 0 To lstVar.Count - 1 Step 1
                    Dim oVar As IEdmVariable5 = oVault.GetVariable(lstVar(i))
                    ' A name containing "[" gets an empty ID, even though GetVariable is still
                    ' called for it.
                    If Not lstVar(i).Contains("[") Then
                        lstConcat.Add(lstVar(i) & ";" & oVar.ID)
                    Else
                        lstConcat.Add(lstVar(i) & ";" & "")
                    End If
                Next i

                ' The placeholder text is written back at the start, so the Trouve_dans column
                ' stays first in the select list. Replace makes a single pass and does not
                ' substitute its own output again.
                Dim stConcat As String = "Trouve_dans, "

                For Each stRecup As String In lstConcat
                    Dim oTemp As String() = stRecup.Split(";")
                    ' With hypothetical IDs 12 and 15, this appends "dbo.AX_GetVarValue( 12 ,
                    ' DocumentID) as 'Description'," and then the same for LIBELLE1 with 15.
                    stConcat = stConcat & "dbo.AX_GetVarValue( " & oTemp(1) & " ,  DocumentID) as '" & oTemp(0) & "',"
                Next
                ' This drops the trailing comma. With an empty lstVar, it drops the trailing space
                ' instead, leaving "Trouve_dans,".
                stConcat = stConcat.Remove(stConcat.Length - 1, 1)

                stSQLString = stSQLString.Replace("Trouve_dans", stConcat)
                oCmd.CommandText = stSQLString
                oReader = oCmd.ExecuteReader()

                While oReader.Read()
                    Dim oValues(oReader.FieldCount - 1) As Object
                    Dim iValues As Integer = oReader.GetValues(oValues)
                    Dim stThisFile As String = ""
                    For i As Integer = 0 To iValues - 1
                        stThisFile = stThisFile & oValues(i).ToString & ";"
                    Next i
                    oResult.lstFileInBadVersion.Add(stThisFile)
                End While
                oReader.Close()
                ' Only files that returned at least one row are reported.
                If oResult.lstFileInBadVersion.Count Then
                    lstResult.Add(oResult)
                End If
            Next
            oReader.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Builds a parameterized query that matches names containing any of the given patterns under
    ''' the folder. The match is case-sensitive because of the FRENCH_CS_AS collation. OleDb binds
    ''' "?" by position, so the path parameter must be added before the pattern parameters. For "-"
    ''' and "X", the result is "... like ? AND (DocumentName like ? COLLATE FRENCH_CS_AS OR
    ''' DocumentName like ? COLLATE FRENCH_CS_AS)".
    ''' </summary>
    Private Sub Search_Prohibited_Char(ByVal lstChar As List(Of String), ByVal iedmFolder As IEdmFolder5, ByRef lstFileWithProhibitedChar As List(Of String), ByVal stConnexionSQL As String)
        Dim stPathTemp As String = iedmFolder.LocalPath.Replace(oVault.RootFolderPath, "") & "\%"
        Dim stSelect As String = "select FullName from Ax_DocumentsProjects where DocumentPath like ? AND ("
        Dim iCount As Integer = 0

        Dim oCmd As New OleDbCommand
        Dim oReader As OleDbDataReader = Nothing
        oCmd.Parameters.AddWithValue("@DocumentPath", stPathTemp)
        For Each char1 In lstChar
            stSelect = stSelect & "DocumentName like ? COLLATE FRENCH_CS_AS"
            oCmd.Parameters.AddWithValue("@Char" & iCount, "%" & char1 & "%")
            ' " OR " goes after every pattern except the last.
            If lstChar.Count > 1 Then
                If Not iCount = lstChar.Count - 1 Then
                    stSelect = stSelect & " OR "
                End If
            End If
            iCount += 1
        Next

        stSelect = stSelect & ")"

        Using oConnection
            oConnection.ConnectionString = stConnexionSQL
            oCmd.Connection = oConnection
            oConnection.Open()
            oCmd.CommandText = stSelect
            oReader = oCmd.ExecuteReader()

            While oReader.Read()
                Dim oValues(oReader.FieldCount - 1) As Object
                For i As Integer = 0 To oReader.GetValues(oValues) - 1
                    lstFileWithProhibitedChar.Add(oValues(i).ToString)
                Next i
            End While
            oReader.Close()
        End Using
    End Sub

#End Region

#Region "Classes"
    ''' <summary>
    ''' Pairs a file name with its detail lines. Every routine creates the list before adding to it.
    ''' </summary>
    Public Class Result
        Public Property FileAssembly As String
        Public Property lstFileInBadVersion As List(Of String)
    End Class

#End Region

End Class

' Dialog form that lets a user define or edit one dynamic-list group whose values come either from
' a file (text, Excel or CSV) or from a database query over OLE DB, ODBC or an ODBC DSN. Picking a
' file runs CreateComboWithFile2, which measures how many levels or columns the file holds and
' resizes a mapping grid so that each level can be tied to a vault variable. Database groups
' instead collect queries in a list view through a query sub-dialog. UpdateGroupForm switches
' between the two panels and runs again on show, on radio change and after a file pick. The OK
' handler checks the inputs in a fixed order before returning DialogResult.OK, and the preview
' button builds a DynamicListGroup from the same controls and displays it.
Imports EPDM.Interop.epdm
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools.TaskConfigData
Imports myPDMStandard2013.myPDMFunction

Public Class swffAddGroup

    ''' <summary>
    ''' Closed and released by the Activated handler whenever it holds a visible form; the query
    ''' handlers declare their own local variable of the same name instead of using this field.
    ''' </summary>
    Dim oFormPropValue As swffModifyProp

    Private _cuGroup As cuGroup

    ''' <summary>
    ''' Vault used to resolve in-vault paths, list variables and browse for files; the parameterless
    ''' constructor leaves it unset, so file and variable handlers need one of the other
    ''' constructors.
    ''' </summary>
    Private edmVault As IEdmVault5

    ''' <summary>
    ''' Names of groups that already exist, compared case-insensitively by the OK handler; when
    ''' Nothing, as with the two-argument constructor, the duplicate check is skipped.
    ''' </summary>
    Private lsNameGroup As List(Of String)
    ''' <summary>
    ''' Shared helper that supplies every translated message (Traduction2 keys) and all log writing
    ''' used by the handlers below.
    ''' </summary>
    Private myEpdmStandard As Standard

    ''' <summary>
    ''' True when the dialog edits an existing group; UpdateGroupForm then reads clGroup, so clGroup
    ''' must be supplied whenever this is True.
    ''' </summary>
    Private blModify As Boolean
    Private clGroup As DynamicListGroup

    ''' <summary>
    ''' Checks run in order and stop at the first failure: a name is required, a list separator is
    ''' required when the list option is ticked, and the name must not match an existing group. Then
    ''' either a file link and column mapping, or a connection that actually opens plus at least one
    ''' query, must be present. Only when every check passes is DialogResult.OK set and the form
    ''' closed, so the caller sees OK only for input that passed these checks.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim stQuery As String = ""
        Dim lsLabel As New List(Of String)
        Try
            If swftbName.Text = "" Then
                MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg015", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                swftbName.Focus()
                Exit Sub
            End If

            If swfcbList.Checked AndAlso swftxtSeparatorList.Text = "" Then
                MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg015-1", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                swftxtSeparatorList.Focus()
                Exit Sub
            End If

            ' Duplicate detection ignores case, so "Pump" is rejected when "PUMP" already exists.
            If lsNameGroup IsNot Nothing AndAlso Group_Name_Test(swftbName.Text, lsNameGroup) = True Then
                MessageBox.Show(String.Format(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg016", "", "", "", "", "", ""), swftbName.Text), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                swftbName.Focus()
                Exit Sub
            End If

            If swfrbTypeText.Checked = True Then
                If swftbLinkText.Text = "" Then
                    MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg017", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' Column 1 holds the chosen vault variable; joining all rows only serves to detect
                ' that no row has a variable, which asks the user whether to continue.
                For Each dgwRow As DataGridViewRow In swfdvgComboFile.Rows
                    stQuery &= dgwRow.Cells(1).Value & ";"
                Next

                If stQuery = "" Then
                    If MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg018", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If

            ElseIf swfrbTypeOleDB.Checked = True Then
                ' The combo index selects the connection kind: 0 is an OLE DB string, 1 is an ODBC
                ' connection string, and 2 is a DSN picked from the list with a user and password.
                ' Each kind is opened for real so that a bad connection stops the save.
                Select Case swfcbTypeQuery.SelectedIndex
                    Case 0
                        'Test la chaine de connexion OLEDB
                        If swftbLinkOleDB.Text = "" Then
                            MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg019", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        If OledbConnect_Test(swftbLinkOleDB.Text) = False Then
                            MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg020", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If

                    Case 1
                        If swftbLinkOleDB.Text = "" Then
                            MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg041", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        If ODBCConnect_Test(swftbLinkOleDB.Text) = False Then
                            MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg042", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If

                    Case 2
                        If swfcbLstODBC.Text = "" Then
                            MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg041", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' Builds the DSN string in the same form as the preview handler, e.g.
                        ' "DSN=Parts;Uid=u;Pwd=p;".
                        If ODBCConnect_Test("DSN=" & swfcbLstODBC.Text & ";Uid=" & swftbUserODBC.Text & ";Pwd=" & swftbPassWordODBC.Text & ";") = False Then
                            MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg042", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                End Select

                ' Each list item's subitem 1 holds the "variable=label=..." mapping that is
                ' concatenated for the emptiness test; an empty list shows an error and the
                ' OK-only box always exits.
                If swflvQuery.Items.Count <> 0 Then
                    For Each itmRow As ListViewItem In swflvQuery.Items
                        stQuery &= itmRow.SubItems(1).Text
                        lsLabel.Add(itmRow.SubItems(0).Text)
                    Next

                    If stQuery = "" Then
                        If MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg018", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                Else
                    If MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg022", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                End If
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            Me.myEpdmStandard.myCAD_WriteInLog("Error in OK_Button_Click", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the given connection, runs the query and closes the reader, returning True when
    ''' nothing throws; any error is logged and reported as False.
    ''' </summary>
    Private Function Test_Query(ByVal sQuery As String, ByVal sConnexion As OleDb.OleDbConnection) As Boolean
        Try
            With New OleDb.OleDbCommand(sQuery)
                .Connection = sConnexion

                sConnexion.Open()
                .ExecuteReader.Close()
                sConnexion.Close()

                Return True
            End With

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Me.myEpdmStandard.myCAD_WriteInLog("Error in Test_Query", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Probes an ODBC connection string by opening and closing it inside Using; any failure,
    ''' including a malformed string, is logged and returns False instead of throwing.
    ''' </summary>
    Public Function ODBCConnect_Test(ByVal connectionString As String) As Boolean
        Try
            Using conODBC As New Odbc.OdbcConnection(connectionString)
                conODBC.Open()
                conODBC.Close()
            End Using

            Return True

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Me.myEpdmStandard.myCAD_WriteInLog("Error in ODBCConnect_Test", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'Renvoi le nombre maximum de variable à récupérer grâce au fichier csv
    Function getLevelMax_csv(ByVal sPath As String, ByVal blOutVault As Boolean, ByVal stSeparator As String) As Integer
        Try
            If blOutVault = False Then
                ' A leading backslash marks a path relative to the vault root, as
                ' CreateComboWithFile2 stores it, so the root folder is prefixed before the vault
                ' lookup.
                If sPath(0) = "\" Then
                    sPath = Me.edmVault.RootFolderPath & sPath
                End If

                Dim edmFile5 As IEdmFile5
                Dim edmFolder5 As IEdmFolder5 = Nothing
                edmFile5 = Me.edmVault.GetFileFromPath(sPath, edmFolder5)
                If edmFile5 Is Nothing Then
                    MessageBox.Show(sPath & vbNewLine & Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg028", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.myEpdmStandard.myCAD_WriteInLog(sPath & vbNewLine & Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg028", "", "", "", "", "", ""), False, Nothing)
                    Return 0
                End If

                ' A local copy is fetched unless the file is checked out on this very computer, in
                ' which case the local working file is read as it is.
                If Not edmFile5.IsLocked Then
                    edmFile5.GetFileCopy(0, Nothing, Nothing, EdmGetFlag.EdmGet_Refs, "")
                Else
                    If edmFile5.LockedOnComputer <> My.Computer.Name Then
                        edmFile5.GetFileCopy(0, Nothing, Nothing, EdmGetFlag.EdmGet_Refs, "")
                    End If
                End If
            End If

            Using stFile As New FileIO.TextFieldParser(sPath, System.Text.Encoding.Default)
            stFile.Delimiters = New String() {stSeparator}
            stFile.HasFieldsEnclosedInQuotes = True
            stFile.TextFieldType = FileIO.FieldType.Delimited
            stFile.TrimWhiteSpace = True

            ' Only the first record is read, so later rows with more fields do not raise the
            ' count.
            Dim iSize As Integer = stFile.ReadFields.Count
            stFile.Close()
            stFile.Dispose()

            Return iSize
            End Using
        Catch ex As Exception
            Me.myEpdmStandard.myCAD_WriteInLog("Error in GetLevelMax_csv", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    'Renvoi le nombre maximum de variable à récupérer grâce au fichier Excel
    Function getLevelMax_Excel(ByVal sPath As String, ByVal blOutVault As Boolean) As Integer
        Try
            If blOutVault = False Then
                If sPath(0) = "\" Then
                    sPath = Me.edmVault.RootFolderPath & sPath
                End If

                Dim edmFile5 As IEdmFile5
                Dim edmFolder5 As IEdmFolder5 = Nothing
                edmFile5 = Me.edmVault.GetFileFromPath(sPath, edmFolder5)
                If edmFile5 Is Nothing Then
                    MessageBox.Show(sPath & vbNewLine & Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg028", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.myEpdmStandard.myCAD_WriteInLog(sPath & vbNewLine & Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg028", "", "", "", "", "", ""), False, Nothing)
                    Return 0
                End If

                If Not edmFile5.IsLocked Then
                    edmFile5.GetFileCopy(0, Nothing, Nothing, EdmGetFlag.EdmGet_Refs, "")
                Else
                    If edmFile5.LockedOnComputer <> My.Computer.Name Then
                        edmFile5.GetFileCopy(0, Nothing, Nothing, EdmGetFlag.EdmGet_Refs, "")
                    End If
                End If
            End If

            Dim eApplication As Excel.Application
            Dim eWorksheet As Excel.Worksheet

            ' Failure to create the Excel application is reported separately because no workbook
            ' cleanup is needed at that point.
            Try
                eApplication = New Excel.Application
            Catch ex As Exception
                MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg030", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.myEpdmStandard.myCAD_WriteInLog(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg030", "", "", "", "", "", ""), False, Nothing)
                Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return 0
            End Try

            eApplication.Visible = False
            Dim iSize As Integer
            Try
                eApplication.Workbooks.Open(sPath, False, True)
                eWorksheet = eApplication.ActiveWorkbook.Worksheets(1)

                iSize = ColsCount(eWorksheet)
            Finally
                eApplication.Workbooks.Close()
                eWorksheet = Nothing
                eApplication.Quit()
                Marshal.ReleaseComObject(eApplication)
                eApplication = Nothing
                Me.myEpdmStandard.mcStandard.KillProcess(clStandard.e_Process.Excel, True, False, 0)
            End Try

            Return iSize
        Catch ex As Exception
            Me.myEpdmStandard.myCAD_WriteInLog("Error in getLevelMax_Excel", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Scans row WhichRow from column 256 back toward column 1 and returns the first column whose
    ''' displayed text is not empty. If row 1 has text in A to D, the scan stops at 4; a fully empty
    ''' row gives 0. Text beyond column 256 is not seen.
    ''' </summary>
    Function ColsCount(ByVal exWorksheet As Excel.Worksheet, Optional ByVal WhichRow As Integer = 1) As Integer
        Try
            Dim i As Integer = 256
            Dim rVal As Integer = 0
            Do While i <> 0
                If CType(exWorksheet.Cells(WhichRow, i), Excel.Range).Text = "" Then
                    i = i - 1
                Else
                    rVal = i
                    Return rVal
                End If
            Loop
            Return rVal
        Catch ex As Exception
            Me.myEpdmStandard.myCAD_WriteInLog("Error in ColsCount", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return 0
        End Try
    End Function

    'Renvoi le nombre maximum de variable à récupérer grâce au fichier Text
    Function getLevelMax_Text(ByVal sPath As String, ByVal blOutVault As Boolean) As Integer
        Try
            If blOutVault = False Then
                If sPath(0) = "\" Then
                    sPath = Me.edmVault.RootFolderPath & sPath
                End If

                Dim edmFile5 As IEdmFile5
                Dim edmFolder5 As IEdmFolder5 = Nothing
                edmFile5 = Me.edmVault.GetFileFromPath(sPath, edmFolder5)
                If edmFile5 Is Nothing Then
                    MessageBox.Show(sPath & vbNewLine & Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg028", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.myEpdmStandard.myCAD_WriteInLog(sPath & vbNewLine & Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg028", "", "", "", "", "", ""), False, Nothing)
                    Return 0
                End If

                If Not edmFile5.IsLocked Then
                    edmFile5.GetFileCopy(0, Nothing, Nothing, EdmGetFlag.EdmGet_Refs, "")
                Else
                    If edmFile5.LockedOnComputer <> My.Computer.Name Then
                        edmFile5.GetFileCopy(0, Nothing, Nothing, EdmGetFlag.EdmGet_Refs, "")
                    End If
                End If
            End If

            Using stFile As New StreamReader(sPath)
            Dim sLine As String = ""
            Dim iSize, i As Integer
            iSize = 0
            Do
                sLine = stFile.ReadLine
                If sLine = "" Then Exit Function
                ' Walks characters from the left and records each position that is still a tab, so
                ' iSize ends at the longest run of leading tabs seen so far.
                For i = 1 To sLine.Length
                    If Mid(sLine, i, 1) <> vbTab Then Exit For
                    If i > iSize Then iSize = i
                Next i
            Loop Until stFile.EndOfStream = True
            stFile.Close()
            stFile.Dispose()

            Return iSize + 1
            End Using
        Catch ex As Exception
            Me.myEpdmStandard.myCAD_WriteInLog("Error in getLevelMax_Text", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return 0
        End Try
    End Function

    'Renvoi le nombre maximum de variable à récupérer grâce à Oledb
    Function getLevelMax_OleDB(ByVal sQuery As String) As Integer
        Try
            Dim stList() As String = sQuery.Split(CChar(";"))
            Return stList.Count
        Catch ex As Exception
            Me.myEpdmStandard.myCAD_WriteInLog("Error in getLevelMax_OleDB", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick a file through the vault's browse dialog and uses only the first selected
    ''' path to rebuild the mapping grid. The layout is refreshed afterwards even when building the
    ''' grid fails, so the CSV options follow the current link text.
    ''' </summary>
    Private Sub swfbPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbPath.Click
        Dim strLst As EdmStrLst5 = Nothing
        Dim strPos As IEdmPos5 = Nothing

        Try
            strLst = Me.edmVault.BrowseForFile(Me.Handle.ToInt32, 24, Me.myEpdmStandard.mcmyCAD.Traduction("DynamicList.msg031", "", "", "", "", ""), "", "", "", "")
            If strLst IsNot Nothing Then
                strPos = strLst.GetHeadPosition
                If strPos.IsNull = False Then
                    CreateComboWithFile2(strLst.GetNext(strPos))
                End If

                UpdateGroupForm()
            End If
        Catch ex As Exception
            Me.myEpdmStandard.myCAD_WriteInLog("Error in swfbPath_Click", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so the layout is rebuilt whenever either one changes.
    ''' </summary>
    Private Sub swfrbTypeText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbTypeText.CheckedChanged, swfrbTypeOleDB.CheckedChanged
        UpdateGroupForm()
    End Sub

    ''' <summary>
    ''' Turns a chosen file into mapping rows. It lists every vault variable, decides whether the
    ''' file lies in the vault by looking for the root path, and warns when an in-vault file is
    ''' checked out. It stores the link relative to the root for vault files, counts levels by
    ''' extension, then grows or shrinks the grid to that count. Existing rows and their selections
    ''' are kept. Returns False for an unknown extension, a cancelled or empty CSV separator, or a
    ''' count of 0.
    ''' </summary>
    Function CreateComboWithFile2(ByVal stPathSelect As String) As Boolean
        Dim edmFile As IEdmFile5 = Nothing
        Dim pos5 As IEdmPos5 = Nothing
        Dim iQuestion, i As Integer
        Dim blOutVault As Boolean = False
        Dim lsVariable As New List(Of String)

        Dim edmVariable5 As IEdmVariable5
        ' The vault object also serves as the variable manager; every variable name is gathered so
        ' that each new row's combo offers all of them.
        Dim edmVariableMgr5 As IEdmVariableMgr5 = edmVault
        pos5 = edmVariableMgr5.GetFirstVariablePosition
        Do While pos5.IsNull = False
            edmVariable5 = edmVariableMgr5.GetNextVariable(pos5)
            lsVariable.Add(edmVariable5.Name)
        Loop

        If stPathSelect.Contains(edmVault.RootFolderPath) = False Then
            blOutVault = True
        End If

        If blOutVault = False Then
            edmFile = edmVault.GetFileFromPath(stPathSelect, Nothing)
        End If

        If blOutVault = False AndAlso edmFile.IsLocked = True Then
            MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg025", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        If blOutVault = False Then
            ' Vault files are stored without the root folder, so "root\Lists\a.txt" becomes
            ' "\Lists\a.txt", which the getLevelMax functions expand again.
            swftbLinkText.Text = stPathSelect.Replace(edmVault.RootFolderPath, "")
        Else
            swftbLinkText.Text = stPathSelect
        End If

        Select Case Path.GetExtension(stPathSelect).ToLower
            Case Is = ".txt"
                ' The text counter receives the stored relative link, while the Excel and CSV
                ' counters receive the full selected path; both forms resolve to the same file.
                iQuestion = getLevelMax_Text(swftbLinkText.Text, blOutVault)
            Case Is = ".xls", ".xlsx", ".xl", ".xlsm", ".xlsb", ".xlam", ".xltx", ".xltm", ".xla", ".xlt", ".xlm", ".xlw"
                iQuestion = getLevelMax_Excel(stPathSelect, blOutVault)
            Case Is = ".csv"
                ' This form gives up TopMost while the separator dialog is open so that the dialog
                ' is not hidden behind it, and takes it back after OK.
                Me.TopMost = False
                Dim Separator As New swffSeparator
                Me.myEpdmStandard.mcmyCAD.TraductionsForm(Separator, Separator, Nothing)
                If Separator.ShowDialog = DialogResult.OK Then
                    Me.TopMost = True
                    Me.Select()
                    If Separator.swfSeparateur.Text <> "" Then
                        swftxtSeparator.Text = Separator.swfSeparateur.Text
                        iQuestion = getLevelMax_csv(stPathSelect, blOutVault, swftxtSeparator.Text)
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Case Else
                MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg032", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                swftbLinkText.ResetText()
                Return False
        End Select

        If iQuestion = 0 Then
            MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg024", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            swftbLinkText.ResetText()
            Return False
        Else
            ' A fresh grid gets iQuestion rows numbered from 1. Otherwise rows are only added or
            ' removed at the end: with 2 rows and a count of 5, three rows numbered 3, 4 and 5 are
            ' appended; with 5 rows and a count of 3, the last two are removed.
            If swfdvgComboFile.Rows.Count = 0 Then
                For i = 0 To iQuestion - 1
                    Dim iRowIndex As Integer = swfdvgComboFile.Rows.Add()
                    swfdvgComboFile(0, iRowIndex).Value = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg051-1", "", "", "", "", "", "") & i + 1

                    Dim cbCell As New Windows.Forms.DataGridViewComboBoxCell
                    cbCell.Items.AddRange(lsVariable.ToArray)
                    swfdvgComboFile(1, iRowIndex) = cbCell
                Next
            Else
                If swfdvgComboFile.Rows.Count < iQuestion Then
                    For i = 1 To iQuestion - swfdvgComboFile.Rows.Count
                        Dim iRowIndex As Integer = swfdvgComboFile.Rows.Add()
                        swfdvgComboFile(0, iRowIndex).Value = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg051-1", "", "", "", "", "", "") & iRowIndex + 1

                        Dim cbCell As New Windows.Forms.DataGridViewComboBoxCell
                        cbCell.Items.AddRange(lsVariable.ToArray)
                        swfdvgComboFile(1, iRowIndex) = cbCell
                    Next
                ElseIf swfdvgComboFile.Rows.Count > iQuestion Then
                    For i = 1 To swfdvgComboFile.Rows.Count - iQuestion
                        swfdvgComboFile.Rows.RemoveAt(swfdvgComboFile.RowCount - 1)
                    Next
                End If
            End If

            Return True
        End If
    End Function

    ''' <summary>
    ''' Shows one of the two panels according to the checked radio button and re-anchors the
    ''' controls so that the expanded panel takes the resizing. If neither button is checked, only
    ''' the final repositioning of the radio buttons runs.
    ''' </summary>
    Private Sub UpdateGroupForm()
        ' Comparing the constant True with each Checked value picks the first checked radio
        ' button: text takes precedence, then OLE DB.
        Dim blTemp As Boolean = True

        If blTemp = swfrbTypeText.Checked Then
            swfupFile.ExpandHight = Me.UserPanel1.Height - 85
            swfupFile.Expand = True
            swfupOleDB.Expand = False
            swfbPath.Enabled = True
            swftbLinkOleDB.Enabled = False

            swfupFile.Anchor = CType(AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right, AnchorStyles)
            swfupOleDB.Anchor = CType(AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right, AnchorStyles)

            swfrbTypeText.Anchor = CType(AnchorStyles.Left Or AnchorStyles.Top, AnchorStyles)
            swfrbTypeOleDB.Anchor = CType(AnchorStyles.Left Or AnchorStyles.Bottom, AnchorStyles)

            ' CSV links need the separator option strip, so the grid starts lower at 113 instead
            ' of 80 and is made shorter by the same 33 pixels.
            If Path.GetExtension(swftbLinkText.Text).ToLower = ".csv" Then
                swfdvgComboFile.Location = New Point(swfdvgComboFile.Location.X, 113)
                swfdvgComboFile.Height = swfupFile.Height - 116
                Me.swpOptionCSV.Visible = True
            Else
                swfdvgComboFile.Location = New Point(swfdvgComboFile.Location.X, 80)
                swfdvgComboFile.Height = swfupFile.Height - 83
                Me.swpOptionCSV.Visible = False
            End If
        ElseIf blTemp = swfrbTypeOleDB.Checked Then
            swfupFile.Expand = False
            swfupOleDB.ExpandHight = Me.UserPanel1.Height - 85
            swfupOleDB.Expand = True
            swftbLinkOleDB.Enabled = True
            swftbLinkOleDB.Focus()
            swftbLinkText.Enabled = False
            swfbPath.Enabled = False
            swftsAddQuery.Enabled = True

            swfupFile.Anchor = CType(AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right, AnchorStyles)
            swfupOleDB.Anchor = CType(AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right, AnchorStyles)

            swfrbTypeText.Anchor = CType(AnchorStyles.Left Or AnchorStyles.Top, AnchorStyles)
            swfrbTypeOleDB.Anchor = CType(AnchorStyles.Left Or AnchorStyles.Top, AnchorStyles)

            swfpSQL.Height = swfupOleDB.Height - 29

            ' In edit mode a group of Type 0 selects the first connection kind. Otherwise OLE DB
            ' and ODBC groups lock the kind and hide the connection editing panels behind the
            ' modify button, moving the query list up and making it 30 pixels taller;
            ' swfbModifyConnexion_Click undoes exactly this shift.
            If blModify Then
                Select Case clGroup.Type
                    Case Is = 0
                        swfcbTypeQuery.SelectedIndex = 0
                    Case Else
                        Select Case clGroup.TypeQuery
                            Case Type_Query.Oledb, Type_Query.Odbc
                                swfbModifyConnexion.Visible = True
                                swfcbTypeQuery.Enabled = False
                                Me.Panel2.Visible = False
                                Me.swfPanelExemples.Visible = False

                                Me.swflvQuery.Location = New Point(10, 80)
                                Me.swflvQuery.Height += 30
                                Me.swftsIco.Location = New Point(14, 52)
                            Case Type_Query.PiloteODBC
                                swfbModifyConnexion.Visible = False
                        End Select
                End Select
            End If
        End If

        Me.swfupFile.AllControlLocalize(False)

        ' Each radio button is kept 2 pixels below the top of its panel, because expanding or
        ' collapsing the panels moves them.
        Me.swfrbTypeText.Location = New Point(Me.swfrbTypeText.Location.X, Me.swfupFile.Location.Y + 2)
        Me.swfrbTypeOleDB.Location = New Point(Me.swfrbTypeOleDB.Location.X, Me.swfupOleDB.Location.Y + 2)
    End Sub

    ''' <summary>
    ''' Opens the query sub-dialog and, on OK with a non-empty query, adds a list item whose text is
    ''' the query and whose subitem holds "variable=label=editable=disable=notvisible". For example,
    ''' "Ref=Reference=True=False=False" is stored, with the booleans written as True or False.
    ''' </summary>
    Private Sub swftsAddQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsAddQuery.Click
        Dim oFormPropValue As New swffAddQuery(Me.edmVault)
        Dim listItem As New ListViewItem
        Try
            Me.myEpdmStandard.mcmyCAD.TraductionsForm(oFormPropValue, oFormPropValue, Nothing)

            ' TopMost is handed to the sub-dialog while it is open and taken back after OK, so the
            ' sub-dialog stays in front of this form.
            TopMost = False
            oFormPropValue.TopMost = True

            If oFormPropValue.ShowDialog = Windows.Forms.DialogResult.OK Then
                TopMost = True
                oFormPropValue.TopMost = False
                If oFormPropValue.swftbQuery.Text <> "" Then
                    swflvQuery.Items.Add(oFormPropValue.swftbQuery.Text).SubItems.Add(oFormPropValue.swfcbVar.Text & "=" & oFormPropValue.swftbLabelOleDB.Text & "=" & oFormPropValue.swfcbEditable.Checked & "=" & oFormPropValue.swfcbDisable.Checked & "=" & oFormPropValue.swfcbNotVisible.Checked)
                End If
            End If
        Catch ex As Exception
            Me.myEpdmStandard.myCAD_WriteInLog("Error in swftsAddQuery_Click", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Edits the first selected query, either from the button or by double-click. It splits the
    ''' stored subitem on "=" to refill the sub-dialog and writes all five fields back on OK.
    ''' </summary>
    Private Sub swftsModifyQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsModifyQuery.Click, swflvQuery.DoubleClick
        Try
            If swflvQuery.SelectedItems.Count = 0 Then Exit Sub

            Dim listItems As New ListViewItem
            Dim oFormPropValue As New swffAddQuery(Me.edmVault)
            Me.myEpdmStandard.mcmyCAD.TraductionsForm(oFormPropValue, oFormPropValue, Nothing)

            If swflvQuery.SelectedItems.Count <> 0 Then
                listItems = swflvQuery.SelectedItems(0)

                oFormPropValue.swftbQuery.Text = listItems.Text

                ' One part fills only the variable. Four parts, as in "Ref=Reference=True=False",
                ' also carry the disable flag and force not-visible off. Five parts carry both
                ' flags.
                If listItems.SubItems(1).Text.Split(CChar("=")).Count = 1 Then
                    oFormPropValue.swfcbVar.Text = listItems.SubItems(1).Text.Split(CChar("="))(0)
                Else
                    oFormPropValue.swfcbVar.Text = listItems.SubItems(1).Text.Split(CChar("="))(0)
                    oFormPropValue.swftbLabelOleDB.Text = listItems.SubItems(1).Text.Split(CChar("="))(1)

                    If listItems.SubItems(1).Text.Split(CChar("="))(2) = "True" Then oFormPropValue.swfcbEditable.Checked = True

                    If listItems.SubItems(1).Text.Split(CChar("=")).Count = 4 Then
                        If listItems.SubItems(1).Text.Split(CChar("="))(3) = "True" Then oFormPropValue.swfcbDisable.Checked = True
                        oFormPropValue.swfcbNotVisible.Checked = False
                    End If

                    If listItems.SubItems(1).Text.Split(CChar("=")).Count = 5 Then
                        If listItems.SubItems(1).Text.Split(CChar("="))(3) = "True" Then oFormPropValue.swfcbDisable.Checked = True
                        If listItems.SubItems(1).Text.Split(CChar("="))(4) = "True" Then oFormPropValue.swfcbNotVisible.Checked = True
                    End If
                End If

                TopMost = False
                oFormPropValue.TopMost = True

                If oFormPropValue.ShowDialog = Windows.Forms.DialogResult.OK Then
                    TopMost = True
                    oFormPropValue.TopMost = False
                    listItems.Text = oFormPropValue.swftbQuery.Text
                    listItems.SubItems(1).Text = oFormPropValue.swfcbVar.Text & "=" & oFormPropValue.swftbLabelOleDB.Text & "=" & oFormPropValue.swfcbEditable.Checked & "=" & oFormPropValue.swfcbDisable.Checked & "=" & oFormPropValue.swfcbNotVisible.Checked
                End If
            End If

        Catch ex As Exception
            Me.myEpdmStandard.myCAD_WriteInLog("Error in swftsModifyQuery_Click", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, removes every selected query. It iterates from the last index down
    ''' because each Remove shrinks the SelectedItems collection, and a forward loop would skip
    ''' items.
    ''' </summary>
    Private Sub swftsDeleteQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsDeleteQuery.Click
        If MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg026", "", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes AndAlso swflvQuery.SelectedItems.Count <> 0 Then
            For iIndex As Integer = swflvQuery.SelectedItems.Count - 1 To 0 Step -1
                swflvQuery.SelectedItems.Item(iIndex).Remove()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The Delete key offers the same confirmed removal as the delete button.
    ''' </summary>
    Private Sub swflvQuery_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swflvQuery.KeyDown

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Delete
                If MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg026", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes AndAlso swflvQuery.SelectedItems.Count <> 0 Then
                    For iIndex As Integer = swflvQuery.SelectedItems.Count - 1 To 0 Step -1
                        swflvQuery.SelectedItems.Item(iIndex).Remove()
                    Next
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Modify and delete are enabled only while at least one item is selected, re-evaluated after
    ''' left or right clicks.
    ''' </summary>
    Private Sub swflvQuery_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles swflvQuery.MouseClick
        Dim MyBol As Boolean = swflvQuery.SelectedItems.Count <> 0

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If MyBol Then
                Me.swftsModifyQuery.Enabled = True
                Me.swftsDeleteQuery.Enabled = True
            Else
                Me.swftsModifyQuery.Enabled = False
                Me.swftsDeleteQuery.Enabled = False
            End If
        End If

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If MyBol Then
                Me.swftsModifyQuery.Enabled = True
                Me.swftsDeleteQuery.Enabled = True
            Else
                Me.swftsModifyQuery.Enabled = False
                Me.swftsDeleteQuery.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' If the field holds a visible form when this form is activated, that form is closed and
    ''' disposed; any error while doing so just clears the field.
    ''' </summary>
    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If Not oFormPropValue Is Nothing Then
                If oFormPropValue.Visible = True Then
                    oFormPropValue.Close()
                    oFormPropValue.Dispose()
                    oFormPropValue = Nothing
                End If
            End If
        Catch ex As Exception
            oFormPropValue = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Saves the window state under the same keys that the Load handler reads, so size and position
    ''' persist between openings.
    ''' </summary>
    Private Sub swffAddGroup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.myEpdmStandard.mcControl.SaveFormState(Me, "", "2025", "DynamicList", "")
    End Sub

    ''' <summary>
    ''' Restores the saved window state, then sets the translated headers of the six mapping
    ''' columns. Column 5 also gets a tooltip, and these are the columns that the preview reads as
    ''' variable, label and three flags.
    ''' </summary>
    Private Sub swffAddGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.myEpdmStandard.mcControl.GetFormState3(Me, False, "", "2025", "DynamicList", "", True)

        Me.swfdvgComboFile.Columns.Item(0).HeaderText = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg049", "", "", "", "", "", "")
        Me.swfdvgComboFile.Columns.Item(1).HeaderText = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg050", "", "", "", "", "", "")
        Me.swfdvgComboFile.Columns.Item(2).HeaderText = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg051", "", "", "", "", "", "")
        Me.swfdvgComboFile.Columns.Item(3).HeaderText = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg052", "", "", "", "", "", "")
        Me.swfdvgComboFile.Columns.Item(4).HeaderText = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg053", "", "", "", "", "", "")
        Me.swfdvgComboFile.Columns.Item(5).HeaderText = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg053-1", "", "", "", "", "", "")
        Me.swfdvgComboFile.Columns.Item(5).ToolTipText = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg053-2", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' The layout depends on the final panel sizes, so it is computed once the form is shown rather
    ''' than in Load.
    ''' </summary>
    Private Sub swffAddGroup_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        UpdateGroupForm()
        swftbName.Focus()
    End Sub

    ''' <summary>
    ''' Creates its own Standard helper but sets no vault, so handlers that touch the vault need one
    ''' of the other constructors.
    ''' </summary>
    Sub New()
        MyBase.New()
        InitializeComponent()

        Me.myEpdmStandard = New Standard("VELNONOR2014", 0, "")
    End Sub

    ''' <summary>
    ''' Full constructor: existing names enable the duplicate check, and _blModify with _clGroup
    ''' switches UpdateGroupForm into edit mode.
    ''' </summary>
    Public Sub New(ByVal _Vault As IEdmVault5, ByVal _lsNameGroup As List(Of String), ByVal _myEpdmStandard As Standard, ByVal _blModify As Boolean, Optional ByVal _clGroup As DynamicListGroup = Nothing)
        MyBase.New()
        InitializeComponent()
        Me.edmVault = _Vault
        Me.lsNameGroup = _lsNameGroup
        Me.myEpdmStandard = _myEpdmStandard

        Me.blModify = _blModify
        Me.clGroup = _clGroup
    End Sub

    ''' <summary>
    ''' Leaves lsNameGroup Nothing and blModify False, so no duplicate check is made and the form
    ''' behaves as in creation mode.
    ''' </summary>
    Sub New(ByVal _Vault As IEdmVault5, ByVal _myEpdmStandard As Standard)
        MyBase.New()
        InitializeComponent()
        Me.edmVault = _Vault

        Me.myEpdmStandard = _myEpdmStandard
    End Sub

    ''' <summary>
    ''' Returns True when any name equals sName after lowercasing both, e.g. "Pump" against "PUMP";
    ''' an empty list gives False.
    ''' </summary>
    Private Function Group_Name_Test(sName As String, lsName As List(Of String)) As Boolean
        For Each s As String In lsName
            If s.ToLower = sName.ToLower Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Keeps only the last typed character, so typing ";" after "," leaves ";". Setting Text raises
    ''' this handler again, but a single character maps to itself, so the recursion stops; the caret
    ''' is put after that character.
    ''' </summary>
    Private Sub swftxtSeparatorList_TextChanged(sender As Object, e As EventArgs) Handles swftxtSeparatorList.TextChanged
        swftxtSeparatorList.Text = Microsoft.VisualBasic.Right(swftxtSeparatorList.Text, 1)
        swftxtSeparatorList.SelectionStart = 1
    End Sub

    ''' <summary>
    ''' Indexes 0 and 1 take a typed connection string and offer engine examples, while index 2
    ''' swaps in the DSN, user and password panel with its own translated label.
    ''' </summary>
    Private Sub swfcbTypeQuery_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbTypeQuery.SelectedIndexChanged
        Me.swfcbExemples.Items.Clear()

        Select Case swfcbTypeQuery.SelectedIndex
            Case 0, 1
                Me.swfcbExemples.Items.Add("SQL Server")
                Me.swfcbExemples.Items.Add("ACCESS")
                Me.swfcbExemples.Items.Add("ORACLE")

                Me.Panel2.Visible = True
                Me.Panel1.Visible = False
                Me.swfPanelExemples.Visible = True
            Case 2
                Me.Panel2.Visible = False
                Me.Panel1.Visible = True
                Me.swfPanelExemples.Visible = False
                Me.swfbModifyConnexion.Visible = False

                Me.swfcbLstODBC.Enabled = True
                Me.swftbUserODBC.Enabled = True
                Me.swftbPassWordODBC.Enabled = True

                Me.Label5.Text = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg044", "", "", "", "", "", "")
        End Select
    End Sub

    ''' <summary>
    ''' Fills the connection box with a template for the chosen engine: OLE DB provider forms for
    ''' kind 0 and ODBC driver forms for kind 1. Kind 2 has no templates.
    ''' </summary>
    Private Sub swfcbExemples_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbExemples.SelectedIndexChanged
        Select Case swfcbTypeQuery.SelectedIndex
            Case 0
                Select Case swfcbExemples.SelectedIndex
                    Case 0
                        swftbLinkOleDB.Text = "provider=MSOLEDBSQL;Server=*****;Database=*****;UID=*****;PWD=*****;"
                    Case 1
                        swftbLinkOleDB.Text = "provider=MICROSOFT.JET.OLEDB.4.0;Data Source=*****;User ID=*****;Password=*****;"
                    Case 2
                        swftbLinkOleDB.Text = "provider=msdaora;Data Source=*****;User ID=*****;Password=*****;"
                End Select

            Case 1
                Select Case swfcbExemples.SelectedIndex
                    Case 0
                        swftbLinkOleDB.Text = "DRIVER={SQL Server};server=*****;uid=*****;pwd=*****;database=*****;"
                    Case 1
                        swftbLinkOleDB.Text = "DRIVER={Microsoft Access Driver (*.mdb)};DBQ=*****;uid=*****;pwd=*****;"
                    Case 2
                        swftbLinkOleDB.Text = "DRIVER={Microsoft ODBC for Oracle};Server=*****;uid=*****;pwd=*****;database=*****;"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Clears the stored connection and brings back the kind selector and the example panels,
    ''' moving the query list back down and shrinking it by the 30 pixels that edit mode added.
    ''' </summary>
    Private Sub swfbModifyConnexion_Click(sender As Object, e As EventArgs) Handles swfbModifyConnexion.Click
        Me.swftbLinkOleDB.Text = ""

        Me.Panel2.Visible = True
        Me.swfcbTypeQuery.Enabled = True
        Me.swfbModifyConnexion.Visible = False
        Me.swfPanelExemples.Visible = True

        Me.swflvQuery.Height -= 30
        Me.swflvQuery.Location = New Point(10, 183)
        Me.swftsIco.Location = New Point(14, 155)
    End Sub

    ''' <summary>
    ''' Tests the typed connection with the probe that matches the chosen kind. Success shows the
    ''' translated success text and image 1; failure shows an error box and resets the caption and
    ''' image. For kind 2 neither probe runs, so bRep stays False. The error box is shown only when
    ''' there is a sender, so a call with Nothing updates the button silently.
    ''' </summary>
    Private Sub swfbTESTConnexion_Click(sender As Object, e As EventArgs) Handles swfbCheckConnexion.Click
        Dim bRep As Boolean
        Select Case swfcbTypeQuery.SelectedIndex
            Case 0
                bRep = OledbConnect_Test(Me.swftbLinkOleDB.Text)
            Case 1
                bRep = ODBCConnect_Test(Me.swftbLinkOleDB.Text)
        End Select

        If bRep Then
            swfbCheckConnexion.Text = Me.myEpdmStandard.mcmyCAD.Traduction2("TaskProperties.msg025", "", "", "", "", "", "")
            swfbCheckConnexion.ImageIndex = 1
        Else
            If sender IsNot Nothing Then MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("TaskProperties.msg026", "", "", "", "", "", ""), "TaskProperties", MessageBoxButtons.OK, MessageBoxIcon.Error)
            swfbCheckConnexion.Text = Me.myEpdmStandard.mcmyCAD.Traduction2("UcTaskProperties1.swfbTESTConnexion.Text", "", "", "", "", "", "")
            swfbCheckConnexion.ImageIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Probes an OLE DB connection by appending ";Timeout=4" to the given string, then opening and
    ''' closing it. Any exception is logged and gives False.
    ''' </summary>
    Public Function OledbConnect_Test(ByVal connectionString As String) As Boolean
        Try
            Using conneXion As New OleDb.OleDbConnection(connectionString & ";Timeout=4")
                conneXion.Open()
                conneXion.Close()
            End Using
            Return True

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Me.myEpdmStandard.myCAD_WriteInLog("Error in 'OledbConnect_Test'", False, Nothing)
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a temporary DynamicListGroup from the current controls, without validating or closing
    ''' the dialog, and shows it in the display form as a preview.
    ''' </summary>
    Private Sub swfbPreview_Click(sender As Object, e As EventArgs) Handles swfbPreview.Click
        Try
            Dim stName As String = ""
            Dim stLabel As String = ""
            Dim stQuery As String = ""
            Dim stWording As String = ""

            Dim oType As Type_DynamiqueList
            Dim oTypeQuery As Type_Query

            stWording = Me.swftbWording.Text

            If swfrbTypeText.Checked Then
                oType = Type_DynamiqueList.TextExcel

                stName = swftbLinkText.Text

                For Each dgwRow As DataGridViewRow In swfdvgComboFile.Rows
                    ' Each row becomes "variable=label=editable=disable=notvisible;". Empty
                    ' checkbox cells convert to False, so two rows give e.g.
                    ' "Ref=Reference=True=False=False;Desc=Description=False=False=False" once the
                    ' trailing ";" is cut.
                    stQuery &= dgwRow.Cells(1).Value & "=" & dgwRow.Cells(2).Value & "=" & CBool(dgwRow.Cells(3).Value) & "=" & CBool(dgwRow.Cells(4).Value) & "=" & CBool(dgwRow.Cells(5).Value) & ";"
                Next

                If String.IsNullOrWhiteSpace(stQuery) Then
                    MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg058", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                stQuery = Microsoft.VisualBasic.Left(stQuery, Len(stQuery) - 1)
            ElseIf swfrbTypeOleDB.Checked Then
                oType = Type_DynamiqueList.OleDB

                ' The combo index is assigned directly to the Type_Query value, so the item order
                ' in the combo must match that enum, with index 2 as PiloteODBC.
                oTypeQuery = swfcbTypeQuery.SelectedIndex
                stName = Me.swftbLinkOleDB.Text

                If oTypeQuery = Type_Query.PiloteODBC Then
                    stName = "DSN=" & Me.swfcbLstODBC.Text & ";Uid=" & Me.swftbUserODBC.Text & ";Pwd=" & Me.swftbPassWordODBC.Text & ";"
                End If

                ' For database groups the query text fills stLabel and the mapping subitem fills
                ' stQuery, each ";"-joined, and both lose their trailing separator below.
                For Each itmLvw As ListViewItem In Me.swflvQuery.Items
                    stLabel &= itmLvw.Text & ";"
                    stQuery &= itmLvw.SubItems(1).Text & ";"
                Next

                If String.IsNullOrWhiteSpace(stQuery) Then
                    MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg058", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                stLabel = Microsoft.VisualBasic.Left(stLabel, Len(stLabel) - 1)
                stQuery = Microsoft.VisualBasic.Left(stQuery, Len(stQuery) - 1)
            End If

            ' The separator, list option, query kind and DSN fields are passed whatever the group
            ' type, so the preview sees exactly the values that are on screen.
            Dim clGroup As DynamicListGroup = New DynamicListGroup(Me.swftbName.Text, stWording, Me.swftbDescription.Text, oType, stName, stLabel, stQuery, Me.swftxtSeparator.Text, Me.swfcbList.Checked, Me.swftxtSeparatorList.Text, oTypeQuery, Me.swfcbLstODBC.Text, Me.swftbUserODBC.Text, Me.swftbPassWordODBC.Text)

            Dim frmShow As New swffShow(Me.edmVault, Me.myEpdmStandard, clGroup, Nothing)
            Me.myEpdmStandard.mcmyCAD.TraductionsForm(frmShow, frmShow, Nothing)
            ' The preview hides the display form's table panel and retitles its close button, and
            ' the form is disposed once its modal display ends.
            frmShow.TableLayoutPanel1.Visible = False
            frmShow.Text = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg014", "", "", "", "", "", "") & Me.swftbName.Text
            frmShow.swfbClose.Text = Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg054", "", "", "", "", "", "")
            frmShow.ShowDialog(Me)
            frmShow.Dispose()

            frmShow = Nothing
        Catch ex As Exception
            Me.myEpdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            MessageBox.Show(Me.myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg059", "", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub swftbLinkText_TextChanged(sender As Object, e As EventArgs) Handles swftbLinkText.TextChanged
    End Sub
End Class

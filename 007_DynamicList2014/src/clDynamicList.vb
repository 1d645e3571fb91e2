' Drives a chain of cascading boxes named swfcbValue001, swfcbValue002 and so on, each with a
' label swflVar001 and so on, where a choice in one box refills the next. The next box's values
' come from one of three sources: a semicolon-separated list of SQL queries run over OLE DB or
' ODBC, a row table held in each box's Tag, or the levels of a TreeView. clFunction keeps the
' source settings and the blLoadAuto flag, and StartEventCombo picks the path. When the next box
' gets exactly one value, that value is selected and the cascade repeats from it, hiding the box
' if its label asks. clDynamicList finds the selected file and folder, shows the swffShow dialog
' and writes the returned name/value pairs into the card variables.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports System.Data.OleDb
Imports System.Data.Odbc

Public Class clFunction

    ''' <summary>
    ''' Set while StartEventCombo is filling boxes. A call that arrives during a fill returns at
    ''' once. It is reset in the Finally block, and also just before the deliberate recursive call.
    ''' </summary>
    Private blLoadAuto As Boolean
    ''' <summary>
    ''' Semicolon-separated SQL statements. Entry n runs when box n changes and fills box n+1. The
    ''' placeholders VAL1..VALn stand for the current text of boxes 1..n.
    ''' </summary>
    Private stQuery As String
    ''' <summary>
    ''' Connection string for the query path, possibly converted by the constructor.
    ''' </summary>
    Private stConnectSql As String
    Private stVar As String
    ''' <summary>
    ''' Highest box number. The Excel/CSV path clears boxes up to this number.
    ''' </summary>
    Private intComboMax As Integer
    ''' <summary>
    ''' Tree whose levels mirror the boxes: root nodes match box 001, their children match box 002,
    ''' and so on.
    ''' </summary>
    Private oTreeView As TreeView
    Private blExcel As Boolean
    Private blCSV As Boolean
    Private lstExcel As List(Of List(Of String))
    ''' <summary>
    ''' _OLEDB selects an OleDbConnection; any other value uses ODBC.
    ''' </summary>
    Private enTypeQuery As Type_Query
    ''' <summary>
    ''' _SQL selects the query path; otherwise blExcel/blCSV choose between the Tag table and the
    ''' tree.
    ''' </summary>
    Private enType As Type_DynamiqueList
    Private myPDMStandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' Linear search over the list, returning the first control whose Name equals stName, or
    ''' Nothing when none does.
    ''' </summary>
    Public Function GetControlByName(ByRef stName As String, ByRef oControls As List(Of Control)) As Control

        For Each oControl As Control In oControls
            If oControl.Name = stName Then
                Return oControl
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Collects only the direct children of each parent, one level deep. A box inside a further
    ''' nested container is not in the result, so GetControlByName returns Nothing for it.
    ''' </summary>
    Public Function GetControls(ByVal oParents() As Control) As List(Of Control)
        Dim oReturn As New List(Of Control)

        For Each oParent As Control In oParents
            For Each oControl As Control In oParent.Controls
                oReturn.Add(oControl)
            Next oControl
        Next oParent
        Return oReturn
    End Function

    ''' <summary>
    ''' Entry point when a box's value changes. On the SQL path, changing swfcbValue002 gives
    ''' indexCb 2. It runs tbQuery(2) with VAL1 and VAL2 replaced by the texts of boxes 001 and 002,
    ''' then fills swfcbValue003 with the first column of each result row.
    ''' </summary>
    Public Sub StartEventCombo(ByVal ocomboBox As ComboBox, ByVal oLabel As Label)
        If blLoadAuto = False Then
            Try
                ' A box whose only item is blank counts as not yet filled, so nothing cascades
                ' from it.
                If ocomboBox.Items.Count = 1 AndAlso Trim(ocomboBox.Items(0)) = "" Then
                    Exit Sub
                End If
                blLoadAuto = True
                If enType = Type_DynamiqueList._SQL Then
                    ' Reads the last three characters of the name, so "swfcbValue002" gives 2. Val
                    ' yields 0 when they are not numeric.
                    Dim indexCb As Integer = Val(Strings.Right(ocomboBox.Name, 3))
                    Dim _Format As String
                    Dim _Controls As List(Of Control) = GetControls({ocomboBox.Parent})
                    Dim oControlSearch As Control
                    Dim ocbValueSearch As ComboBox
                    Dim olbvarValueSearch As Label
                    Dim stVarTemp As String = "VAL"
                    Dim _Query As List(Of String)

                    ' With "q0;q1;q2" MaxIndex is 2, so a change in box 003 has no query and stops
                    ' here.
                    Dim tbQuery() As String = stQuery.Split(";")
                    Dim MaxIndex As Integer = tbQuery.Count - 1
                    If indexCb > MaxIndex Then
                        Exit Sub
                    End If
                    Dim _SQL As String = tbQuery(indexCb)

                    Dim OValueForQuery As New Dictionary(Of String, String)
                    Dim iComboIndex As Integer
                    ' Builds VAL1..VALn from the texts of boxes 1..indexCb, with quote characters
                    ' doubled.
                    For iComboIndex = 1 To indexCb
                        _Format = "swfcbValue" & Format(iComboIndex, "00#")
                        oControlSearch = GetControlByName(_Format, _Controls)
                        ocbValueSearch = DirectCast(oControlSearch, ComboBox)

                        _Format = "swflVar" & Format(iComboIndex, "00#")
                        olbvarValueSearch = GetControlByName(_Format, _Controls)

                        OValueForQuery.Add(stVarTemp & iComboIndex, replaceCharSql(ocbValueSearch.Text))
                    Next iComboIndex

                    ' Replaces in reverse order so that VAL10 is handled before VAL1. Otherwise
                    ' replacing VAL1 first would turn "VAL10" into the first value followed by
                    ' "0". CompareMethod.Text makes the placeholder match case-insensitive.
                    For Each stkey As KeyValuePair(Of String, String) In OValueForQuery.Reverse.ToList
                        _SQL = Replace(_SQL, stkey.Key, stkey.Value, , , CompareMethod.Text)
                    Next stkey

                    Try
                        ' Each Using disposes its connection after the helper has read all rows.
                        Select Case enTypeQuery
                            Case Type_Query._OLEDB
                                Using myConnectionOle As New OleDbConnection(stConnectSql)
                                    _Query = Get_Query(_SQL, myConnectionOle)
                                End Using
                            Case Else
                                Using myConnectionOdbc As New OdbcConnection(stConnectSql)
                                    _Query = Get_Query_ODBC(_SQL, myConnectionOdbc)
                                End Using
                        End Select
                    Catch ex As Exception
                        ' On failure _Query becomes Nothing. The next box is still cleared below,
                        ' but it is left empty.
                        Console.WriteLine(ex.Message)
                        _Query = Nothing
                    End Try

                    ' Moves to the box being filled, for example from 2 to "003".
                    indexCb = indexCb + 1
                    _Format = Format(indexCb, "00#")
                    oControlSearch = GetControlByName("swfcbValue" & _Format, _Controls)
                    olbvarValueSearch = GetControlByName("swflVar" & _Format, _Controls)

                    If oControlSearch IsNot Nothing Then
                        Dim ouclist As ucList
                        ' The type is tested by class name; any control that is not a ComboBox is
                        ' treated as a ucList and filled through swflbItems.
                        If oControlSearch.GetType.Name.ToLower = "combobox" Then
                            ouclist = Nothing
                            ocbValueSearch = DirectCast(oControlSearch, ComboBox)
                            ocbValueSearch.Items.Clear()
                            ocbValueSearch.Text = ""
                        Else
                            ocbValueSearch = Nothing
                            ouclist = oControlSearch
                            ouclist.swflbItems.Items.Clear()
                        End If

                        If _Query IsNot Nothing Then
                            For Each SR As String In _Query
                                If ocbValueSearch IsNot Nothing Then
                                    ocbValueSearch.Items.Add(SR)
                                ElseIf ouclist IsNot Nothing Then
                                    ouclist.swflbItems.Items.Add(SR)
                                End If
                            Next

                            If ocbValueSearch IsNot Nothing Then
                                ' With exactly one result, that value is selected. Box and label
                                ' are hidden when the label's Tag converts to True; a Nothing Tag
                                ' converts to False. The cascade then continues from this box.
                                If ocbValueSearch.Items.Count = 1 Then
                                    ocbValueSearch.SelectedItem = ocbValueSearch.Items(0)
                                    If Convert.ToBoolean(olbvarValueSearch.Tag) Then
                                        olbvarValueSearch.Visible = False
                                        ocbValueSearch.Visible = False
                                    End If
                                    ' The flag must be cleared first, or the recursive call would
                                    ' return immediately.
                                    blLoadAuto = False
                                    StartEventCombo(ocbValueSearch, olbvarValueSearch)
                                Else
                                    ' With zero or several results, the box stays visible. Every
                                    ' later box from indexCb+2 through MaxIndex+1 is emptied, so
                                    ' choices made under an earlier selection do not remain.
                                    olbvarValueSearch.Visible = True
                                    ocbValueSearch.Visible = True
                                    indexCb = indexCb + 1
                                    ' MaxIndex+1 is the last box that any query can fill.
                                    For indexClear As Integer = indexCb To MaxIndex + 1
                                        _Format = Format(indexClear, "00#")
                                        oControlSearch = GetControlByName("swfcbValue" & _Format, _Controls)
                                        If TypeOf oControlSearch Is ComboBox Then
                                            DirectCast(oControlSearch, ComboBox).Items.Clear()
                                            DirectCast(oControlSearch, ComboBox).Text = ""
                                        ElseIf TypeOf oControlSearch Is ucList Then
                                            DirectCast(oControlSearch, ucList).swflbItems.Items.Clear()
                                        End If
                                    Next
                                End If
                            Else
                            End If

                            ' Drops the results once they have been copied into the box.
                            _Query.Clear()
                        End If
                    End If
                ElseIf blExcel OrElse blCSV Then
                    ' Table path: the rows are carried in each box's Tag.
                    ComboChangedExcel(ocomboBox, oLabel)
                Else
                    ' Tree path; the count it returns is not used here.
                    ComboChanged(intComboMax, oTreeView, ocomboBox, oLabel)
                End If

            Catch ex As Exception
                ' Any error on these paths is shown in a message box; the Finally block still
                ' clears blLoadAuto.
                MsgBox(ex.Message)
            Finally
                blLoadAuto = False
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Doubles both quote characters so a value can sit inside a quoted SQL literal, for example
    ''' 12' becomes 12''.
    ''' </summary>
    Private Function replaceCharSql(ByVal ch As String) As String
        Return Replace(Replace(ch, """", """"""), "'", "''")
    End Function

    ''' <summary>
    ''' Opens the given connection, so the caller must pass it closed, and returns the first column
    ''' of every row as a string. DBNull becomes "". On an exception it shows Err.Description and
    ''' returns Nothing.
    ''' </summary>
    Public Function Get_Query(ByVal insertSQL As String, ByVal _connection As OleDbConnection) As List(Of String)
        Try
            Dim _ReturnValue As New List(Of String)
            Dim myCMD As New OleDbCommand(insertSQL)
            _ReturnValue = New List(Of String)
            myCMD.Connection = _connection
            _connection.Open()
            Dim myReader As OleDbDataReader = myCMD.ExecuteReader
            Do While myReader.Read
                _ReturnValue.Add(myReader(0).ToString)
            Loop
            myReader.Close()
            _connection.Close()

            Return _ReturnValue
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Same as Get_Query, over an ODBC connection.
    ''' </summary>
    Public Function Get_Query_ODBC(ByVal insertSQL As String, ByVal _connection As OdbcConnection) As List(Of String)
        Try
            Dim _ReturnValue As New List(Of String)
            Dim myCMD As New OdbcCommand(insertSQL)
            _ReturnValue = New List(Of String)
            myCMD.Connection = _connection
            _connection.Open()
            Dim myReader As OdbcDataReader = myCMD.ExecuteReader
            Do While myReader.Read
                _ReturnValue.Add(myReader(0).ToString)
            Loop
            myReader.Close()
            _connection.Close()

            Return _ReturnValue
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Each box's Tag holds the rows still compatible with the choices above it, and column k-1
    ''' holds the values for box k. With rows {A,X},{A,Y},{B,Z} and box 001 set to "a", the filter
    ''' keeps the first two rows (case-insensitive match). X and Y fill box 002, and those two rows
    ''' become its Tag.
    ''' </summary>
    Public Sub ComboChangedExcel(ByVal oControlChange As Control, ByVal oLabelChange As Label)
        Dim indexCb As Integer
        Dim _Format As String
        Dim _Controls As List(Of Control) = GetControls({oControlChange.Parent})
        Dim oControlSearch As Control
        Dim ouclist As ucList
        Dim ocbValueSearch As ComboBox

        indexCb = Val(Strings.Right(oControlChange.Name, 3))

        ' Nothing follows when the changed box is the last one.
        If indexCb < intComboMax Then
            For iClear As Integer = indexCb + 1 To intComboMax
                _Format = Format(iClear, "00#")
                oControlSearch = GetControlByName("swfcbValue" & _Format, _Controls)
                If oControlSearch.GetType.Name.ToLower = "combobox" Then
                    ouclist = Nothing
                    ocbValueSearch = DirectCast(oControlSearch, ComboBox)
                    ocbValueSearch.Items.Clear()
                    ocbValueSearch.Text = ""
                Else
                    ocbValueSearch = Nothing
                    ouclist = oControlSearch
                    ouclist.swflbItems.Items.Clear()
                End If
            Next

            ' After this loop ocbValueSearch refers to the changed box itself when it is a
            ' ComboBox. When it is a ucList, ocbValueSearch is Nothing and the filtering below is
            ' skipped.
            For iSearch As Integer = 1 To indexCb
                _Format = "swfcbValue" & Format(iSearch, "00#")
                oControlSearch = GetControlByName(_Format, _Controls)

                If oControlSearch.GetType.Name.ToLower = "combobox" Then
                    ouclist = Nothing
                    ocbValueSearch = DirectCast(oControlSearch, ComboBox)
                Else
                    ocbValueSearch = Nothing
                    ouclist = oControlSearch
                End If
            Next

            Dim Xcontent As New List(Of List(Of String))
            ' The Tag is read as the row table; when it is Nothing, nothing further happens.
            Xcontent = oControlChange.Tag
            Dim Xresult As List(Of List(Of String))
            If Xcontent IsNot Nothing AndAlso ocbValueSearch IsNot Nothing Then
                ' Each kept row needs at least indexCb+1 columns, because column indexCb is read
                ' next.
                Xresult = Xcontent.FindAll(Function(m1) m1(indexCb - 1).ToString.ToLower = ocbValueSearch.Text.ToLower)
                'Get all the possillities for the next Combo
                Dim oPossibilities As New List(Of String)
                For Each StlsChild As List(Of String) In Xresult
                    ' Keeps distinct values, compared case-insensitively, in order of first
                    ' appearance and with the first spelling.
                    If oPossibilities.Find(Function(m1) m1.ToLower = StlsChild(indexCb).ToLower) Is Nothing Then
                        oPossibilities.Add(StlsChild(indexCb))
                    End If
                Next StlsChild

                indexCb = indexCb + 1
                _Format = Format(indexCb, "00#")
                oControlSearch = GetControlByName("swfcbValue" & _Format, _Controls)
                Dim oControlSearchLabel = GetControlByName("swflVar" & _Format, _Controls)
                If oControlSearch IsNot Nothing Then

                    If oControlSearch.GetType.Name.ToLower = "combobox" Then
                        ouclist = Nothing
                        ocbValueSearch = DirectCast(oControlSearch, ComboBox)
                        ocbValueSearch.Items.Clear()
                        ocbValueSearch.Text = ""
                    Else
                        ocbValueSearch = Nothing
                        ouclist = oControlSearch
                        ouclist.swflbItems.Items.Clear()
                    End If

                    If oPossibilities IsNot Nothing Then
                        For Each SR As String In oPossibilities
                            If ocbValueSearch IsNot Nothing Then
                                ocbValueSearch.Items.Add(SR)
                            ElseIf ouclist IsNot Nothing Then
                                ouclist.swflbItems.Items.Add(SR)
                            End If
                        Next

                        If ocbValueSearch IsNot Nothing Then
                            ' Passes the filtered rows on, so the next box filters only within
                            ' them.
                            ocbValueSearch.Tag = Xresult
                            ' A single value is selected and the cascade continues, hiding box and
                            ' label when the label's Tag converts to True.
                            If ocbValueSearch.Items.Count = 1 Then
                                If Convert.ToBoolean(oControlSearchLabel.Tag) Then
                                    oControlSearchLabel.Visible = False
                                    ocbValueSearch.Visible = False
                                End If
                                ocbValueSearch.SelectedItem = ocbValueSearch.Items(0)
                                ComboChangedExcel(ocbValueSearch, oControlSearchLabel)
                            Else
                                ' Only enabled boxes are made visible again.
                                If ocbValueSearch.Enabled = True Then
                                    oControlSearchLabel.Visible = True
                                    ocbValueSearch.Visible = True
                                End If
                            End If

                            '************************ADD AUTOCOMPLETE*******************
                            Dim _variableSource As New AutoCompleteStringCollection()
                            _variableSource.AddRange(oPossibilities.ToArray())

                            ' Offers the same values as suggestions. SuggestAppend is set only
                            ' when the box accepts typed text, which a DropDownList box does not.
                            ocbValueSearch.AutoCompleteSource = AutoCompleteSource.CustomSource
                            ocbValueSearch.AutoCompleteCustomSource = _variableSource
                            If ocbValueSearch.DropDownStyle <> ComboBoxStyle.DropDownList Then
                                ocbValueSearch.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                            End If
                            '************************END ADD AUTOCOMPLETE**************
                        Else

                        End If
                        oPossibilities.Clear()
                    End If

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Walks the tree from the root, using the text of boxes 1..indexCb as node keys. With box 001
    ''' "A" and box 002 "B" it takes Nodes("A"), then that node's Nodes("B"), and lists the children
    ''' of B in box 003. Returns the number of children added, or 0 on any exception.
    ''' </summary>
    Public Function ComboChanged(ByVal iMaxLevel As Integer, ByVal oTreeView As TreeView, ByVal ocomboBox As ComboBox, ByVal oLabelChange As Label) As Integer
        Try
            ' Array indexed 1..iMaxLevel; slot 0 is unused. An indexCb above iMaxLevel raises an
            ' error, which ends in the 0 return.
            Dim oNode(iMaxLevel) As TreeNode
            Dim iNb As Integer

            iNb = 0
            Dim _Controls As List(Of Control) = GetControls({ocomboBox.Parent})
            Dim indexCb As Integer = Val(Strings.Right(ocomboBox.Name, 3))

            Dim _Format As String
            Dim oControlSearch As Control
            Dim ouclist As ucList
            Dim ocbValueSearch As ComboBox

            ' The next box is cleared here as well, so the additions below start from an empty
            ' list.
            For iClear As Integer = indexCb + 1 To iMaxLevel
                _Format = Format(iClear, "00#")
                oControlSearch = GetControlByName("swfcbValue" & _Format, _Controls)
                If oControlSearch.GetType.Name.ToLower = "combobox" Then
                    ouclist = Nothing
                    ocbValueSearch = DirectCast(oControlSearch, ComboBox)
                    ocbValueSearch.Items.Clear()
                    ocbValueSearch.Text = ""
                Else
                    ocbValueSearch = Nothing
                    ouclist = oControlSearch
                    ouclist.swflbItems.Items.Clear()
                End If
            Next

            For iSearch As Integer = 1 To indexCb
                _Format = Format(iSearch, "00#")
                oControlSearch = GetControlByName("swfcbValue" & _Format, _Controls)
                If oControlSearch.GetType.Name.ToLower = "combobox" Then
                    If iSearch = 1 Then
                        ' Nodes.Item(key) matches on the node's Name key and returns Nothing when
                        ' no node matches. The next level's lookup then fails and the function
                        ' returns 0.
                        oNode(iSearch) = oTreeView.Nodes.Item(oControlSearch.Text)
                    Else
                        oNode(iSearch) = oNode(iSearch - 1).Nodes.Item(oControlSearch.Text)
                    End If
                End If
            Next

            _Format = Format(indexCb + 1, "00#")
            Dim oControlSearchNext As Control
            oControlSearchNext = GetControlByName("swfcbValue" & _Format, _Controls)
            Dim oControlSearchNextLabel = GetControlByName("swflVar" & _Format, _Controls)

            If oControlSearchNext IsNot Nothing Then
                If oControlSearchNext.GetType.Name.ToLower = "combobox" Then
                    ocbValueSearch = oControlSearchNext
                    ouclist = Nothing
                Else
                    ouclist = oControlSearchNext
                    ocbValueSearch = Nothing
                End If
                Dim _oPossibilities As New List(Of String)
                ' With no node, the next box stays empty and iNb stays 0.
                If oNode(indexCb) IsNot Nothing Then
                    For Each SnNode As TreeNode In oNode(indexCb).Nodes
                        _oPossibilities.Add(SnNode.Text)

                        If ocbValueSearch IsNot Nothing Then
                            ocbValueSearch.Items.Add(SnNode.Text)
                        ElseIf ouclist IsNot Nothing Then
                            ouclist.swflbItems.Items.Add(SnNode.Text)
                        End If
                        iNb = iNb + 1
                    Next
                End If

                If oControlSearchNext.GetType.Name.ToLower = "combobox" Then
                    ' One child: it is selected, hidden when the label's Tag converts to True, and
                    ' the cascade continues. The inner call's count is not added to iNb.
                    If iNb = 1 Then
                        ocbValueSearch.SelectedIndex = 0
                        If Convert.ToBoolean(oControlSearchNextLabel.Tag) Then
                            oControlSearchNextLabel.Visible = False
                            ocbValueSearch.Visible = False
                        End If
                        ComboChanged(iMaxLevel, oTreeView, ocbValueSearch, oControlSearchNextLabel)
                    Else
                        ' Zero or several children: an enabled box is shown and given the children
                        ' as autocomplete suggestions.
                        If ocbValueSearch.Enabled = True Then
                            oControlSearchNextLabel.Visible = True
                            ocbValueSearch.Visible = True
                            '************************ADD AUTOCOMPLETE*******************
                            Dim _variableSource As New AutoCompleteStringCollection()
                            _variableSource.AddRange(_oPossibilities.ToArray())

                            ocbValueSearch.AutoCompleteSource = AutoCompleteSource.CustomSource
                            ocbValueSearch.AutoCompleteCustomSource = _variableSource
                            If ocbValueSearch.DropDownStyle <> ComboBoxStyle.DropDownList Then
                                ocbValueSearch.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                            End If
                            '************************END ADD AUTOCOMPLETE**************
                        End If
                    End If
                End If

            End If

            Return iNb
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Stores the settings. A connection string containing "SQLOLEDB" in any case is passed through
    ''' ConvertSQLOLEDBToMSOLEDBSQL, which is why myPDMStandard is assigned first.
    ''' </summary>
    Public Sub New(ByVal _stQuery As String, ByVal _stConnectSql As String, ByVal _stVar As String, ByVal _intComboMax As Integer, ByVal _oTreeView As TreeView,
                   ByVal _blExcel As Boolean, ByVal _blCSV As Boolean, ByVal _lstExcel As List(Of List(Of String)), ByVal _enTypeQuery As Type_Query, ByVal _enType As Type_DynamiqueList,
                   ByVal _myPDMStandard As myPDMStandard2013.Standard)

        myPDMStandard = _myPDMStandard
        stQuery = _stQuery
        If _stConnectSql.ToUpper.Contains("SQLOLEDB") Then
            stConnectSql = myPDMStandard.mcPdm.ConvertSQLOLEDBToMSOLEDBSQL(_stConnectSql)
        Else
            stConnectSql = _stConnectSql
        End If
        stVar = _stVar
        intComboMax = _intComboMax
        oTreeView = _oTreeView
        blExcel = _blExcel
        lstExcel = _lstExcel
        blCSV = _blCSV
        enTypeQuery = _enTypeQuery
        enType = _enType
    End Sub

    ''' <summary>
    ''' Leaves every field at its default, so stQuery and stConnectSql are Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

End Class

''' <summary>
''' Holds the context of one dynamic list group and runs it through DynamicList_Work.
''' </summary>
Public Class clDynamicList
    Private clFunct As clFunction
    Private edmVault As IEdmVault9
    ''' <summary>
    ''' Command data; only element 0 is read, with mlObjectID1 as the file ID and mlObjectID2 as the
    ''' folder ID.
    ''' </summary>
    Private ppoData As Array
    Private poCmd As EdmCmd

    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' When True, values are written only under the configuration name "".
    ''' </summary>
    Private blOnlyActiveConfig As Boolean
    Private dnGroup As myPDMStandard2013.myPDMtools.TaskConfigData.DynamicListGroup

    ''' <summary>
    ''' Set to True after a confirmed dialog when a folder path was found.
    ''' </summary>
    Public Property RefreshExplorer As Boolean
    Public Property PathFolder As String


    Public Sub New(ByVal _dnGroup As myPDMStandard2013.myPDMtools.TaskConfigData.DynamicListGroup,
                   ByVal _edmVault As IEdmVault9, ByVal _ppoData As Array,
                   ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _blOnlyActiveConfig As Boolean,
                   ByVal _poCmd As EdmCmd)

        myPDMStandard = _myPDMStandard
        edmVault = _edmVault
        ppoData = _ppoData
        blOnlyActiveConfig = _blOnlyActiveConfig
        dnGroup = _dnGroup
        poCmd = _poCmd
    End Sub

    ''' <summary>
    ''' Shows the group's cascading lists over the card of the selected file and, on OK, writes the
    ''' chosen values into the card's variables: in the card's configuration, or in every
    ''' configuration of the file unless only the active one is to be updated.
    ''' </summary>
    Public Function DynamicList_Work(ByVal edmEnum As IEdmEnumeratorVariable5, ByVal lParentWnd As Integer, ByVal blCheckedOutByCardAction As Boolean) As Boolean
        Dim edmFile As IEdmFile5 = Nothing
        If ppoData IsNot Nothing AndAlso ppoData.Length > 0 Then
            Dim oData As EdmCmdData = CType(ppoData.GetValue(0), EdmCmdData)
            ' An ID of 0 means no object. PathFolder then stays unset, and without a file only ""
            ' is written.
            If oData.mlObjectID2 <> 0 Then PathFolder = CType(edmVault.GetObject(EdmObjectType.EdmObject_Folder, oData.mlObjectID2), IEdmFolder5).LocalPath
            If oData.mlObjectID1 <> 0 Then edmFile = CType(edmVault.GetObject(EdmObjectType.EdmObject_File, oData.mlObjectID1), IEdmFile5)
        End If
        myPDMStandard.myCAD_WriteInLog("    -Groupe: " & dnGroup.Name)

        Using frmShow As New swffShow(edmVault, myPDMStandard, dnGroup, edmEnum)
            ' The card of a file that is not checked out keeps no value: the dialog says so.
            frmShow.IsLock = edmFile IsNot Nothing AndAlso Not edmFile.IsLocked AndAlso Not blCheckedOutByCardAction
            Dim result As DialogResult
            ' A non-zero parent window handle is wrapped so the dialog opens over that window.
            If lParentWnd <> 0 Then
                result = frmShow.ShowDialog(New myPDMStandard2013.FolderSelect.WindowWrapper(New IntPtr(lParentWnd)))
            Else
                result = frmShow.ShowDialog()
            End If
            ' On cancel nothing is written and RefreshExplorer keeps its previous value.
            If result <> DialogResult.OK Then Return False

            Dim lstValues As List(Of swffShow.NameValue) = frmShow.GetVarAndValuesControls()
            If lstValues Is Nothing Then Return False
            ' The empty name always comes first. For a file with configurations "Default" and
            ' "Alt", each variable is written under "", "Default" and "Alt".
            Dim lstConfig As New List(Of String) From {""}
            If Not blOnlyActiveConfig AndAlso edmFile IsNot Nothing Then
                Dim cfgs As EdmStrLst5 = edmFile.GetConfigurations()
                Dim pos As IEdmPos5 = cfgs.GetHeadPosition()
                ' Walks the configuration list from GetHeadPosition, with GetNext advancing pos
                ' until it is null.
                While Not pos.IsNull
                    lstConfig.Add(cfgs.GetNext(pos))
                End While
            End If
            For Each nv As swffShow.NameValue In lstValues
                myPDMStandard.myCAD_WriteInLog("    -" & nv.name & " = " & nv.value)
                For Each stConfig As String In lstConfig
                    edmEnum.SetVar(nv.name, stConfig, nv.value, True)
                Next
            Next
        End Using
        ' VB string comparison treats Nothing as "", so a folder that was never resolved gives
        ' False.
        RefreshExplorer = PathFolder <> ""
        Return True
    End Function

End Class

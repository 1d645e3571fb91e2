' Shows a dialog with one labelled combo box for each variable of a dynamic-list group. It fills
' the first combo from the group's source and copies values between the combos and a variable
' enumerator. The source is one of three kinds: a set of OleDb or ODBC queries, a tab-indented
' text file read into a TreeView, or an Excel or CSV file read into the row lists lstExcel and
' lstFirst. On Shown, Work runs first to build the rows and the clFunction object that the combos
' share, and GetVar then copies the current variable values into those controls.
' GetVarAndValuesControls reads the values back as name/value pairs. Controls are matched to
' variables only by their order among controls whose name contains swfcbValue, so that order must
' follow the entry order in dnGroup.Var.
Imports myPDMStandard2013.StandardShared
Imports System.Collections.Generic
Imports System.IO
Imports System.IO.StreamReader
Imports System.Text
Imports myPDMStandard2013.myPDMtools
Imports EPDM.Interop.epdm
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports myPDMStandard2013
Imports System.Data.Odbc

''' <summary>
''' In dnGroup.Var, variables are ';'-separated entries, and each entry has '='-separated fields:
''' name, label, an editable flag (False gives a drop-down list), a disabled flag and a hidden flag.
''' For example, 'Ref=Reference=False=True=False' gives a disabled drop-down list labelled Reference
''' that stays visible.
''' </summary>
Public Class swffShow
    ''' <summary>
    ''' Shared helper used here for translated messages (Traduction2), logging, saved settings and
    ''' vault helpers.
    ''' </summary>
    Private myPDMStandard As Standard
    ''' <summary>
    ''' Created once in Work from the group settings, then shared by the first combo's handler and
    ''' by every EventCombo. GetVar and GetVarAndValuesControls call it, so they must run after
    ''' Work.
    ''' </summary>
    Private clFunct As clFunction
    ''' <summary>
    ''' Holds one entry per Excel or CSV row, each a list of cell texts. ReadExcelFile and
    ''' ReadCsvFile append to it, and Work hands it to clFunction and stores it in the first combo's
    ''' Tag.
    ''' </summary>
    Private lstExcel As New List(Of List(Of String))
    ''' <summary>
    ''' Holds the first cell of each row, appended alongside lstExcel. Work fills the first combo
    ''' with its distinct values, ignoring case.
    ''' </summary>
    Private lstFirst As New List(Of String)
    Private dnGroup As TaskConfigData.DynamicListGroup
    Private edmVault As IEdmVault5
    Private edmEnum As IEdmEnumeratorVariable5
    ''' <summary>
    ''' Set by the close button. The read loops and Work test it so they can stop early.
    ''' </summary>
    Private blClose As Boolean
    ''' <summary>
    ''' Set at the end of Shown, so swfpParent_SizeChanged does nothing while the form is still
    ''' being built.
    ''' </summary>
    Private blLoadForm As Boolean
    ''' <summary>
    ''' The check list created for the last variable, kept so that its height can follow the panel.
    ''' </summary>
    Private OList As ucList


    ''' <summary>
    ''' When True, Shown shows the check-in labels and makes swflCheckIn blink.
    ''' </summary>
    Public Property IsLock As Boolean
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Only stores the vault, the shared helper, the group definition and the variable enumerator.
    ''' Nothing is read until Shown calls Work and then GetVar.
    ''' </summary>
    Public Sub New(_edmVault As IEdmVault5, _myPDMStandard As Standard, _dnGroup As TaskConfigData.DynamicListGroup, _edmEnum As IEdmEnumeratorVariable5)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        edmVault = _edmVault
        dnGroup = _dnGroup
        myPDMStandard = _myPDMStandard
        edmEnum = _edmEnum
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the current value of each group variable from edmEnum into the matching control. Does
    ''' nothing when no enumerator was given.
    ''' </summary>
    Public Sub GetVar()
        If Not edmEnum Is Nothing Then
            Dim i As Integer = 0
            Dim sValue As String = Nothing
            Dim CbText As ComboBox
            Dim ListCtrl As ucList
            ' Field 0 of each entry, the text before the first '=', is the variable name passed to
            ' edmEnum.
            Dim TabSepLib As String() = dnGroup.Var.Split(";")
            Try
                Dim lstVal As New List(Of String)
                For i = 0 To TabSepLib.Length - 1
                    ' All values are read, one per entry in entry order and with an empty
                    ' configuration name, before any control is touched.
                    edmEnum.GetVar(TabSepLib(i).Split("=")(0), "", sValue)
                    lstVal.Add(sValue)
                Next

                i = 0
                ' Keeps only the controls whose name contains swfcbValue. The i-th of them
                ' receives the i-th value, so control order must match entry order.
                Dim controls As List(Of Control) = clFunct.GetControls({swfcbValue001.Parent})
                Dim lstcb As New List(Of Control)
                For Each ctrl As Control In controls
                    If ctrl.Name.Contains("swfcbValue") Then
                        lstcb.Add(ctrl)
                    End If
                Next
                For Each ctrl As Control In lstcb
                    ' The last variable may be a ucList instead of a combo, so the type is tested
                    ' by name and the other branch casts to ucList.
                    If ctrl.GetType.Name.ToLower = "combobox" Then
                        CbText = ctrl
                        If i <= lstVal.Count - 1 Then
                            If Not lstVal(i) = Nothing Then
                                ' Contains is case-sensitive, so the loop below repeats the test
                                ' ignoring case. For example, with an item 'Steel', the value
                                ' 'steel' adds no item but still becomes the combo text.
                                If Not CbText.Items.Contains(lstVal(i)) Then
                                    Dim blAdd As Boolean = False
                                    For Each sValues As String In CbText.Items
                                        If sValues.ToLower = lstVal(i).ToLower Then blAdd = True
                                    Next
                                    If blAdd = False Then CbText.Items.Add(lstVal(i))
                                End If
                                CbText.Text = lstVal(i)
                            End If
                        End If
                        CbText = Nothing
                    Else
                        ListCtrl = ctrl
                        If i <= lstVal.Count - 1 Then
                            If Not lstVal(i) = Nothing Then
                                ' A list value holds several items joined by SeparatorLastMenu.
                                ' Each non-empty part checks the existing item with the same text,
                                ' ignoring case, or else is added as a new checked item.
                                Dim sp As String() = lstVal(i).Split(dnGroup.SeparatorLastMenu)
                                For Each stItem As String In sp
                                    If Not stItem = "" Then
                                        Dim blAdd As Boolean = False
                                        For Each item As ListViewItem In ListCtrl.swflbItems.Items
                                            If item.Text.ToLower = stItem.ToLower Then
                                                item.Checked = True
                                                blAdd = True
                                                Exit For
                                            End If
                                        Next
                                        If blAdd = False Then ListCtrl.swflbItems.Items.Add(stItem).Checked = True
                                    End If
                                Next
                            End If
                        End If
                        ListCtrl = Nothing
                    End If
                    ' The index advances for every control, even when its value is missing or
                    ' empty, so controls and values stay aligned.
                    i += 1
                Next
            Catch ex As Exception
                ' Errors are shown and logged. Controls filled before the error keep their new
                ' values.
                MsgBox(Err.Description)
                myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'GetVar' ***")
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the rows for the group and fills the first combo. Returns False after a message when
    ''' the source cannot be found, cannot be read or has no levels. i holds the level count: the
    ''' number of queries for OleDB, the deepest tab depth plus one for text, or the first row's
    ''' column count for Excel and CSV.
    ''' </summary>
    Public Function Work() As Boolean
        Dim i As Integer = 0
        Dim j As Integer = 0
        ' Vertical step in pixels used to place the list control below the first combo, one step
        ' per row.
        Dim iNbStep As Integer = 40
        Dim NewLine As ucList
        Dim TabSepLib As String() = dnGroup.Var.Split(";")
        Dim TreeV As TreeView
        Dim blExcel As Boolean = False
        Dim blCSV As Boolean = False
        Dim lstOleDB As List(Of String)
        Dim File As IEdmFile5
        Try
            ' Removes the rows created by an earlier run before new ones are added.
            ClearCombo()
            swflWordingShow.Text = dnGroup.Wording
            Me.Refresh()
            If dnGroup.Type = Type_DynamiqueList.base_OleDB Then
                ' Each ';'-separated query counts as one level.
                i = GetLevelMax_OleDB(dnGroup.QueryOledb)
                TreeV = Nothing
                myPDMStandard.myCAD_WriteInLog("    -Groupe de type: OleDB")
                myPDMStandard.myCAD_WriteInLog("    -Analyse du nombre de niveau = " & i)
            Else
                swflInfo.Visible = True
                swflInfo.Text = myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg035")
                Dim _path As String = dnGroup.PathName
                myPDMStandard.myCAD_WriteInLog("File: " & _path)
                '------------- Check path
                Dim blLocal As Boolean = False
                ' A UNC path is read directly from the network and marked local, so SetMenuByTab
                ' will not prefix it with the vault root.
                If dnGroup.PathName.ToLower.StartsWith("\\") Then
                    If System.IO.File.Exists(dnGroup.PathName) Then
                        blLocal = True
                        _path = dnGroup.PathName
                    Else
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg028") & dnGroup.PathName, "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg028") & dnGroup.PathName)
                        Return False
                    End If
                ElseIf dnGroup.PathName.Chars(0) = "\" Or dnGroup.PathName.ToLower.StartsWith(edmVault.RootFolderPath.ToLower) Then
                    If dnGroup.PathName.Chars(0) = "\" Then
                        _path = edmVault.RootFolderPath & dnGroup.PathName
                    End If
                    File = Nothing
                    Try
                        File = edmVault.GetFileFromPath(_path)
                    Catch ex As COMException
                        ' One specific COM error code gets message msg056 and any other gets
                        ' msg057. Both end Work with False.
                        Select Case ex.ErrorCode
                            Case &H80040203
                                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg056") & _path, "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg056"))
                                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                            Case Else
                                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg057") & _path, "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'Work' GetFileFromPath ***")
                                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                        End Select
                        Return False
                    End Try

                    If File Is Nothing Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg028") & _path, "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg028") & _path)
                        Return False
                    End If
                    ' The latest version is fetched into the local cache with references, unless
                    ' the file is checked out on this computer. This leaves a local working copy
                    ' untouched.
                    If Not File.IsLocked Then
                        File.GetFileCopy(0, , , EdmGetFlag.EdmGet_Refs)
                    ElseIf File.LockedOnComputer <> My.Computer.Name Then
                        File.GetFileCopy(0, , , EdmGetFlag.EdmGet_Refs)
                    End If
                    ' The local copy must exist on disk after the fetch, because the readers below
                    ' open it by path.
                    If Not System.IO.File.Exists(_path) Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg028") & _path, "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg028") & _path)
                        Return False
                    End If
                Else
                    ' Any other path is treated as a plain file outside the vault.
                    If System.IO.File.Exists(dnGroup.PathName) Then
                        blLocal = True
                        _path = dnGroup.PathName
                    Else
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg028") & dnGroup.PathName, "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg028") & dnGroup.PathName)
                        Return False
                    End If
                End If
                '-------------------------------
                Select Case System.IO.Path.GetExtension(dnGroup.PathName).ToLower
                    ' For a text file, the level count is the deepest tab depth plus one; for
                    ' example, a deepest line with two leading tabs gives 3 levels. j receives the
                    ' level count from SetMenuByTab, but the loop below reuses j as its counter.
                    Case ".txt"
                        i = GetLevelMax_Text(_path) + 1
                        TreeV = SetMenuByTab(_path, j, Nothing, blLocal)
                    Case ".xls", ".xlsx", ".xl", ".xlsm", ".xlsb", ".xlam", ".xltx", ".xltm", ".xla", ".xlt", ".xlm", ".xlw"
                        ' The form is brought to full opacity and repainted so that the progress
                        ' bar can be seen during the long Excel read.
                        Me.Opacity = 100R
                        Application.DoEvents()
                        i = ReadExcelFile(_path)

                        ' No rows means that Excel could not be started or the read failed.
                        If lstExcel.Count = 0 Then Return False
                        blExcel = True

                    Case ".csv"
                        i = ReadCsvFile(_path, dnGroup.CSVSeparator)
                        If lstExcel.Count = 0 Then Return False
                        blCSV = True
                End Select

                ' An extension not listed above leaves i at 0, and Work ends here.
                If i < 1 Then Return False
                myPDMStandard.myCAD_WriteInLog("    -Groupe de type: Texte")
                myPDMStandard.myCAD_WriteInLog("    -Analyse du nombre de niveau = " & i)
            End If

            If clFunct Is Nothing Then
                ' Built only on the first run. Later runs keep the first object with the settings
                ' it was created with.
                clFunct = New clFunction(dnGroup.QueryOledb, dnGroup.PathName, dnGroup.Var, TabSepLib.Count, CType(TreeV, TreeView), blExcel, blCSV, lstExcel, dnGroup.TypeQuery, dnGroup.Type, myPDMStandard)
            End If
            ' If the close button was pressed during the read, building stops here.
            If blClose = True Then Return False
            swflInfo.Text = myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg034")
            Me.Refresh()
            Application.DoEvents()

            Dim blLastMenuIsList As Boolean = False
            ' Field 4, the hidden flag, is kept in the label's Tag. It is read only when the entry
            ' has exactly five fields; otherwise the flag is False.
            If TabSepLib(0).Split("=").Count = 5 Then
                swflVar001.Tag = Convert.ToBoolean(TabSepLib(0).Split("=")(4))
            Else
                swflVar001.Tag = Convert.ToBoolean("False")
            End If


            If i >= 1 Then
                ' Adds one row per remaining variable, naming its controls with a three-digit
                ' suffix. For example, j = 2 gives swflVar002 and swfcbValue002 in table row 1,
                ' set up from entry 1, since '002' - 1 converts to 1.
                For j = 2 To TabSepLib.Count
                    Dim NumString As String = Format(j, "00#")

                    swfTLP001.RowStyles.Add(New RowStyle(SizeType.AutoSize))
                    swfTLP001.RowCount += 1

                    Dim NewLabel As New Label
                    NewLabel.Name = "swflVar" & NumString
                    NewLabel.Anchor = AnchorStyles.Left
                    NewLabel.AutoSize = True
                    If TabSepLib(NumString - 1).Split("=").Count = 5 Then
                        NewLabel.Tag = Convert.ToBoolean(TabSepLib(NumString - 1).Split("=")(4))
                    Else
                        NewLabel.Tag = Convert.ToBoolean("False")
                    End If
                    swfTLP001.Controls.Add(NewLabel, 0, j - 1)

                    Dim NewCb As New ComboBox
                    NewCb.Name = "swfcbValue" & NumString
                    NewCb.Anchor = AnchorStyles.Left Or AnchorStyles.Right
                    swfTLP001.Controls.Add(NewCb, 1, j - 1)
                    ' A hidden variable keeps its row and combo, so values still flow through the
                    ' chain of combos while nothing is shown.
                    If CBool(NewLabel.Tag) = True Then
                        NewLabel.Visible = False
                        NewCb.Visible = False
                    End If

                    ' The label text is field 1 when it is present and non-empty, otherwise the
                    ' variable name.
                    If j - 1 <= TabSepLib.Count - 1 Then
                        If TabSepLib(NumString - 1).Split("=").Count = 1 Then
                            NewLabel.Text = TabSepLib(NumString - 1).Split("=")(0)
                        Else
                            If Not TabSepLib(NumString - 1).Split("=")(1) = "" Then
                                NewLabel.Text = TabSepLib(NumString - 1).Split("=")(1)
                            Else
                                NewLabel.Text = TabSepLib(NumString - 1).Split("=")(0)
                            End If
                        End If
                    End If

                    ' The last variable becomes a check list, in the table in place of its combo, so
                    ' that the cascade fills it and its checked items are read back.
                    If dnGroup.LastMenuIsList = True AndAlso j = TabSepLib.Count Then
                        blLastMenuIsList = True
                        NewLine = New ucList(myPDMStandard)
                        NewLine.Visible = False
                        NewLine.Name = "swfcbValue" & NumString
                        swfTLP001.Controls.Remove(NewCb)
                        swfTLP001.Controls.Add(NewLine, 1, j - 1)
                        ' The list takes the first combo's position shifted down one step per row.
                        ' Its minimum height of 150 matches the extra 150 pixels added to the form
                        ' height below.
                        NewLine.Top = swfcbValue001.Top + (iNbStep * (j - 1))
                        NewLine.Left = swfcbValue001.Left
                        NewLine.Width = swfcbValue001.Width
                        NewLine.Anchor = swfcbValue001.Anchor
                        NewLine.Visible = True
                        NewLine.MinimumSize = New Point(0, 150)
                        If j - 1 <= TabSepLib.Count - 1 Then
                            ' Field 3 set to True disables the list. It is read only when the
                            ' entry has more than three fields.
                            If TabSepLib(NumString - 1).Split("=").Count > 3 Then
                                If TabSepLib(NumString - 1).Split("=")(3) = True Then NewLine.Enabled = False
                            End If
                        End If

                    Else
                        If j - 1 <= TabSepLib.Count - 1 Then
                            If TabSepLib(NumString - 1).Split("=").Count > 3 Then
                                ' Field 2 set to False forces a drop-down list, so only listed
                                ' values can be picked, and field 3 set to True disables the
                                ' combo. Both are read only when the entry has more than three
                                ' fields.
                                If TabSepLib(NumString - 1).Split("=")(2) = False Then NewCb.DropDownStyle = ComboBoxStyle.DropDownList
                                If TabSepLib(NumString - 1).Split("=")(3) = True Then NewCb.Enabled = False
                            End If
                        End If
                        ' Links the new combo and its label to the shared clFunction object. The
                        ' list control gets no such link.
                        Dim ev As EventCombo = New EventCombo(NewCb, clFunct, NewLabel)
                        ev.swEventsCombo = NewCb

                    End If
                Next
            End If
            If dnGroup.Type = Type_DynamiqueList.base_OleDB Then
                ' Only the first query runs here, to fill the first combo. The other queries go to
                ' clFunction through QueryOledb.
                Dim TabSepQuery As String() = dnGroup.QueryOledb.Split(";")

                If TabSepLib(0).Split("=").Count > 3 Then
                    If TabSepLib(0).Split("=")(2) = False Then swfcbValue001.DropDownStyle = ComboBoxStyle.DropDownList
                    If TabSepLib(0).Split("=")(3) = True Then swfcbValue001.Enabled = False
                End If

                If TabSepLib(0).Split("=").Count = 1 Then
                    swflVar001.Text = TabSepLib(0).Split("=")(0)
                Else
                    If Not TabSepLib(0).Split("=")(1) = "" Then
                        swflVar001.Text = TabSepLib(0).Split("=")(1)
                    Else
                        swflVar001.Text = TabSepLib(0).Split("=")(0)
                    End If
                End If

                Try
                    Select Case dnGroup.TypeQuery
                        Case Type_Query.Database_Connexion

                            Dim stDnGrPathName As String = String.Empty
                            'Control Provider
                            If dnGroup.PathName.ToUpper.Contains("SQLOLEDB") Then
                                ' A connection string naming SQLOLEDB is converted by
                                ' ConvertSQLOLEDBToMSOLEDBSQL before use.
                                stDnGrPathName = myPDMStandard.mcPdm.ConvertSQLOLEDBToMSOLEDBSQL(dnGroup.PathName)
                            Else
                                stDnGrPathName = dnGroup.PathName
                            End If

                            Using _connectionOLEDB As New System.Data.OleDb.OleDbConnection(stDnGrPathName)
                                ' Get_Query opens and closes the connection itself, and Using
                                ' disposes it afterwards. The same results feed both the items and
                                ' the autocomplete source.
                                lstOleDB = Get_Query(TabSepQuery(0), _connectionOLEDB)
                                Dim lstCacheOLEDB As New List(Of String)
                                For Each Query As String In lstOleDB
                                    swfcbValue001.Items.Add(Query)
                                    lstCacheOLEDB.Add(Query)
                                Next
                                Dim Col As New AutoCompleteStringCollection()
                                Col.AddRange(lstCacheOLEDB.ToArray())
                                swfcbValue001.AutoCompleteSource = AutoCompleteSource.CustomSource
                                swfcbValue001.AutoCompleteCustomSource = Col
                                If Not swfcbValue001.DropDownStyle = ComboBoxStyle.DropDownList Then swfcbValue001.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                                ' A single result is selected at once, which raises the first
                                ' combo's change handler. It is also hidden when the label's
                                ' hidden flag is set.
                                If swfcbValue001.Items.Count = 1 Then
                                    If Convert.ToBoolean(swflVar001.Tag) = True Then
                                        swflVar001.Visible = False
                                        swfcbValue001.Visible = False
                                    End If
                                    swfcbValue001.SelectedItem = swfcbValue001.Items(0)
                                End If
                            End Using
                        Case Type_Query.File_DSN_ODBC
                            ' File DSN: the group path is used directly as the ODBC connection
                            ' string.
                            Using _connectionODBC As New System.Data.Odbc.OdbcConnection(dnGroup.PathName)

                                lstOleDB = Get_Query_ByODBC(TabSepQuery(0), _connectionODBC)
                                Dim lstCacheODBC As New List(Of String)
                                For Each Query As String In lstOleDB
                                    swfcbValue001.Items.Add(Query)
                                    lstCacheODBC.Add(Query)
                                Next
                                Dim ColODBC As New AutoCompleteStringCollection()
                                ColODBC.AddRange(lstCacheODBC.ToArray())
                                swfcbValue001.AutoCompleteSource = AutoCompleteSource.CustomSource
                                swfcbValue001.AutoCompleteCustomSource = ColODBC
                                If Not swfcbValue001.DropDownStyle = ComboBoxStyle.DropDownList Then swfcbValue001.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                                If swfcbValue001.Items.Count = 1 Then
                                    If Convert.ToBoolean(swflVar001.Tag) = True Then
                                        swflVar001.Visible = False
                                        swfcbValue001.Visible = False
                                    End If
                                    swfcbValue001.SelectedItem = swfcbValue001.Items(0)
                                End If
                            End Using
                        Case Type_Query.Connection_System_DSN_ODBC

                            ' System DSN: the connection string is built from the stored DSN name,
                            ' user and password.
                            Using _connectionODBC As New System.Data.Odbc.OdbcConnection("DSN=" & dnGroup.sConnectorODBC & ";Uid=" & dnGroup.sUserODBC & ";Pwd=" & dnGroup.sPassWordODBC & ";")
                                lstOleDB = Get_Query_ByODBC(TabSepQuery(0), _connectionODBC)
                                Dim lstCacheODBC As New List(Of String)
                                For Each Query As String In lstOleDB
                                    swfcbValue001.Items.Add(Query)
                                    lstCacheODBC.Add(Query)
                                Next
                                Dim ColODBC As New AutoCompleteStringCollection()
                                ColODBC.AddRange(lstCacheODBC.ToArray())
                                swfcbValue001.AutoCompleteSource = AutoCompleteSource.CustomSource
                                swfcbValue001.AutoCompleteCustomSource = ColODBC
                                If Not swfcbValue001.DropDownStyle = ComboBoxStyle.DropDownList Then swfcbValue001.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                                If swfcbValue001.Items.Count = 1 Then
                                    If Convert.ToBoolean(swflVar001.Tag) = True Then
                                        swflVar001.Visible = False
                                        swfcbValue001.Visible = False
                                    End If
                                    swfcbValue001.SelectedItem = swfcbValue001.Items(0)
                                End If
                            End Using
                    End Select
                Catch ex As Exception
                    ' Any failure in the query branch logs the error and ends Work with False.
                    Console.WriteLine(ex.Message)
                    MsgBox(Err.Description)
                    myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'Work' ***")
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                    Return False
                End Try

            Else
                If TabSepLib(0).Split("=").Count > 3 Then
                    If TabSepLib(0).Split("=")(2) = False Then swfcbValue001.DropDownStyle = ComboBoxStyle.DropDownList
                    If TabSepLib(0).Split("=")(3) = True Then swfcbValue001.Enabled = False
                End If
                If TabSepLib(0).Split("=").Count = 1 Then
                    swflVar001.Text = TabSepLib(0).Split("=")(0)
                Else
                    If Not TabSepLib(0).Split("=")(1) = "" Then
                        swflVar001.Text = TabSepLib(0).Split("=")(1)
                    Else
                        swflVar001.Text = TabSepLib(0).Split("=")(0)
                    End If
                End If
                If blExcel Or blCSV Then
                    Dim lstOpt As New List(Of String)
                    ' Duplicate first-column values are dropped, ignoring case, and the first
                    ' spelling seen is kept.
                    Dim lstCache As List(Of String) = lstFirst.Distinct(StringComparer.InvariantCultureIgnoreCase).ToList
                    swfcbValue001.Items.AddRange(lstCache.ToArray)
                    ' The whole row table travels in the first combo's Tag.
                    swfcbValue001.Tag = lstExcel
                    Dim Col As New AutoCompleteStringCollection()
                    Col.AddRange(lstCache.ToArray())
                    swfcbValue001.AutoCompleteSource = AutoCompleteSource.CustomSource
                    swfcbValue001.AutoCompleteCustomSource = Col
                    If Not swfcbValue001.DropDownStyle = ComboBoxStyle.DropDownList Then swfcbValue001.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                Else
                    Dim lstOpt As New List(Of String)
                    ' Text source: each top-level node of the tree becomes an item, trimmed of
                    ' spaces.
                    For Each n As TreeNode In TreeV.Nodes
                        swfcbValue001.Items.Add(Trim(n.Text))
                        lstOpt.Add(Trim(n.Text))
                    Next
                    Dim Col As New AutoCompleteStringCollection()
                    Col.AddRange(lstOpt.ToArray())
                    swfcbValue001.AutoCompleteSource = AutoCompleteSource.CustomSource
                    swfcbValue001.AutoCompleteCustomSource = Col
                    If Not swfcbValue001.DropDownStyle = ComboBoxStyle.DropDownList Then swfcbValue001.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                End If

                ' A single item is selected at once, and it is hidden when the hidden flag is set,
                ' as in the query branch.
                If swfcbValue001.Items.Count = 1 Then
                    If Convert.ToBoolean(swflVar001.Tag) = True Then
                        swflVar001.Visible = False
                        swfcbValue001.Visible = False
                    End If
                    swfcbValue001.SelectedItem = swfcbValue001.Items(0)
                End If
            End If
            Dim iHeightSup As Integer = 0
            ' Extra height needed so the scrolling panel shows every row without a scroll bar.
            Dim iHeightSupVSC As Integer = swfpParent.VerticalScroll.Maximum - swfpParent.VerticalScroll.LargeChange


            ' For example, a form 180 pixels high (as set in Load) with no overflow gives 200,
            ' which the test below raises to 220. A check list adds another 150.
            iHeightSup = iHeightSup + Me.Height + iHeightSupVSC + 20
            If blLastMenuIsList = True Then
                iHeightSup = iHeightSup + 150
            End If
            If iHeightSup = 200 Then iHeightSup = 220
            ' The width comes from the saved setting, which defaults to the minimum width. The
            ' form is sized once before capping and once after, so the final height is at most
            ' 800.
            Me.Size = New Point(myPDMStandard.mcmyCAD.GetXMLSetting("DynamicList", "MinimumSizeWith", MinimumSize.Width, "2025"), iHeightSup)
            If blLastMenuIsList = True Then
                If Not NewLine Is Nothing Then OList = NewLine
            End If
            If iHeightSup > 800 Then iHeightSup = 800
            Me.Size = New Point(myPDMStandard.mcmyCAD.GetXMLSetting("DynamicList", "MinimumSizeWith", MinimumSize.Width, "2025"), iHeightSup)

            swflInfo.Text = ""
            swflInfo.Visible = False
            ' A single level needs only the minimum height.
            If i = 1 Then
                Me.Height = MinimumSize.Height
            End If
            Return True
        Catch ex As Exception
            ' Any other failure shows and logs the error and returns False, which makes Shown
            ' close the dialog.
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'Work' ***")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' For example, 'q1;q2;q3' gives 3 levels.
    ''' </summary>
    Public Function GetLevelMax_OleDB(ByVal sQuery As String) As Integer
        Return sQuery.Split(";").Count
    End Function

    ''' <summary>
    ''' Returns the largest number of leading tab characters on any line. For example, the lines
    ''' 'A', tab+'B' and tab+tab+'C' give 2.
    ''' </summary>
    Public Function GetLevelMax_Text(ByVal stPathFile As String) As Integer
        Dim reader As New StreamReader(stPathFile, System.Text.Encoding.UTF8)
        Dim line As String = ""
        Dim maxval As Integer
        Do
            line = reader.ReadLine()
            ' An empty line, including the first or an empty file, stops the scan and returns 0.
            If line = "" Then reader.Close() : Return 0

            ' i grows while the characters are tabs, so maxval records the longest run of leading
            ' tabs.
            For i = 1 To line.Length()
                If Not Mid(line, i, 1) = Chr(9) Then
                    Exit For
                End If
                If i > maxval Then
                    maxval = i
                End If
            Next
            '-----
        Loop Until reader.EndOfStream
        reader.Close()
        reader.Dispose()
        Return maxval
    End Function

    ''' <summary>
    ''' Reads a delimited file into lstExcel and lstFirst. Returns the field count of the first row,
    ''' or -1 when nothing could be read.
    ''' </summary>
    Private Function ReadCsvFile(stPathFile As String, stSeparator As String) As Integer
        Dim Resp As Integer = -1
        Dim reader As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing
        Try
            reader = New Microsoft.VisualBasic.FileIO.TextFieldParser(stPathFile, System.Text.Encoding.Default)
            reader.Delimiters = New String() {stSeparator}
            reader.HasFieldsEnclosedInQuotes = True
            reader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            Me.Opacity = 100R
            swfpProgress.Style = ProgressBarStyle.Marquee
            swfpProgress.Value = 1
            swfpProgress.Visible = True
            Dim Compt As Integer = 0
            Me.Refresh()
            ' The first row is read by its own parser and stored as it is, without padding.
            Dim lstLn As New List(Of String)(reader.ReadFields())
            lstExcel.Add(lstLn)
            lstFirst.Add(RTrim(lstLn(0)))
            reader.Close()
            reader.Dispose()

            ' A second parser starts again from the top. Its first ReadFields only counts the
            ' first row's fields into Resp, so that row is not stored twice.
            Dim reader2 As New Microsoft.VisualBasic.FileIO.TextFieldParser(stPathFile, System.Text.Encoding.Default)
            reader2.Delimiters = New String() {stSeparator}
            reader2.HasFieldsEnclosedInQuotes = True
            reader2.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            Do While Not reader2.EndOfData
                Try
                    If Resp = -1 Then
                        Resp = reader2.ReadFields.Count
                    End If
                    Dim lstLn2 As New List(Of String)(reader2.ReadFields())
                    ' Rows are padded to Resp + 1 fields. For example, with three header fields,
                    ' the row 'a;b' becomes a, b and two empty fields.
                    While lstLn2.Count < Resp + 1
                        lstLn2.Add("")
                    End While
                    lstExcel.Add(lstLn2)
                    lstFirst.Add(RTrim(lstLn2(0)))

                Catch ex As Exception
                    ' A row that fails to parse is logged and skipped, and reading continues.
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                End Try
                Try
                    If blClose = True Then Exit Do
                    ' The UI is pumped once every 501 rows, which keeps the marquee moving and
                    ' lets the close button set blClose.
                    If Compt >= 500 Then
                        Compt = 0
                        swfpProgress.Refresh()
                        Application.DoEvents()
                    Else
                        Compt += 1
                    End If
                Catch ex As Exception

                End Try
            Loop
            reader2.Close()
            reader2.Dispose()
        Catch ex As Exception
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'ReadCsvFile' ***")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        Finally
            If reader IsNot Nothing Then reader.Close()
            swfpProgress.Visible = False
        End Try
        Return Resp
    End Function

    ''' <summary>
    ''' Reads the first worksheet of a workbook through Excel automation into lstExcel and lstFirst.
    ''' Returns its column count, or -1 when Excel cannot be started.
    ''' </summary>
    Private Function ReadExcelFile(stPathFile As String) As Integer
        Dim Resp As Integer = -1
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            myPDMStandard.myCAD_WriteInLog("Read excel file " & stPathFile)

            Try
                xlApp = New Microsoft.Office.Interop.Excel.Application
            Catch ex As Exception
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg030"), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg030"))
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                Return Resp
            End Try

            xlApp.Visible = False
            myPDMStandard.myCAD_WriteInLog("Open excel file ")
            xlApp.Workbooks.Open(stPathFile)
            Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet = xlApp.ActiveWorkbook.Worksheets(1)
            myPDMStandard.myCAD_WriteInLog("Get information excel file ")
            ' Columns are counted on row 1 only, and rows come from the used range. All cells are
            ' fetched in one Value2 call as a 1-based two-dimensional array, from A1 to the column
            ' letter built by GetAlphaFromInteger on the last row.
            Dim CColCount As Integer = ColsCount(xlSheet)
            Dim CRowCount As Integer = xlSheet.UsedRange.Rows.Count
            Dim SupCar As String = myPDMStandard.mcMath.GetAlphaFromInteger(CColCount)
            Dim tabinfo(,) As Object = xlSheet.Range("A1", SupCar & CRowCount).Value2
            Resp = CColCount
            Me.Opacity = 100R
            swfpProgress.Style = ProgressBarStyle.Blocks
            swfpProgress.Maximum = CRowCount + 1
            swfpProgress.Value = 0
            swfpProgress.Visible = True
            For i = 1 To CRowCount
                Application.DoEvents()
                Dim lstLn As New List(Of String)
                For j = 1 To CColCount
                    ' Empty cells become empty strings and other cells are trimmed on the right,
                    ' so every row has exactly CColCount entries.
                    If Not tabinfo(i, j) Is Nothing Then
                        lstLn.Add(RTrim(tabinfo(i, j).ToString))
                    Else
                        lstLn.Add("")
                    End If
                Next
                lstExcel.Add(lstLn)
                lstFirst.Add(RTrim(lstLn(0)))
                swfpProgress.Value = i

                ' Closing the dialog stops the copy after the current row.
                If blClose = True Then Exit For
            Next
            myPDMStandard.myCAD_WriteInLog("Close excel file ")
            ' Excel is closed, quit and released, with any error here ignored, and KillProcess is
            ' then called with 2.
            Try
                xlApp.Workbooks.Close()
                xlSheet = Nothing
                xlApp.Quit()
                Marshal.ReleaseComObject(xlApp)
                xlApp = Nothing
            Catch ex As Exception

            End Try

            myPDMStandard.mcStandard.KillProcess(2)
        Catch ex As Exception
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'ReadExcelFile' ***")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            ' On failure the same cleanup is attempted. Each step is guarded so that one failing
            ' call does not skip the next.
            If xlApp IsNot Nothing Then
                Try
                    xlApp.Workbooks.Close()
                Catch
                End Try
                Try
                    xlApp.Quit()
                    Marshal.ReleaseComObject(xlApp)
                    xlApp = Nothing
                Catch
                End Try
                myPDMStandard.mcStandard.KillProcess(2)
            End If
        Finally
            swfpProgress.Value = 0
            swfpProgress.Visible = False
        End Try
        Return Resp
    End Function

    ''' <summary>
    ''' Scans row WhichRow leftwards from column 256 and returns the first non-empty column found,
    ''' or 0 when the whole row is empty. Columns beyond 256 are never looked at.
    ''' </summary>
    Public Function ColsCount(exWorksheet As Microsoft.Office.Interop.Excel.Worksheet, Optional WhichRow As Integer = 1) As Integer
        Dim ColNum As Integer = 256
        Dim Count As Integer = 0
        Dim sVal As String
        Do
            sVal = exWorksheet.Cells(WhichRow, ColNum).Text
            If sVal = "" Then
                ColNum = ColNum - 1
            Else
                Count = ColNum
                Return Count
            End If
        Loop While ColNum <> 0
        Return Count
    End Function

    ''' <summary>
    ''' Finds the last row of a run in column WhichCol. It jumps forward in steps of 10000 and,
    ''' whenever a cell and the one below it are both empty, steps back and divides the step by ten.
    ''' It stops on a non-empty cell whose next cell is empty. For example, with data in rows 1 to
    ''' 25, steps of 10000, 1000 and 100 fall back to 0, steps of 10 reach 20, and steps of 1 reach
    ''' 25, which is returned.
    ''' </summary>
    Public Function GetRowsCount(exWorksheet As Microsoft.Office.Interop.Excel.Worksheet, Optional WhichCol As Integer = 1) As Integer
        Dim ColNum As Integer = 10000
        Dim sVal2 As String
        Dim sVal As String
        Dim Lin As Integer = 0

        Do
            Lin = Lin + ColNum
            sVal = exWorksheet.Cells(Lin, WhichCol).Text
            sVal2 = exWorksheet.Cells(Lin + 1, WhichCol).Text
            ' An empty row 1 means the column is treated as empty.
            If Lin = 1 AndAlso sVal = "" Then Return 0
            If sVal = "" And sVal2 = "" Then
                Lin = Lin - ColNum
                If ColNum > 1 Then ColNum = CInt(ColNum / 10)
            End If
        Loop While sVal = "" OrElse sVal2 <> ""
        Return Lin
    End Function

    ''' <summary>
    ''' Runs the query on the given connection and returns the first column of each row, trimmed on
    ''' the right. The connection is opened here, so it must arrive closed. Any error shows msg020,
    ''' logs the query and returns an empty list.
    ''' </summary>
    Public Function Get_Query(ByVal insertSQL As String, _connection As System.Data.OleDb.OleDbConnection) As List(Of String)
        Try
            Dim lst As New List(Of String)
            Dim Cmd As New System.Data.OleDb.OleDbCommand(insertSQL)
            Cmd.Connection = _connection
            _connection.Open()
            Dim read As OleDbDataReader = Cmd.ExecuteReader()
            While read.Read
                lst.Add(read.Item(0).ToString.TrimEnd)
            End While
            read.Close()
            _connection.Close()
            Return lst
        Catch ex As Exception
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg020"), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'Get_Query' ***")
            myPDMStandard.myCAD_WriteInLog(insertSQL)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return New List(Of String)
        End Try
    End Function
    ''' <summary>
    ''' Same as Get_Query for ODBC, with message msg045 on error.
    ''' </summary>
    Public Function Get_Query_ByODBC(ByVal insertSQL As String, _connection As System.Data.Odbc.OdbcConnection) As List(Of String)
        Try
            Dim lst As New List(Of String)
            Dim Cmd As New System.Data.Odbc.OdbcCommand(insertSQL)
            Cmd.Connection = _connection
            _connection.Open()
            Dim read As OdbcDataReader = Cmd.ExecuteReader()
            While read.Read
                lst.Add(read.Item(0).ToString.TrimEnd)
            End While
            read.Close()
            _connection.Close()
            Return lst
        Catch ex As Exception
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DynamicList.msg045"), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'Get_Query_ByODBC' ***")
            myPDMStandard.myCAD_WriteInLog(insertSQL)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return New List(Of String)
        End Try
    End Function

    ''' <summary>
    ''' Collects the direct children of swfpParent whose last three characters form a number above
    ''' 1, such as a suffix 002. Names ending in 001 are kept.
    ''' </summary>
    Public Sub ClearCombo()
        Dim Num As Integer = 0
        Dim colAff As New Collection
        For Each ctrl As Control In GetControls({swfpParent})
            Num = Microsoft.VisualBasic.Right(ctrl.Name, 3)
            If IsNumeric(Num) AndAlso Num > 1 Then
                colAff.Add(ctrl)
            End If
        Next

        ' Disposal happens in a second pass because disposing a control removes it from the
        ' parent's collection being enumerated above.
        For Each ctrl As Control In colAff
            ctrl.Dispose()
        Next

    End Sub

    ''' <summary>
    ''' Collects only the direct children of each given parent, not deeper descendants.
    ''' </summary>
    Public Function GetControls(ByVal oParents() As Control) As List(Of Control)
        Dim aCtrl As New List(Of Control)
        For Each oParent As Control In oParents
            For Each oCtrl As Control In oParent.Controls
                aCtrl.Add(oCtrl)
            Next oCtrl
        Next oParent

        Return (aCtrl)
    End Function

    ''' <summary>
    ''' Any change to the first combo, by selection or by typing, starts the chain of combos in
    ''' clFunction. Changes are ignored until Work has created clFunction.
    ''' </summary>
    Private Sub swfcbValue001_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbValue001.SelectedIndexChanged, swfcbValue001.TextChanged
        If Not clFunct Is Nothing Then
            clFunct.StartEventCombo(swfcbValue001, swflVar001)
        End If
    End Sub

    ''' <summary>
    ''' Builds a TreeView from a tab-indented text file, where a line at level k becomes a child of
    ''' the latest line at level k - 1. NbLevel returns the deepest level, and ocomb, when given,
    ''' receives each top-level line. On error the function returns Nothing.
    ''' </summary>
    Public Function SetMenuByTab(ByVal stPathMD As String, ByRef NbLevel As Integer, ocomb As ComboBox, blOutVault As Boolean) As TreeView
        Dim reader As StreamReader = Nothing
        Try
            Dim LevelMax As Integer = 20
            Dim col As New Collection
            Dim TreeV As New TreeView
            ' When the path lacks the vault name, it is treated as vault-relative and prefixed
            ' with the vault root.
            If blOutVault = False Then
                If Not stPathMD.Contains(edmVault.Name) Then stPathMD = edmVault.RootFolderPath & stPathMD
            End If

            ' Read as UTF-8, as GetLevelMax_Text and the group editor read the same file.
            reader = New StreamReader(stPathMD, System.Text.Encoding.UTF8)
            ' Lvl(k) holds the latest node at level k, which is the parent for the next line at
            ' level k + 1. Levels run from 1 to 20.
            Dim Lvl(LevelMax) As TreeNode
            TreeV.Nodes.Clear()
            Dim sLn As String
            NbLevel = 0
            Do
                ' Trim removes spaces only, so the leading tabs stay and decide the level.
                sLn = Trim(reader.ReadLine())
                Dim _Level As Integer = GetLevel(sLn, LevelMax)
                If _Level > NbLevel Then
                    NbLevel = _Level
                End If
                If _Level = 1 Then
                    Lvl(1) = TreeV.Nodes.Add(sLn, sLn)
                    If Not ocomb Is Nothing Then
                        ocomb.Items.Add(sLn)
                    End If
                Else
                    ' Mid from position _Level drops the _Level - 1 leading tabs. For example,
                    ' tab+tab+'C' is level 3 and is stored as 'C' under the latest level-2 node.
                    Lvl(_Level) = Lvl(_Level - 1).Nodes.Add(Mid(sLn, _Level), Mid(sLn, _Level))
                End If
            Loop Until reader.EndOfStream = True
            reader.Close()
            Return TreeV
        Catch ex As Exception
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'SetMenuByTab' ***")
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 for a line without a leading tab, otherwise the number of leading tabs plus one;
    ''' for example, two tabs then text gives 3. More than iMaxLevel leading tabs falls through to
    ''' Nothing, which is 0 for Integer.
    ''' </summary>
    Public Function GetLevel(stValue As String, iMaxLevel As Integer) As Integer
        Try
            If Strings.Left(stValue, 1) <> vbTab Then Return 1
            For i = 1 To iMaxLevel
                If Strings.Left(stValue, i) = StrDup(i, vbTab) Then
                    If Not Mid(stValue, i + 1, 1) = vbTab Then
                        Return i + 1
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'GetLevel' ***")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Name/value pair returned by GetVarAndValuesControls.
    ''' </summary>
    Public Class NameValue
        Property name As String
        Property value As String
    End Class

    ''' <summary>
    ''' Reads every swfcbValue control back in control order, pairing each with the variable name of
    ''' the entry at the same index. Returns Nothing on error.
    ''' </summary>
    Public Function GetVarAndValuesControls() As List(Of NameValue)
        Try
            Dim lstRes As New List(Of NameValue)
            Dim TabSepLib As String() = dnGroup.Var.Split(";")
            Dim controls As List(Of Control) = clFunct.GetControls({swfcbValue001.Parent})
            Dim lstcb As New List(Of Control)
            For Each ctrl As Control In controls
                If ctrl.Name.Contains("swfcbValue") Then
                    lstcb.Add(ctrl)
                End If
            Next
            Dim i As Integer = 0
            For Each ctrl As Control In lstcb
                Dim NameVar As String = TabSepLib(i).Split("=")(0)
                Dim Value As String = ""
                ' A combo gives its text. The list gives its checked items joined with
                ' SeparatorLastMenu; for example, checked A and C with the separator '|' give
                ' 'A|C'.
                If ctrl.GetType.Name.ToLower = "combobox" Then
                    Value = ctrl.Text
                Else
                    Dim ListCtrl As ucList = ctrl
                    For Each item As ListViewItem In ListCtrl.swflbItems.Items
                        If item.Checked Then
                            If Value = "" Then
                                Value = item.Text
                            Else
                                Value = Value & dnGroup.SeparatorLastMenu & item.Text
                            End If
                        End If
                    Next
                End If
                lstRes.Add(New NameValue With {.name = NameVar, .value = Value})
                i = i + 1
            Next
            Return lstRes
        Catch ex As Exception
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("*** Erreur dans la fonction 'GetVarAndValuesControls' ***")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sets blClose before closing, so a read still running in a DoEvents loop stops.
    ''' </summary>
    Private Sub swfbClose_Click(sender As Object, e As EventArgs) Handles swfbClose.Click
        blClose = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each tick toggles the check-in label. After five ticks the timer stops and leaves the label
    ''' visible.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        swflCheckIn.Visible = Not swflCheckIn.Visible
        Timer1.Tag += 1
        If Timer1.Tag = 5 Then
            Timer1.Stop()
            swflCheckIn.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Starts a blink of 500 ms per toggle, about 2.5 seconds in all, using the timer's Tag as the
    ''' tick counter.
    ''' </summary>
    Public Sub FaireClignoter()
        Timer1.Interval = 500
        Timer1.Tag = 0
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Saves the current width, which Work reuses as the dialog width next time.
    ''' </summary>
    Private Sub swffShow_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        myPDMStandard.mcmyCAD.SaveXMLSetting("DynamicList", "MinimumSizeWith", Me.Width, "2025")
    End Sub

    ''' <summary>
    ''' The starting height of 180 is the base of the height computed in Work. The maximum size
    ''' keeps the dialog inside the primary screen, 50 pixels short in height.
    ''' </summary>
    Private Sub swffShow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Size = New Size(MinimumSize.Width, 180)
        Me.MaximumSize = New Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height - 50)
    End Sub

    ''' <summary>
    ''' Inputs stay disabled while Work builds the rows. GetVar must follow Work because it needs
    ''' clFunction and the created controls. The resize handler is called by hand after blLoadForm
    ''' is set, so the list is sized once.
    ''' </summary>
    Private Sub swffShow_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.swflWordingShow.Enabled = False
        Me.TableLayoutPanel1.Enabled = False
        If Work() = False Then Me.Close() : Exit Sub
        Me.Opacity = 100
        GetVar()
        Me.swflWordingShow.Enabled = True
        Me.TableLayoutPanel1.Enabled = True
        If Me.IsLock = True Then
            swflCheckIn.Visible = True
            Me.FaireClignoter()
            swflCheckInInfo.Visible = True
        End If
        Me.CenterToParent()
        blLoadForm = True
        swfpParent_SizeChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Stretches the check list to the bottom of the panel, 10 pixels short. For example, a panel
    ''' 400 pixels high with the list at Y 120 gives a height of 270.
    ''' </summary>
    Private Sub swfpParent_SizeChanged(sender As Object, e As EventArgs) Handles swfpParent.SizeChanged
        If blLoadForm = True Then
            If OList IsNot Nothing Then
                Dim iHeight As Integer = swfpParent.Height - (OList.Location.Y + 10)
                OList.Size = New Point(OList.Width, iHeight)
            End If
        End If

    End Sub
End Class

' A user control that edits the list of PDM reports shown in a tree view and writes it back into a
' configuration string. LoadData must run first: it sets the vault, standard and
' task-configuration fields that every handler uses, and builds the report configuration from the
' task configuration's PDMReport_Options string. It also moves reports still held in the task
' configuration into that report list and fills the tree. Root node 0 carries the RapportMenu tag,
' its level-1 children carry clRapport tags and their level-2 children show query names. The menu,
' toolbar and keyboard handlers edit the tree and its tags. StoreData turns the tree back into the
' saved list and serialized string.
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMReport
Imports myPDMStandard2013
Imports EPDM.Interop.epdm

Imports System.Xml.Serialization
Imports System.Data.OleDb

Public Class ucPDMReport

    Private oConnection As New OleDbConnection()
    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Task configuration passed to LoadData; CheckSQLConnexion reads its SQL user and password,
    ''' and it is handed on to the report editor and result dialogs.
    ''' </summary>
    Private rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData)
    ''' <summary>
    ''' Report configuration rebuilt in LoadData from PDMReport_Options; the tags on the level-1
    ''' tree nodes refer to its clRapport objects, and StoreData serializes it back to a string.
    ''' </summary>
    Private PDMReport_rtcmTaskConfigMng As PDMReportConfigurationManagement(Of PDMReportConfigData)

    ''' <summary>
    ''' Clone made at Copy time; Paste adds its children under the target node and then resets it to
    ''' Nothing, so each copy can be pasted only once.
    ''' </summary>
    Private CopyTreeView As TreeNode                            ' TreeNode pour copier

    ''' <summary>
    ''' Created in LoadData; its DcQuery lookup turns a query's Name into the text shown on that
    ''' query's tree node.
    ''' </summary>
    Private SharedData As clShared

    ' Déclaration d'un objet edmVault5, gère le coffre
    Private Shared edmVault As EPDM.Interop.epdm.EdmVault5

    ''' <summary>
    ''' Raised by the add-report handler when CheckSQLConnexion returns False, instead of opening
    ''' the editor.
    ''' </summary>
    Public Event activeTabSQL()

    Public Enum enmTypeDates As Integer
        Manual = 0
        Auto = 1
    End Enum

    ''' <summary>
    ''' Tag values for root tree nodes; every handler here acts only in the RapportMenu branch, and
    ''' the RapportTask branches do nothing.
    ''' </summary>
    Public Enum enmTypeRapport As Integer
        RapportMenu = 0
        RapportTask = 1
    End Enum

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Must run before any handler, since it assigns all the fields they read. It also changes the
    ''' task configuration passed by reference: it may write PDMReport_Options and it empties
    ''' PDMReport_lstRapports.
    ''' </summary>
    Public Sub LoadData(_edmVault As EdmVault5, ByRef r_rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData), _myPDMStandard As myPDMStandard2013.Standard)

        myPDMStandard = _myPDMStandard

        edmVault = _edmVault

        rtcmTaskConfigMng = r_rtcmTaskConfigMng

        SharedData = New clShared(myPDMStandard)

        PDMReport_rtcmTaskConfigMng = New PDMReportConfigurationManagement(Of PDMReportConfigData)
        ' The report settings travel as a serialized string inside the task configuration, and
        ' this call parses that string into typed lists.
        PDMReport_rtcmTaskConfigMng.LoadConfigurationFromConfigString(r_rtcmTaskConfigMng.Configuration.PDMReport_Options)

        Try

            swftsmModify.Text = myPDMStandard.mcmyCAD.Traduction2("ContextMenuPDMReport.swftsmModify.Text")
            swftsmPlay.Text = myPDMStandard.mcmyCAD.Traduction2("ContextMenuPDMReport.swftsmPlay.Text")
            swftsmCopy.Text = myPDMStandard.mcmyCAD.Traduction2("ContextMenuPDMReport.swftsmCopy.Text")
            swftsmPaste.Text = myPDMStandard.mcmyCAD.Traduction2("ContextMenuPDMReport.swftsmPaste.Text")
            swftsmDelete.Text = myPDMStandard.mcmyCAD.Traduction2("ContextMenuPDMReport.swftsmDelete.Text")
            swftsmUp.Text = myPDMStandard.mcmyCAD.Traduction2("ContextMenuPDMReport.swftsmUp.Text")
            swftsmDown.Text = myPDMStandard.mcmyCAD.Traduction2("ContextMenuPDMReport.swftsmDown.Text")

            ' efface le treeview
            swftvRapports.Nodes(0).Nodes.Clear()
            ' Clearing node 0 first means a second LoadData call refills the tree rather than
            ' adding duplicate report nodes.
            swftvRapports.Nodes(0).Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg032")

            '----Model
            If PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstModel Is Nothing OrElse PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstModel.Count = 0 Then
                ' Seed one default model when the list is missing or empty, and serialize straight
                ' back into PDMReport_Options, so the default is in the stored string even if
                ' StoreData never runs.
                If PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstModel Is Nothing Then PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstModel = New List(Of PDMReportConfigData.clPDMReportModels)
                Dim SetModel As New PDMReportConfigData.clPDMReportModels("[Default]", "Default.xlsx", "A;1", False, False)
                PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstModel.Add(SetModel)
                Dim s As String = ""
                PDMReport_rtcmTaskConfigMng.SaveConfigurationToConfigString(s)
                r_rtcmTaskConfigMng.Configuration.PDMReport_Options = s
            End If

            ' The RapportMenu tag on the root is what the fill loop below, StoreData and the
            ' context-menu handlers test before touching its children.
            swftvRapports.Nodes(0).Tag = enmTypeRapport.RapportMenu
            If r_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports IsNot Nothing Then

                ' Each report left in the task configuration's own list is copied field by field
                ' into the report classes and appended unless a report of the same name already
                ' exists. For example, old list {A, B} and new list {B} give {B, A}, and the
                ' existing B is kept unchanged.
                For Each cRapport As TaskConfigData.clRapport In r_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports
                    '--------------------------------------------------------
                    Dim PDMReport_clRapport As New PDMReportConfigData.clRapport
                    PDMReport_clRapport._sName = cRapport.sName
                    PDMReport_clRapport.sModele = cRapport.sModele
                    PDMReport_clRapport.sContextMenu = cRapport.sContextMenu
                    PDMReport_clRapport.lstPermission = cRapport.lstPermission
                    For Each cQuery As TaskConfigData.clQuery In cRapport.lstQuery
                        Dim PDMReport_clQuery As New PDMReportConfigData.clQuery(cQuery.Name, cQuery.lstParam)
                        PDMReport_clRapport.lstQuery.Add(PDMReport_clQuery)
                    Next
                    ' The carried-over CmdID is provisional, because StoreData renumbers every
                    ' report in tree order.
                    PDMReport_clRapport.CmdID = cRapport.CmdID
                    '---------------------------------------------------------
                    If PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports.Find(Function(m As PDMReportConfigData.clRapport) m.sName = PDMReport_clRapport.sName) Is Nothing _
                        Then PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports.Add(PDMReport_clRapport)
                Next
                ' The old list is emptied so the same reports are not converted again; because the
                ' object was passed by reference, the caller sees the emptied list.
                r_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports.Clear()

            End If

            ' Only RapportMenu roots get children: each report becomes a level-1 node with image 1
            ' and its clRapport as tag, and each of its queries becomes a level-2 node with image
            ' 0 and its clQuery as tag.
            For Each AddedNode As TreeNode In swftvRapports.Nodes
                '--Categorie
                Select Case CType(AddedNode.Tag, enmTypeRapport)

                    Case enmTypeRapport.RapportMenu
                        '---Rapport myPDMReport
                        If PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports IsNot Nothing Then
                            For Each oRapport As PDMReportConfigData.clRapport In PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports
                                If oRapport IsNot Nothing Then
                                    Dim NewNode As TreeNode = AddedNode.Nodes.Add(oRapport.sName)
                                    NewNode.SelectedImageIndex = 1
                                    NewNode.ImageIndex = 1
                                    NewNode.Tag = oRapport
                                    For Each oQuery As PDMReportConfigData.clQuery In oRapport.lstQuery
                                        Dim sQueryName As String = String.Empty
                                        ' The query's Name is the key; the display text found for
                                        ' it becomes the node's caption.
                                        SharedData.DcQuery.TryGetValue(oQuery.Name, sQueryName)
                                        Dim NodeQuery As TreeNode = NewNode.Nodes.Add(sQueryName)
                                        NodeQuery.SelectedImageIndex = 0
                                        NodeQuery.ImageIndex = 0
                                        NodeQuery.Tag = oQuery
                                        ' définir par l'user
                                        NodeQuery.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg018-01")
                                    Next
                                End If
                            Next
                        End If
                    Case enmTypeRapport.RapportTask
                End Select

                swftvRapports.ExpandAll()

            Next

            ' With no reports, nothing at level 1 can be deleted, so the Delete button starts
            ' disabled.
            If PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports Is Nothing OrElse PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports.Count = 0 Then
                PDMReport_swftsDelete.Enabled = False
            End If

            swftvRapports.Refresh()

        Catch ex As Exception : MsgBox(ex.Message, vbExclamation)
            ' The error is shown to the user and also logged, and then the method returns
            ' normally; the tree may be only partly filled.
            myPDMStandard.myCAD_WriteInLog("PDMReport: error in 'loadData'", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    'Sauvegarder la commande
    Public Function StoreData(ByRef r_rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData), myPDMStandard As myPDMStandard2013.Standard, ByRef setting As String) As Boolean

        Try

            ' The saved list is rebuilt from the tree on every save, so tree order becomes saved
            ' order and reports removed from the tree are dropped.
            If PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports Is Nothing Then PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports = New List(Of PDMReportConfigData.clRapport)
            PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports.Clear()

            ' Command IDs are renumbered from 80 in tree order on each save: three reports get 80,
            ' 81 and 82, and moving a report up gives it its neighbour's former ID.
            Dim CmdID As Integer = 80
            '-------Boucle sur tout les noeuds------
            For Each AddedNode As TreeNode In swftvRapports.Nodes

                '--Categorie
                Select Case CType(AddedNode.Tag, enmTypeRapport)

                    Case enmTypeRapport.RapportMenu
                        '-------------------------------------------Rapport myPDMReport

                        For Each oRapport In AddedNode.Nodes
                            ' Only tagged level-1 nodes are saved; a node without a clRapport tag
                            ' is skipped and does not use up an ID.
                            If oRapport.Tag IsNot Nothing Then
                                ' The tag object itself is stored, so changes made through the
                                ' editor and saved into the tag are what get serialized.
                                Dim clRapport As PDMReportConfigData.clRapport = DirectCast(oRapport.Tag, PDMReportConfigData.clRapport)
                                clRapport.CmdID = CmdID
                                PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports.Add(clRapport)
                                CmdID += 1
                            End If
                        Next

                    Case enmTypeRapport.RapportTask
                End Select

            Next

            Dim s As String = ""
            PDMReport_rtcmTaskConfigMng.SaveConfigurationToConfigString(s)

            ' The string is passed out before the SQL check, so the caller receives it even when
            ' the method then returns False.
            setting = s

            ' The SQL check is needed only when at least one report exists; an empty list always
            ' returns True here.
            If PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstRapports.Count > 0 Then
                If Not CheckSQLConnexion(r_rtcmTaskConfigMng) Then Return False
            End If
            Return True

        Catch ex As Exception : MsgBox(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg063") & Environment.NewLine & ex.Message, vbExclamation)
            ' On an exception the result is False, and setting keeps its previous value if the
            ' failure came before it was assigned.
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'storeData'", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns False only when the SQL setup cannot be used and the user answers Yes to the
    ''' warning. This happens when the SQL user is empty or when creating the views and functions
    ''' fails. Answering No returns True, just as a successful setup does.
    ''' </summary>
    Private Function CheckSQLConnexion(r_rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData)) As Boolean

        If r_rtcmTaskConfigMng.Configuration.General_UserSQL = "" Then
            If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg048") & Environment.NewLine & myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg048-1"), "PDMReport", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                Return False
            End If
        Else
            ' On créer la connexion SQL
            If Not myPDMStandard.mcPdm.CreateSQL_ViewAndFunction(r_rtcmTaskConfigMng.Configuration.General_UserSQL, r_rtcmTaskConfigMng.Configuration.General_SQLPassWord, edmVault) Then
                If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg048") & Environment.NewLine & myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg048-1"), "PDMReport", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    Return False
                End If
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Opens the options dialog on the current report configuration and copies its values back only
    ''' when the user confirms with OK.
    ''' </summary>
    Private Sub swftsOptions_Click(sender As Object, e As EventArgs) Handles PDMReport_swftsOptions.Click

        Dim oOptions As New swffOptions_PDMReport(edmVault, PDMReport_rtcmTaskConfigMng, myPDMStandard, False)

        Try
            myPDMStandard.mcmyCAD.TraductionsForm(oOptions, oOptions)

            If oOptions.ShowDialog = DialogResult.OK Then

                If PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview Is Nothing Then PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview = New List(Of String)
                PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview.Clear()

                ' Preview columns are stored in on-screen order. The list is first filled with one
                ' blank per column, then each column's text replaces the slot at its DisplayIndex.
                ' For example, columns A, B and C with display indexes 2, 0 and 1 give ["", "",
                ' "A"], then ["B", "", "A"], then ["B", "C", "A"].
                For Each col As ColumnHeader In oOptions.swflvColumnsResult.Columns
                    PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview.Add("")
                Next
                For Each col As ColumnHeader In oOptions.swflvColumnsResult.Columns
                    PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview.RemoveAt(col.DisplayIndex)
                    PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview.Insert(col.DisplayIndex, col.Text)
                Next

                ' The CSV separator is taken from the dialog text box exactly as typed.
                PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_SeparatorCSV = oOptions.TextBox1.Text
                PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_ExportColCSV = oOptions.swfcbExportColCSV.Checked

            End If

        Catch ex As Exception : MsgBox(ex.Message, vbExclamation)

            myPDMStandard.myCAD_WriteInLog("PDMReport: error in 'swftsOptions_Click'", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)

        Finally
            ' Finally disposes the dialog whether it was confirmed, cancelled or failed.
            oOptions.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' The SQL check comes first, so a refused check raises activeTabSQL and no editor opens.
    ''' </summary>
    Private Sub swftsAddRapport_Click(sender As Object, e As EventArgs) Handles PDMReport_swftsAddRapport.Click

        If Not CheckSQLConnexion(rtcmTaskConfigMng) Then
            RaiseEvent activeTabSQL()
            Return
        End If

        ' Passing Nothing as the last argument opens the editor for a new report; the modify
        ' handler passes the existing tag instead.
        Dim oRapport As New swffNewReport(PDMReport_rtcmTaskConfigMng, rtcmTaskConfigMng, edmVault, myPDMStandard, Nothing)

        myPDMStandard.mcmyCAD.TraductionsForm(oRapport, oRapport)
        myPDMStandard.mcmyCAD.TraductionsForm(oRapport.UcAddQuery21, oRapport.UcAddQuery21)

        If oRapport.ShowDialog(Me) = DialogResult.OK Then

            Dim clRap As PDMReportConfigData.clRapport = oRapport.StoreData()

            ' The node is added with a translated placeholder caption, which is replaced at once
            ' by the report name.
            Dim NewNode As TreeNode = swftvRapports.Nodes(0).Nodes.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg020"))
            NewNode.SelectedImageIndex = 1
            NewNode.ImageIndex = 1
            NewNode.Text = clRap.sName
            NewNode.Tag = clRap

            ' The query child nodes here carry no tag. StoreData reads only the report node's tag,
            ' whose lstQuery already holds the queries.
            For Each oQuery As PDMReportConfigData.clQuery In clRap.lstQuery

                Dim sQuery As String = String.Empty
                SharedData.DcQuery.TryGetValue(oQuery.Name, sQuery)
                Dim NodeQuery As TreeNode = NewNode.Nodes.Add(sQuery)
                NodeQuery.SelectedImageIndex = 0
                NodeQuery.ImageIndex = 0
                NodeQuery.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg018-01") 'definir par l'user

            Next
            ' After an add there is at least one report, so deletion is possible again.
            If swftvRapports.Nodes(0).Nodes.Count > 0 Then
                PDMReport_swftsDelete.Enabled = True
            End If

            swftvRapports.ExpandAll()
            swftvRapports.SelectedNode = NewNode

        End If
        ' The editor is disposed whether or not the user confirmed.
        oRapport.Dispose()

    End Sub

    ''' <summary>
    ''' Builds a tooltip that joins the query's parameters with ";". For three known query files,
    ''' one parameter position holds a flag: "0" or "1" becomes a translated message, and any other
    ''' value there is left out. For example, ShowTasks.sql with parameters x, y and 1 gives "x;y;"
    ''' followed by the msg186 text.
    ''' </summary>
    Private Sub AddToolTipTextQuery(clQuery As PDMReportConfigData.clQuery, NodeQuery As TreeNode)

        '-----Tooltip
        If clQuery.lstParam IsNot Nothing AndAlso clQuery.lstParam.Count > 0 Then

            Dim sParam As String = ""

            Dim select_ As String

            ' The flag sits at index 1 for this query, index 4 for QueryDocumentsWasInState.sql
            ' and index 2 for ShowTasks.sql.
            If clQuery.Name = "EPDM_AllOperationsWithDocumentsDetailsForASpecificDateAndUser.sql" Then
                For i As Integer = 0 To clQuery.lstParam.Count - 1
                    If i = 1 Then
                        select_ = clQuery.lstParam(i)
                        If select_ = CStr(0) Then
                            sParam = sParam & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg185") & ";"
                        ElseIf select_ = CStr(1) Then
                            sParam = sParam & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg186") & ";"
                        End If
                    Else
                        sParam = sParam & clQuery.lstParam(i) & ";"
                    End If
                Next

            ElseIf clQuery.Name = "QueryDocumentsWasInState.sql" Then
                For i As Integer = 0 To clQuery.lstParam.Count - 1
                    If i = 4 Then
                        Dim Daily As String = clQuery.lstParam(i)
                        If Daily = CStr(0) Then
                            sParam = sParam & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg185") & ";"
                        ElseIf Daily = CStr(1) Then
                            sParam = sParam & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg186") & ";"
                        End If
                    Else
                        sParam = sParam & clQuery.lstParam(i) & ";"
                    End If
                Next

            ElseIf clQuery.Name = "ShowTasks.sql" Then
                For i As Integer = 0 To clQuery.lstParam.Count - 1
                    If i = 2 Then
                        Dim Daily As String = clQuery.lstParam(i)
                        If Daily = CStr(0) Then
                            sParam = sParam & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg185") & ";"
                        ElseIf Daily = CStr(1) Then
                            sParam = sParam & myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg186") & ";"
                        End If
                    Else
                        sParam = sParam & clQuery.lstParam(i) & ";"
                    End If
                Next
            Else
                ' Any other query lists its parameters as they are, in stored order.
                For Each liste As String In clQuery.lstParam
                    sParam = sParam & liste & ";"
                Next
            End If

            ' Each piece ends with ";", so the last character is dropped to remove the trailing
            ' separator.
            NodeQuery.ToolTipText = sParam.Remove(sParam.Length - 1, 1)
        Else
            ' A query with no parameters shows the fixed msg018 text.
            NodeQuery.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg018")

        End If

    End Sub

    ''' <summary>
    ''' Handles both the toolbar button and the menu item. A level-1 node (a report) is removed, a
    ''' level-2 node has its children cleared, a level-3 node is removed, and the root at level 0 is
    ''' ignored.
    ''' </summary>
    Private Sub PDMReport_swftsDelete_Click(sender As Object, e As EventArgs) Handles PDMReport_swftsDelete.Click, swftsmDelete.Click

        Dim SelectedNode As TreeNode = swftvRapports.SelectedNode

        If SelectedNode IsNot Nothing Then
            Select Case SelectedNode.Level
                Case 1
                    SelectedNode.Remove()
                Case 2
                    SelectedNode.Nodes.Clear()
                Case 3
                    SelectedNode.Remove()
            End Select
        End If

        ' Once no reports remain under the root, the Delete button is disabled.
        If swftvRapports.Nodes(0).Nodes.Count = 0 Then
            PDMReport_swftsDelete.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Starts with every item disabled, then enables items by level under a RapportMenu root. A
    ''' report gets Play, Modify and Delete, and a query gets Play and Modify. Copy, Up and Down
    ''' stay disabled, and Paste keeps its current state.
    ''' </summary>
    Private Sub ContextMenuPDMReport_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuPDMReport.Opening

        swftsmPlay.Enabled = False
        swftsmCopy.Enabled = False
        swftsmDelete.Enabled = False
        swftsmDown.Enabled = False
        swftsmUp.Enabled = False
        swftsmModify.Enabled = False

        Dim selectedNode As TreeNode = swftvRapports.SelectedNode

        If selectedNode.Level = 1 Then
            If selectedNode.Parent.Tag IsNot Nothing Then
                Select Case CType(selectedNode.Parent.Tag, enmTypeRapport)
                    Case enmTypeRapport.RapportMenu
                        swftsmPlay.Enabled = True
                        swftsmModify.Enabled = True
                        swftsmDelete.Enabled = True
                    Case enmTypeRapport.RapportTask

                End Select
            End If
        End If

        If selectedNode.Level = 2 Then
            If selectedNode.Parent.Parent.Tag IsNot Nothing Then
                Select Case CType(selectedNode.Parent.Parent.Tag, enmTypeRapport)
                    Case enmTypeRapport.RapportMenu
                        swftsmPlay.Enabled = True
                        swftsmModify.Enabled = True
                    Case enmTypeRapport.RapportTask
                        ' Under a RapportTask root the handler stops with everything still
                        ' disabled.
                        Exit Sub
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' The Delete key follows the same level rules as the Delete button but leaves the button's
    ''' enabled state unchanged.
    ''' </summary>
    Private Sub swftvRapports_KeyDown(sender As Object, e As KeyEventArgs) Handles swftvRapports.KeyDown

        If e.KeyCode = Keys.Delete Then

            Dim selectedNode As TreeNode = swftvRapports.SelectedNode

            If selectedNode Is Nothing Then Exit Sub

            Select Case selectedNode.Level
                Case 1
                    selectedNode.Remove()
                Case 2
                    selectedNode.Nodes.Clear()
                Case 3
                    selectedNode.Remove()
            End Select

        End If

    End Sub

    Private Sub swftvRapports_MouseClick(sender As Object, e As MouseEventArgs) Handles swftvRapports.MouseClick

        ' A right click selects the node under the pointer, so the menu handlers, which all read
        ' SelectedNode, act on that node.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim oTreeNode As TreeNode = swftvRapports.GetNodeAt(e.Location)
            If oTreeNode IsNot Nothing Then
                swftvRapports.SelectedNode = oTreeNode
            End If
        End If

    End Sub

    ''' <summary>
    ''' Plays a report: a selected query node is replaced by its parent report, and the report's
    ''' clRapport is passed to the result dialog, which is shown modally.
    ''' </summary>
    Private Sub swftsmPlay_Click(sender As Object, e As EventArgs) Handles swftsmPlay.Click

        Try

            Dim selectedNode As TreeNode = swftvRapports.SelectedNode
            If selectedNode.Level = 2 Then
                selectedNode = selectedNode.Parent
            End If

            Dim clRapport As PDMReportConfigData.clRapport = Nothing

            Select Case CType(selectedNode.Parent.Tag, enmTypeRapport)
                Case enmTypeRapport.RapportMenu
                    ' Only a report under a RapportMenu root with a tag produces a clRapport;
                    ' anything else leaves it Nothing, and no dialog opens.
                    If selectedNode.Tag IsNot Nothing Then clRapport = DirectCast(selectedNode.Tag, PDMReportConfigData.clRapport)
            End Select

            '--Vérifier le niveau
            If clRapport IsNot Nothing Then

                Dim oClRes As New clResult(0, edmVault, myPDMStandard, PDMReport_rtcmTaskConfigMng, rtcmTaskConfigMng, clRapport, "")

                myPDMStandard.mcmyCAD.TraductionsForm(oClRes, oClRes)
                oClRes.ShowDialog()
                oClRes.Dispose()

            End If

        Catch ex As Exception : MsgBox(ex.Message, vbExclamation)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' TreeNode.Clone copies the whole subtree, so the report's query nodes come with it.
    ''' </summary>
    Private Sub CopierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles swftsmCopy.Click
        ' copie le noeud copié
        CopyTreeView = swftvRapports.SelectedNode.Clone

    End Sub

    ''' <summary>
    ''' Pastes the children of the copied node, not the node itself, under the selected node. Any
    ''' exception is swallowed and leaves the copy in place.
    ''' </summary>
    Private Sub CollerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles swftsmPaste.Click

        If Not CopyTreeView Is Nothing Then
            Try
                Dim TargetNode As TreeNode = swftvRapports.SelectedNode
                Dim oDCT As Object
                For Each oDCT In CopyTreeView.Nodes
                    TargetNode.Nodes.Add(oDCT)
                Next
                TargetNode.Expand()
                CopyTreeView = Nothing
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Moves a node up by removing it and inserting its clone one position earlier, then selecting
    ''' the clone; a node already at index 0 does not move. Any exception is ignored.
    ''' </summary>
    Private Sub swftsmUp_Click(sender As Object, e As EventArgs) Handles swftsmUp.Click

        Dim selectedNode As TreeNode = swftvRapports.SelectedNode
        Dim parentnode As TreeNode = selectedNode.Parent

        Try
            If selectedNode Is Nothing = False Then
                Dim node As Object = selectedNode.Clone
                Dim Index As Integer = selectedNode.Index

                If Index > 0 Then
                    selectedNode.Parent.Nodes.Remove(selectedNode)
                    parentnode.Nodes.Insert(Index - 1, node)
                End If
                swftvRapports.SelectedNode = node
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The mirror of the Up handler: the clone is inserted one position later, and the last child
    ''' stays where it is.
    ''' </summary>
    Private Sub swftsmDown_Click(sender As Object, e As EventArgs) Handles swftsmDown.Click

        Dim SelectedNode As TreeNode = swftvRapports.SelectedNode
        Dim ParentNode As TreeNode = SelectedNode.Parent

        Try
            If SelectedNode IsNot Nothing Then
                Dim Element As Object = SelectedNode.Clone
                Dim Index As Integer = SelectedNode.Index

                If Index < ParentNode.Nodes.Count - 1 Then
                    SelectedNode.Parent.Nodes.Remove(SelectedNode)
                    ParentNode.Nodes.Insert(Index + 1, Element)
                End If
                swftvRapports.SelectedNode = Element
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Edits a report: a selected query node is replaced by its parent, and the report's tag is
    ''' passed to the editor so that it opens on the existing report.
    ''' </summary>
    Private Sub ModifierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles swftsmModify.Click

        Dim selectedNode As TreeNode = swftvRapports.SelectedNode

        If selectedNode.Level = 2 Then selectedNode = selectedNode.Parent

        If selectedNode IsNot Nothing AndAlso selectedNode.Tag IsNot Nothing Then

            Dim oRapport As New swffNewReport(PDMReport_rtcmTaskConfigMng, rtcmTaskConfigMng, edmVault, myPDMStandard, selectedNode.Tag)
            myPDMStandard.mcmyCAD.TraductionsForm(oRapport, oRapport)
            myPDMStandard.mcmyCAD.TraductionsForm(oRapport.UcAddQuery21, oRapport.UcAddQuery21)

            ' On OK the node takes the new name and the new clRapport, and its query children are
            ' rebuilt from the new query list.
            If oRapport.ShowDialog(Me) = DialogResult.OK Then

                Dim clRap As PDMReportConfigData.clRapport = oRapport.StoreData

                selectedNode.Text = clRap.sName
                selectedNode.Tag = clRap
                selectedNode.Nodes.Clear()

                For Each oQuery As PDMReportConfigData.clQuery In clRap.lstQuery

                    Dim sQuery As String = String.Empty
                    SharedData.DcQuery.TryGetValue(oQuery.Name, sQuery)

                    Dim NodeQuery As TreeNode = selectedNode.Nodes.Add(sQuery)
                    NodeQuery.ImageIndex = 0
                    NodeQuery.SelectedImageIndex = 0
                    ' définir par l'user
                    NodeQuery.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg018-01")

                Next

                swftvRapports.ExpandAll()

            End If
            oRapport.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' A double click reuses the modify handler; any exception there, such as with no node
    ''' selected, is swallowed.
    ''' </summary>
    Private Sub swftvRapports_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles swftvRapports.MouseDoubleClick

        Try
            ModifierToolStripMenuItem_Click(Nothing, Nothing)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Only report nodes at level 1 enable the Delete button, which keeps the button's target in
    ''' line with its enabled state.
    ''' </summary>
    Private Sub swftvRapports_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles swftvRapports.AfterSelect

        If swftvRapports.SelectedNode.Level = 1 Then
            PDMReport_swftsDelete.Enabled = True
        Else
            PDMReport_swftsDelete.Enabled = False
        End If

    End Sub

#Region "Paint Editor"

    Private Sub PDMReport_UserPanel_Paint(sender As Object, e As PaintEventArgs) Handles PDMReport_UserPanel.Paint

    End Sub

#End Region

End Class

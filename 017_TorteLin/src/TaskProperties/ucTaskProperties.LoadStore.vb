' Edits the property-task setup as a two-level tree: groups at the root, property actions beneath
' them. LoadData fills a palette list view, the variable and condition combos, and then rebuilds
' the tree from a configuration string. StoreData walks the tree back into group objects and
' serializes them. Each node's Tag holds the configuration object itself, so edits made through
' the tree change the objects StoreData writes. New nodes go through AddNode, then CreateTag for a
' default tag, then AddNodeImage for an icon, and the icon numbers are shared by the palette,
' AddNodeImage and the double-click handler.
Imports System.IO.Compression
Imports torneLix.RD.Tools.SmartCounter
Imports EPDM.Interop.epdm
Imports TorteLin.TaskProperties.TaskPropertiesConfigData
Namespace TaskProperties
Partial Friend Class ucTaskProperties
    Inherits System.Windows.Forms.UserControl

    'variable globale

    ''' <summary>
    ''' Load form
    ''' </summary>
    ''' <param name="_EdmVault"></param>
    ''' <param name="stSetting">in config management class</param>
    ''' <param name="_myPDMStandard">standard library</param>
    ''' <remarks></remarks>
    Public Sub LoadData(ByVal _EdmVault As IEdmVault5, ByVal stSetting As String, ByVal _myPDMStandard As myPDMStandard2013.Standard)
        ' Both fields are kept for later calls: the error handlers in this file log through
        ' myPDMStandard, so LoadData must run before AddNode, StoreData or the tree handlers are
        ' used.
        EdmVault = _EdmVault
        myPDMStandard = _myPDMStandard

        '=================================================
        'traduction controls and forms
        myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

        Try

            'Load ucConcatFileName for group
            UcConcatFileNameGroup.loadData(EdmVault, myPDMStandard.iLanguage)
            UcConcatFileNameGroup.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.DefautNoCheck

            'Load ucConcatFileName for custom field
            UcConcatFileNameCustomField.loadData(EdmVault, myPDMStandard.iLanguage)

            'load ucListConter for counter
            UcListCounter1.ChangeLanguage(myPDMStandard.iLanguage)
            UcListCounter1.LoadData(EdmVault, False)

            'list item
            swflstvType.Items.Clear()
            ' One untitled column is added so that AutoResizeColumns further down has a column to
            ' size to the item text.
            swflstvType.Columns.Add("")
            ' Group 0 holds the group entry and group 1 every property entry; the Groups(0) and
            ' Groups(1) lookups below assume these are the first two groups of the list view.
            swflstvType.Groups.Add(New ListViewGroup(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg008", "", "", "", "", "", "")))
            swflstvType.Groups(0).Header = myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg008", "", "", "", "", "", "")
            swflstvType.Groups.Add(New ListViewGroup(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg009", "", "", "", "", "", "")))
            swflstvType.Groups(1).Header = myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg009", "", "", "", "", "", "")
            'for load group
            Dim lvi As ListViewItem = swflstvType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg008", "", "", "", "", "", ""), 7)
            ' Palette positions follow this insertion order: 0 Group, 1 Counter, 2 CustomField, 3
            ' ForceUpper, 4 UpdateVarWithFolder, 5 ReplaceChar, 6 SQLQuery, 7 UpdateChilds, 8
            ' FolderCustomField. The tree rebuild below picks items by these indexes, so adding or
            ' reordering entries here must be matched there. The second argument of Items.Add is
            ' the image index, and the same numbers are set in AddNodeImage and tested in
            ' swflstvType_DoubleClick.
            lvi.Tag = enmTypeProperty.Group
            lvi.Group = swflstvType.Groups(0)
            'for counter custom
            Dim lvi2 As ListViewItem = swflstvType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg010", "", "", "", "", "", ""), 2)
            lvi2.Tag = enmTypeProperty.Counter
            lvi2.Group = swflstvType.Groups(1)
            Dim lvi3 As ListViewItem = swflstvType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg011", "", "", "", "", "", ""), 3)
            lvi3.Tag = enmTypeProperty.CustomField
            lvi3.Group = swflstvType.Groups(1)
            Dim lvi4 As ListViewItem = swflstvType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg012", "", "", "", "", "", ""), 23)
            lvi4.Tag = enmTypeProperty.ForceUpper
            lvi4.Group = swflstvType.Groups(1)
            Dim lvi5 As ListViewItem = swflstvType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg013", "", "", "", "", "", ""), 24)
            lvi5.Tag = enmTypeProperty.UpdateVarWithFolder
            lvi5.Group = swflstvType.Groups(1)
            Dim lvi6 As ListViewItem = swflstvType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg023", "", "", "", "", "", ""), 25)
            lvi6.Tag = enmTypeProperty.ReplaceChar
            lvi6.Group = swflstvType.Groups(1)
            Dim lvi7 As ListViewItem = swflstvType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg024", "", "", "", "", "", ""), 26)
            lvi7.Tag = enmTypeProperty.SQLQuery
            lvi7.Group = swflstvType.Groups(1)
            Dim lvi8 As ListViewItem = swflstvType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg045", "", "", "", "", "", ""), 27)
            lvi8.Tag = enmTypeProperty.UpdateChilds
            lvi8.Group = swflstvType.Groups(1)
            Dim lvi9 As ListViewItem = swflstvType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg066", "", "", "", "", "", ""), 28)
            lvi9.Tag = enmTypeProperty.FolderCustomField
            lvi9.Group = swflstvType.Groups(1)
            'ajuste colomn item
            swflstvType.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

            'load type query
            swfcbTypeQuery.Items.Clear()
            ' New SQL query nodes default to enmTypeSQL.OleDB in CreateTag, which matches the
            ' first entry of this combo.
            swfcbTypeQuery.Items.Add("OleDB")
            swfcbTypeQuery.Items.Add("ODBC")
            'load exemples sql
            swfcbExemplesSQL.Items.Clear()
            swfcbExemplesSQL.Items.Add("SQL Server")
            swfcbExemplesSQL.Items.Add("ACCESS")
            swfcbExemplesSQL.Items.Add("ORACLE")

            'variables
            Dim EdmVariableMng5 As IEdmVariableMgr5 = EdmVault
            Dim EdmVariablePos As IEdmPos5 = Nothing
            Dim lstVar As List(Of String) = New List(Of String)
            Dim lstAllVar As List(Of String) = New List(Of String)
            EdmVariablePos = EdmVariableMng5.GetFirstVariablePosition
            Dim EdmVar As IEdmVariable5
            ' Enumeration is position based: GetFirstVariablePosition gives a position that
            ' GetNextVariable advances, and the loop ends when the position reports IsNull. With
            ' no variables it ends at once and every variable list below stays empty.
            Do Until EdmVariablePos.IsNull
                EdmVar = EdmVariableMng5.GetNextVariable(EdmVariablePos)
                ' lstVar holds the names offered for editing: every variable when FreeVariableOnly
                ' is False, otherwise only those isFreeVariable accepts. lstAllVar receives every
                ' name in either case.
                If FreeVariableOnly AndAlso myPDMStandard.mcPdm.isFreeVariable(EdmVar) Then
                    lstVar.Add(EdmVar.Name)
                ElseIf Not FreeVariableOnly Then
                    lstVar.Add(EdmVar.Name)
                End If
                lstAllVar.Add(EdmVar.Name)
            Loop
            ' swfcbVar alone gets the unfiltered list, and the other boxes share the filtered one.
            ' These boxes must be filled before the tree is rebuilt below, because CreateTag takes
            ' the first entry of swfcbListVarCustomFiled as the default name of a custom field
            ' node.
            swfcbVar.Items.AddRange(lstAllVar.ToArray)
            'A t on vraiment besoin de filtrer?
            swfcbListVarCounter.Items.AddRange(lstVar.ToArray)
            swfcbListVarCustomFiled.Items.AddRange(lstVar.ToArray)
            swfcbListVarSQL.Items.AddRange(lstVar.ToArray)
            swfcbListVarMAJ.Items.AddRange(lstVar.ToArray)
            swfcbListVarUpdate.Items.AddRange(lstVar.ToArray)
            swfcbListVarReplace.Items.AddRange(lstVar.ToArray)
            swftbPropertyName001.Items.AddRange(lstVar.ToArray)

            'load ucConcatFile for varExemple
            UcConcatFileName001.loadData(EdmVault, myPDMStandard.iLanguage)

            'load Condition
            Dim lstSTlistTypeCond As List(Of String) = New List(Of String)
            ' Eight translated condition labels go into both condition combos in the same order,
            ' so an index in one box means the same condition in the other.
            lstSTlistTypeCond.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg034", "", "", "", "", "", ""))
            lstSTlistTypeCond.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg035", "", "", "", "", "", ""))
            lstSTlistTypeCond.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg036", "", "", "", "", "", ""))
            lstSTlistTypeCond.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg037", "", "", "", "", "", ""))
            lstSTlistTypeCond.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg038", "", "", "", "", "", ""))
            lstSTlistTypeCond.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg039", "", "", "", "", "", ""))
            lstSTlistTypeCond.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg040", "", "", "", "", "", ""))
            lstSTlistTypeCond.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg040-1", "", "", "", "", "", ""))
            swfcbTypeCondition.Items.AddRange(lstSTlistTypeCond.ToArray)
            swfcbSysTypeCondition.Items.AddRange(lstSTlistTypeCond.ToArray)

            'load clTaskPropertiesGroup dans treeview
            Dim oTaskPropertiesConfigurationManagement As TaskPropertiesConfigurationManagement(Of TaskPropertiesConfigData) = New TaskPropertiesConfigurationManagement(Of TaskPropertiesConfigData)
            ' The setting string is parsed into Configuration; StoreData writes the same group
            ' list back through SaveConfigurationToConfigString.
            oTaskPropertiesConfigurationManagement.LoadConfigurationFromConfigString(stSetting)
            Dim lstGroups As List(Of clTaskPropertiesGroup) = oTaskPropertiesConfigurationManagement.Configuration.TaskPropertiesGroupList
            ' With no stored group list, one default group named after the palette's group entry
            ' is created and selected.
            If lstGroups Is Nothing Then
                Dim lviLisView0 As ListViewItem = swflstvType.Items.Item(0)
                Dim trnode0 As TreeNode = AddNode(lviLisView0)
                swftreeListItem.SelectedNode = trnode0
            Else
                Dim trnodeReturn As TreeNode = Nothing
                For Each oGroup In lstGroups
                    ' Each stored group gets a fresh root node through AddNode with the palette's
                    ' group item. The default text and tag from CreateTag are then overwritten
                    ' with the stored name and object, so later edits change that stored object
                    ' itself.
                    Dim lviLisView As ListViewItem = swflstvType.Items.Item(0)
                    trnodeReturn = AddNode(lviLisView)
                    trnodeReturn.Text = oGroup.Name
                    trnodeReturn.Tag = oGroup
                    ' Properties are added right after their group with AddNode, which places a
                    ' non-group item under the node SearchLastNode returns: as a child of a
                    ' level-0 node, or as a sibling of a level-1 node. Each default tag from
                    ' CreateTag is replaced with the stored clProperties. CustomField,
                    ' FolderCustomField and UpdateChilds nodes also take their stored name, while
                    ' the other types keep the palette text. A type not listed in the Select is
                    ' skipped.
                    For Each cprop In oGroup.lstProperties
                        Select Case cprop.Type
                            Case enmTypeProperty.Counter
                                Dim trnode2 As TreeNode = AddNode(swflstvType.Items(1))
                                trnode2.Tag = cprop
                            Case enmTypeProperty.CustomField
                                Dim trnode2 As TreeNode = AddNode(swflstvType.Items(2))
                                trnode2.Tag = cprop
                                ' If AddNode returns Nothing, for instance when
                                ' swfcbListVarCustomFiled has no items and CreateTag cannot read
                                ' Items(0), setting Tag raises. The rest of the load then ends in
                                ' the Catch below with the tree partly built.
                                trnode2.Text = cprop.CustomField.VariableName
                            Case enmTypeProperty.FolderCustomField
                                ' FolderCustomField is the last palette entry, index 8, although
                                ' its Case sits third in this Select.
                                Dim trnode2 As TreeNode = AddNode(swflstvType.Items(8))
                                trnode2.Tag = cprop
                                trnode2.Text = cprop.CustomField.VariableName
                            Case enmTypeProperty.ForceUpper
                                Dim trnode2 As TreeNode = AddNode(swflstvType.Items(3))
                                trnode2.Tag = cprop
                            Case enmTypeProperty.UpdateVarWithFolder
                                Dim trnode2 As TreeNode = AddNode(swflstvType.Items(4))
                                trnode2.Tag = cprop
                            Case enmTypeProperty.ReplaceChar
                                Dim trnode2 As TreeNode = AddNode(swflstvType.Items(5))
                                trnode2.Tag = cprop
                            Case enmTypeProperty.SQLQuery
                                Dim trnode2 As TreeNode = AddNode(swflstvType.Items(6))
                                trnode2.Tag = cprop
                            Case enmTypeProperty.UpdateChilds
                                Dim trnode2 As TreeNode = AddNode(swflstvType.Items(7))
                                trnode2.Tag = cprop
                                trnode2.Text = cprop.UpdateChilds.Name
                        End Select
                    Next
                Next
                ' trnodeReturn holds the last group added, so that group ends up selected; with an
                ' empty stored list nothing is added and nothing is selected.
                If trnodeReturn IsNot Nothing Then
                    swftreeListItem.SelectedNode = trnodeReturn
                End If
            End If

        Catch ex As Exception
            ' Errors are logged and swallowed; the caller gets no signal that loading stopped
            ' partway.
            myPDMStandard.myCAD_WriteInLog("TaskProperties: erreur dans 'LoadData'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Store data
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StoreData() As String
        Try

            ' The tree is the source of truth here. Each root node's Tag is taken as a group and
            ' each direct child's Tag as one of its properties, in the order shown. Nodes deeper
            ' than level 1 are not read.
            Dim lstTaskPropertiesGroup As List(Of clTaskPropertiesGroup) = New List(Of clTaskPropertiesGroup)
            For Each groupNode As TreeNode In swftreeListItem.Nodes
                ' A root node whose Tag is not a clTaskPropertiesGroup makes this cast or the next
                ' line throw, and the Catch then returns an empty string.
                Dim TaskPropertiesGroup As clTaskPropertiesGroup = CType(groupNode.Tag, clTaskPropertiesGroup)
                ' The group object is the node's own Tag, so its list is cleared before refilling.
                ' Without this, each store would append the same properties again.
                TaskPropertiesGroup.lstProperties.Clear()
                For Each propertyNode As TreeNode In groupNode.Nodes
                    TaskPropertiesGroup.lstProperties.Add(CType(propertyNode.Tag, clProperties))
                Next
                lstTaskPropertiesGroup.Add(TaskPropertiesGroup)
            Next

            ' A fresh manager is used, so only TaskPropertiesGroupList comes from the tree. Any
            ' other part of Configuration keeps the values a new manager starts with.
            Dim oTaskPropertiesConfigurationManagement As TaskPropertiesConfigurationManagement(Of TaskPropertiesConfigData) = New TaskPropertiesConfigurationManagement(Of TaskPropertiesConfigData)
            Dim stConfig As String = String.Empty
            oTaskPropertiesConfigurationManagement.Configuration.TaskPropertiesGroupList = lstTaskPropertiesGroup
            ' On success, stConfig is returned as the call leaves it. A False result and an
            ' exception both give an empty string, so an empty return means nothing was stored.
            If oTaskPropertiesConfigurationManagement.SaveConfigurationToConfigString(stConfig) Then
                Return stConfig
            Else
                Return String.Empty
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("TaskProperties: erreur dans 'storeData'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Add new node (tag for remember property of node)
    ''' </summary>
    ''' <returns></returns>
    Public Function AddNode(ByVal LVitem As ListViewItem) As TreeNode
        Try

            'plusieurs cas :
            'TreeView vide
            'add group
            'add condition 
            '   controle que le parent direct n'est pas un condition=> si non add parent group
            Dim parentNode As TreeNode = Nothing
            Dim CurrentNode As TreeNode = Nothing

            ' An empty tree accepts only a group: any other palette item returns Nothing without
            ' adding a node, so the first node is always a group.
            If swftreeListItem.Nodes.Count = 0 Then
                'no node
                If LVitem.Tag <> enmTypeProperty.Group Then
                    Return Nothing
                Else
                    If LVitem.Tag = enmTypeProperty.Group Then
                        CurrentNode = swftreeListItem.Nodes.Add(LVitem.Text)
                    End If
                End If

            Else
                'node exist
                If LVitem.Tag = enmTypeProperty.Group Then
                    'add group in root (ne semble pas possible)
                    CurrentNode = swftreeListItem.Nodes.Add(LVitem.Text)
                Else
                    'add condition or other
                    parentNode = SearchLastNode(swftreeListItem)
                    ' The level of the last node decides placement. After a group (level 0), the
                    ' item becomes that group's child; after a property (level 1), it becomes that
                    ' property's sibling under the same group. A deeper level leaves CurrentNode
                    ' as Nothing, so CreateTag raises on it and the Catch returns Nothing. A
                    ' Nothing from SearchLastNode raises on Level in the same way.
                    Select Case parentNode.Level
                        Case 0
                            'group
                            'add condition
                            CurrentNode = parentNode.Nodes.Add(LVitem.Text)
                        Case 1
                            'condition
                            CurrentNode = parentNode.Parent.Nodes.Add(LVitem.Text)
                        Case Else
                            'action is forbidden
                    End Select
                End If
            End If

            ' Order matters: the tag must be set first, because AddNodeImage picks the icon from
            ' the tag's type.
            CurrentNode = CreateTag(LVitem, CurrentNode)

            AddNodeImage(CurrentNode)
            ' Every add expands the whole tree, so the new node is visible wherever it landed.
            swftreeListItem.ExpandAll()
            Return CurrentNode

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'AddNode'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' create tag
    ''' </summary>
    ''' <param name="LVitem"></param>
    ''' <param name="NewNode"></param>
    ''' <returns></returns>
    Private Function CreateTag(ByVal LVitem As ListViewItem, ByVal NewNode As TreeNode) As TreeNode
        ' LVitem.Tag is an Object holding an enmTypeProperty. A value not listed below leaves
        ' NewNode without a Tag, and AddNodeImage then throws on it and only logs the error.
        Select Case LVitem.Tag
            Case enmTypeProperty.Group
                '=====================================================================
                NewNode.Tag = New clTaskPropertiesGroup(LVitem.Text, enmGroupCondition.Always, "", enmTypeEgality.Equale, "", New List(Of clProperties))
            Case enmTypeProperty.Counter
                '=====================================================================
                NewNode.Tag = New clProperties With {.Type = enmTypeProperty.Counter,
                                                     .Counter = New clCounter("", "", False)}
            Case enmTypeProperty.CustomField
                '=====================================================================
                NewNode.Text = swfcbListVarCustomFiled.Items.Item(0)
                swfcbListVarCustomFiled.Text = NewNode.Text
                NewNode.Tag = New clProperties With {.Type = enmTypeProperty.CustomField,
                                                     .CustomField = New clCustomFiled(NewNode.Text, "")}
            Case enmTypeProperty.FolderCustomField
                '=====================================================================
                NewNode.Text = swfcbListVarCustomFiled.Items.Item(0)
                swfcbListVarCustomFiled.Text = NewNode.Text
                NewNode.Tag = New clProperties With {.Type = enmTypeProperty.FolderCustomField,
                                                     .CustomField = New clCustomFiled(NewNode.Text, "")}
            Case enmTypeProperty.ForceUpper
                '=====================================================================
                NewNode.Tag = New clProperties With {.Type = enmTypeProperty.ForceUpper,
                                                     .UpperChar = New clVariableInfo(enmVariable.All, "")}
            Case enmTypeProperty.UpdateVarWithFolder
                '=====================================================================
                NewNode.Tag = New clProperties With {.Type = enmTypeProperty.UpdateVarWithFolder,
                                                     .UpdateVarWithFolder = New clVariableInfo(enmVariable.All, "")}
            Case enmTypeProperty.ReplaceChar
                '=====================================================================
                NewNode.Tag = New clProperties With {.Type = enmTypeProperty.ReplaceChar,
                                                     .ReplaceChar = New clReplaceChar(enmVariable.All, "", "", "")}
            Case enmTypeProperty.SQLQuery
                '=====================================================================
                NewNode.Tag = New clProperties With {.Type = enmTypeProperty.SQLQuery,
                                                     .SQLQuery = New clSQLQuery("", enmTypeSQL.OleDB, "", "")}
            Case enmTypeProperty.UpdateChilds
                '=====================================================================
                NewNode.Tag = New clProperties With {.Type = enmTypeProperty.UpdateChilds,
                                                     .UpdateChilds = New clUpdateChilds(NewNode.Text, 1, False, New Dictionary(Of String, String))}
        End Select

        ' The same node instance is returned, so AddNode's reassignment of CurrentNode keeps the
        ' same reference.
        Return NewNode
    End Function
    ''' <summary>
    ''' Add image in node
    ''' </summary>
    ''' <param name="AddNode"></param>
    ''' <remarks></remarks>
    Public Sub AddNodeImage(ByVal AddNode As TreeNode)
        Try

            ' Groups use image 7 like their palette entry, and the call recurses into their
            ' children. Passing a group node therefore refreshes the icons of its whole subtree.
            If TypeOf AddNode.Tag Is clTaskPropertiesGroup Then
                AddNode.SelectedImageIndex = 7
                AddNode.ImageIndex = 7
                For Each childNode In AddNode.Nodes
                    'cas groups
                    AddNodeImage(childNode)
                Next
            Else
                ' Any non-group node is cast to clProperties. A Nothing tag or another type throws
                ' here and is only logged, leaving the node's image unchanged. The numbers below
                ' mirror those given to the palette items in LoadData.
                Select Case CType(AddNode.Tag, clProperties).Type
                    Case enmTypeProperty.Counter
                        AddNode.SelectedImageIndex = 2
                        AddNode.ImageIndex = 2
                    Case enmTypeProperty.CustomField
                        AddNode.SelectedImageIndex = 3
                        AddNode.ImageIndex = 3
                    Case enmTypeProperty.FolderCustomField
                        AddNode.SelectedImageIndex = 28
                        AddNode.ImageIndex = 28
                    Case enmTypeProperty.ForceUpper
                        AddNode.SelectedImageIndex = 23
                        AddNode.ImageIndex = 23
                    Case enmTypeProperty.UpdateVarWithFolder
                        AddNode.SelectedImageIndex = 24
                        AddNode.ImageIndex = 24
                    Case enmTypeProperty.ReplaceChar
                        AddNode.SelectedImageIndex = 25
                        AddNode.ImageIndex = 25
                    Case enmTypeProperty.SQLQuery
                        AddNode.SelectedImageIndex = 26
                        AddNode.ImageIndex = 26
                    Case enmTypeProperty.UpdateChilds
                        AddNode.SelectedImageIndex = 27
                        AddNode.ImageIndex = 27
                End Select
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("error in 'AddNodeImage'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#Region "Sub ToolBar/menu"
    ''' <summary>
    ''' add item in treeview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swflstvType_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles swflstvType.DoubleClick
        'add item and passage des fields des data
        If swflstvType.SelectedItems.Count <> 1 Then Return
        ' The selection is cleared before adding and set to the result afterwards. When AddNode
        ' returns Nothing, as for a property double-clicked into an empty tree, the tree is left
        ' with no selection.
        swftreeListItem.SelectedNode = Nothing
        Dim LVitem As ListViewItem = swflstvType.SelectedItems(0)
        Dim NewTrNode As TreeNode = AddNode(LVitem)
        swftreeListItem.Focus()
        swftreeListItem.SelectedNode = NewTrNode

        If NewTrNode Is Nothing Then Exit Sub

        'recopy value in ucProperties
        If NewTrNode.ImageIndex = 3 Then
            NewTrNode.Text = swfcbListVarCustomFiled.Items.Item(0)
            swfcbListVarCustomFiled.Text = NewTrNode.Text
            NewTrNode.Tag = New clProperties With {.Type = enmTypeProperty.CustomField,
                                                                        .CustomField = New clCustomFiled(NewTrNode.Text, "")}

        ElseIf NewTrNode.ImageIndex = 28 Then
            NewTrNode.Text = swfcbListVarCustomFiled.Items.Item(0)
            swfcbListVarCustomFiled.Text = NewTrNode.Text
            NewTrNode.Tag = New clProperties With {.Type = enmTypeProperty.FolderCustomField,
                                                                        .CustomField = New clCustomFiled(NewTrNode.Text, "")}
        ElseIf NewTrNode.ImageIndex = 27 Then
            NewTrNode.Text = myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg045", "", "", "", "", "", "")
            swftbUpdateChildsName.Text = NewTrNode.Text
            NewTrNode.Tag = New clProperties With {.Type = enmTypeProperty.UpdateChilds,
                                                                        .UpdateChilds = New clUpdateChilds(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg045", "", "", "", "", "", ""), 1, False, New Dictionary(Of String, String))}
        End If
    End Sub

    ''' <summary>
    ''' Remove item in treeview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfbRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swfbRemove.Click, tsmDelete.Click
        ' With an empty tree nothing can be deleted, so only swUpGroup is hidden.
        If swftreeListItem.Nodes.Count <> 0 Then
            DeleteSelectionInTreeView(swftreeListItem.SelectedNode, swftreeListItem)
        Else
            'principal properties
            swUpGroup.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Supprime les items sélectionnés
    ''' </summary>
    ''' <param name="oSelectedNode"></param>
    ''' <param name="oTreeView"></param>
    Public Sub DeleteSelectionInTreeView(ByVal oSelectedNode As TreeNode, ByVal oTreeView As TreeView)
        ' Nodes(0) throws on an empty tree, which swfbRemove_Click avoids by checking the count
        ' first.
        Dim oRootNode As TreeNode = oTreeView.Nodes(0)
        Dim olistOfTreeviewItem As List(Of TreeNode) = New List(Of TreeNode)
        Dim olistOfTreeviewItemDelete As List(Of TreeNode) = New List(Of TreeNode)
        Dim oSelectedItem As TreeNode = oTreeView.SelectedNode
        Dim iSelectedItem As Integer
        Dim iSelectedItemPrevious As Integer = -1
        Dim i As Integer

        'on liste tous les élements de la treeview
        Try

            ' GetAllNodes flattens the tree into olistOfTreeviewItem; the indexes below are
            ' positions in that flat list.
            GetAllNodes(oTreeView, olistOfTreeviewItem, -1)

            'on liste les elements séléctionnés
            For i = 0 To olistOfTreeviewItem.Count - 1
                ' A node counts as selected when it is painted with SystemColors.Highlight or is
                ' the tree's SelectedNode. iSelectedItemPrevious keeps the index just before the
                ' first selected node, and iSelectedItem keeps the index just after the last one.
                If olistOfTreeviewItem(i).BackColor = SystemColors.Highlight Or olistOfTreeviewItem(i) Is oSelectedItem Then
                    olistOfTreeviewItemDelete.Add(olistOfTreeviewItem(i))
                    If iSelectedItemPrevious = -1 Then
                        iSelectedItemPrevious = i - 1
                    End If
                    iSelectedItem = i + 1
                End If
            Next

            'on supprime les élements
            'ne plus faire oTreeView.nodes.remove
            For Each nodeToDelete In olistOfTreeviewItemDelete
                ' Removal runs after the scan, so the flat list is not changed while it is read.
                ' Remove takes a node's children with it, so deleting a group also deletes its
                ' properties.
                nodeToDelete.Remove()
            Next

            ' The list is rebuilt so that the indexes below count only the nodes that remain.
            GetAllNodes(oTreeView, olistOfTreeviewItem, -1)

            'on sélectionne le prochain élements

            If olistOfTreeviewItem.Count = 0 Then
                ' With nothing left, the editing panel is disabled because there is no node to
                ' show.
                Panel2.Enabled = False
            Else
                ' Removing index 1 of 5 nodes gives iSelectedItem 2. If the list then holds 4
                ' nodes, 1 is below 4, and index 1 is selected, which is the node that
                ' followed the removed one.
                If iSelectedItem - 1 >= olistOfTreeviewItem.Count Then
                    ' Reached when the index after the deletion runs past the end, so the node
                    ' before the first deleted one is used instead. Removing index 4 of 5 nodes
                    ' gives iSelectedItem 5 and iSelectedItemPrevious 3. The list then holds 4, 4
                    ' is not below 4, and index 3, the node that preceded the removed one, is
                    ' selected. A previous index of 0 disables Panel2 instead of selecting.
                    If iSelectedItemPrevious = 0 Then
                        Panel2.Enabled = False
                    Else
                        oTreeView.SelectedNode = olistOfTreeviewItem(iSelectedItemPrevious)
                    End If
                Else
                    oTreeView.SelectedNode = olistOfTreeviewItem(iSelectedItem - 1)
                End If
            End If
        Catch ex As Exception
            ' Errors are logged and not rethrown, leaving the tree as far as the removal got.
            myPDMStandard.myCAD_WriteInLog("error in 'DeleteSelectionInTreeView'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' collape all treeview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swftsbCollapseAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swftsbCollapseAll.Click
        swftreeListItem.CollapseAll()
    End Sub

    ''' <summary>
    ''' expend all treeview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swftdbExpandAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swftdbExpandAll.Click
        swftreeListItem.ExpandAll()
    End Sub

    ''' <summary>
    ''' up node
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfTreeUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swfTreeUp.Click
        Dim oSelectedNode As TreeNode = swftreeListItem.SelectedNode
        If oSelectedNode IsNot Nothing Then
            ' A move is only tried when a node is selected. Because StoreData reads children in
            ' tree order, moving a node changes the stored order.
            UpNode(oSelectedNode)
        End If
    End Sub

    ''' <summary>
    ''' down node
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfTreeDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swfTreeDown.Click
        Dim oSelectedNode As TreeNode = swftreeListItem.SelectedNode
        If oSelectedNode IsNot Nothing Then
            ' Same guard as moving up: nothing happens without a selected node.
            DownNode(oSelectedNode)
        End If
    End Sub
#End Region

#Region "DragDrop"

    Private Sub swflstvType_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles swflstvType.ItemDrag
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Only left-button drags start. The ListViewItem itself is the drag payload, so its
            ' Tag carries the property type to whatever handles the drop; both Move and Copy are
            ' allowed.
            Me.DoDragDrop(e.Item, DragDropEffects.Move Or DragDropEffects.Copy)
        End If
    End Sub

#End Region
End Class
End Namespace

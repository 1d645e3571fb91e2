' Edits the PDMSearch section of a task configuration inside a vault administration control.
' loadData must run first. It keeps the vault and standard objects, logs in if needed, and fills
' the activation options, group list, preview columns and favorites tree from the configuration.
' The user then adjusts these controls, and each group's rights are held as an stRights value in
' its list item's Tag. storeData reads the same controls back into the configuration and drops
' favorites no longer in the tree. When the search is activated, it also checks the SQL user and
' creates the SQL view and function, returning False on any failure.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports System.Data

Public Class cuControlPDMSearch

#Region "Variable globale pour le Controle"

    Private oConnection As New System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Vault session set by loadData and reused by the column picker and by storeData to resolve
    ''' group IDs, so these paths need loadData to have run.
    ''' </summary>
    Private edmVault As EdmVault5
    ''' <summary>
    ''' Set by loadData; supplies the internet check and the help viewer.
    ''' </summary>
    Private pdmStandard As myPDMStandard2013.Standard

#End Region

#Region "Initialisation du contrôle"

    ''' <summary>
    ''' Fills every section of the control from the configuration. storeData writes back the same
    ''' fields, so a field added here usually needs its counterpart there. The configuration is only
    ''' read, except that a missing favorites list is replaced by an empty one.
    ''' </summary>
    Public Sub loadData(ByVal _edmVault As EdmVault5, ByVal r_rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal _myEpdmStandard As myPDMStandard2013.Standard)

        'on charge les informations du coffre
        edmVault = _edmVault
        pdmStandard = _myEpdmStandard

#Region "Chargement des données"

        'on charge les informations du coffre
        If edmVault.IsLoggedIn = False Then
            ' Logs in with the vault's own name, passing this control's window handle as the
            ' parent window.
            edmVault.LoginAuto(edmVault.Name, Me.Handle.ToInt32)
        End If

#End Region

#Region "Charger Menu"

        PDMSearch_swfcbActivate.Checked = r_rtcmTaskConfigMng.Configuration.PDMSearch_Activate
        ' Setting Checked raises CheckedChanged only when the value changes. The handler is
        ' therefore called directly, so the dependent controls follow the saved value even when it
        ' matches the designer default.
        PDMSearch_swfcbActivate_CheckedChanged(Nothing, Nothing)

        ' A missing menu name falls back to the default path; a saved empty string is kept as it
        ' is.
        If r_rtcmTaskConfigMng.Configuration.PDMSearch_ActivateName Is Nothing Then
            swftxtNameMenuPDMSearch.Text = "myPDMtools\PDMSearch"
        Else
            swftxtNameMenuPDMSearch.Text = r_rtcmTaskConfigMng.Configuration.PDMSearch_ActivateName
        End If

        PDMSearch_swfcbDiplayValues.Checked = r_rtcmTaskConfigMng.Configuration.PDMSearch_DisplayValues
        PDMSearch_swfcbRespectCase.Checked = r_rtcmTaskConfigMng.Configuration.PDMSearch_RespectCase

#End Region

#Region "Charger Groups et Utilisateur"

        Dim nPos5 As IEdmPos5
        Dim edmUserMgr = CType(edmVault, IEdmUserMgr5)
        ' Walks the vault's user groups with the position cursor: GetNextUserGroup returns the
        ' current group and advances nPos5 until it becomes null.
        nPos5 = edmUserMgr.GetFirstUserGroupPosition
        swflvGroupsUsers.Items.Clear()

        While Not nPos5.IsNull
            Dim Groups = edmUserMgr.GetNextUserGroup(nPos5)
            Dim Groups_N As ListViewItem
            Groups_N = swflvGroupsUsers.Items.Add(Groups.Name)
            Groups_N.ImageIndex = 0
            ' Saved rights are matched to a group by name. A group with no saved entry, or with no
            ' saved list at all, starts with all three rights off.
            If r_rtcmTaskConfigMng.Configuration.PDMSearch_GroupRights IsNot Nothing Then
                Dim PDMSearch_stRights As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights
                PDMSearch_stRights = r_rtcmTaskConfigMng.Configuration.PDMSearch_GroupRights.Find(Function(m1 As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights) m1.NameOfGroup = Groups_N.Text)
                If PDMSearch_stRights IsNot Nothing Then
                    Dim TaskConfig_stPDMSearchOptions As stRights = New stRights
                    TaskConfig_stPDMSearchOptions.swfcbWatchPDMSearch = PDMSearch_stRights.SeePDMSearch
                    TaskConfig_stPDMSearchOptions.swfcbWatchPublicFavory = PDMSearch_stRights.SeePublicFavorites
                    TaskConfig_stPDMSearchOptions.swfcbAddPublicSearch = PDMSearch_stRights.AddPublicSearch
                    Groups_N.Tag = TaskConfig_stPDMSearchOptions
                Else
                    Groups_N.Tag = New stRights
                End If
            Else
                Groups_N.Tag = New stRights
            End If

        End While

#End Region

#Region "Chargement de la comboBox"

        ' The seven translated entries always head the column list; swftsAddColumn_Click later
        ' appends vault variable names after them.
        swfcbVar.Items.Clear()

        swfcbVar.Items.Add(_myEpdmStandard.mcmyCAD.Traduction2("PDMSearch.msg030", "", "", "", "", "", ""))
        swfcbVar.Items.Add(_myEpdmStandard.mcmyCAD.Traduction2("PDMSearch.msg031", "", "", "", "", "", ""))
        swfcbVar.Items.Add(_myEpdmStandard.mcmyCAD.Traduction2("PDMSearch.msg032", "", "", "", "", "", ""))
        swfcbVar.Items.Add(_myEpdmStandard.mcmyCAD.Traduction2("PDMSearch.msg033", "", "", "", "", "", ""))
        swfcbVar.Items.Add(_myEpdmStandard.mcmyCAD.Traduction2("PDMSearch.msg034", "", "", "", "", "", ""))
        swfcbVar.Items.Add(_myEpdmStandard.mcmyCAD.Traduction2("PDMSearch.msg035", "", "", "", "", "", ""))
        swfcbVar.Items.Add(_myEpdmStandard.mcmyCAD.Traduction2("PDMSearch.msg036", "", "", "", "", "", ""))

#End Region

#Region "Charger Aperçu"

        swflvColumnResult.Columns.Clear()

        ' Saved preview entries are column titles in display order, as storeData writes them.
        If r_rtcmTaskConfigMng.Configuration.PDMSearch_lstPreview IsNot Nothing Then
            For Each element In r_rtcmTaskConfigMng.Configuration.PDMSearch_lstPreview
                swflvColumnResult.Columns.Add(element)
                swflvColumnResult.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            Next
        End If

#End Region

#Region "Charger favoris"

        If r_rtcmTaskConfigMng.Configuration.PDMSearch_lstFavorite Is Nothing Then
            r_rtcmTaskConfigMng.Configuration.PDMSearch_lstFavorite = New List(Of myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchFavorite)
        End If

        swftvFavorite.Nodes.Clear()
        ' Root 0 holds public favorites and root 1 the user ones. The blue colour marks these two
        ' roots so swftsbDeleteFavorite_Click will not remove them, and storeData reads the
        ' children of both roots by index.
        swftvFavorite.Nodes.Add(_myEpdmStandard.mcmyCAD.Traduction2("PDMSearch.msg027", "", "", "", "", "", ""))
        swftvFavorite.Nodes.Add(_myEpdmStandard.mcmyCAD.Traduction2("PDMSearch.msg028", "", "", "", "", "", ""))
        swftvFavorite.Nodes(0).ForeColor = Color.Blue
        swftvFavorite.Nodes(1).ForeColor = Color.Blue

        For Each favorite In r_rtcmTaskConfigMng.Configuration.PDMSearch_lstFavorite
            ' Only the exact type "Public" goes under root 0; any other value, including an empty
            ' one, lands under root 1.
            If favorite.SeachType = "Public" Then
                swftvFavorite.Nodes(0).Nodes.Add(favorite.NameSearch)
                swftvFavorite.ExpandAll

            Else
                swftvFavorite.Nodes(1).Nodes.Add(favorite.NameSearch)
                swftvFavorite.ExpandAll
            End If
        Next

#End Region

        'width
        PDMSearch_UserPanel1.Width = 720
        PDMSearch_UserPanel2.Width = 720
        PDMSearch_UserPanel3.Width = 720
        PDMSearch_UserPanel4.Width = 720

        ' ResizeForm replaces the fixed widths just set with ones derived from the control's
        ' current width and scrollbar.
        ResizeForm()

        ' The help icon is shown only when the internet check passes.
        If pdmStandard.mcmyCAD.IsInternet = False Then
            swfpbHelp.Visible = False
        Else
            swfpbHelp.Visible = True
        End If

    End Sub

#End Region

#Region "Interaction du contrôle"

    ''' <summary>
    ''' Reveals the column picker and appends every vault variable name not already listed, so
    ''' repeated clicks add no duplicates and the seven translated entries stay at the top.
    ''' </summary>
    Private Sub swftsAddColumn_Click(sender As Object, e As EventArgs) Handles PDMSearch_swftsAddColumn.Click
        PDMSearch_Label4.Visible = True
        Dim nPos5 As IEdmPos5 = Nothing
        Dim mColumnDynamique As New ListViewItem
        Dim edmVariableMgr As IEdmVariableMgr5
        edmVariableMgr = edmVault
        nPos5 = edmVariableMgr.GetFirstVariablePosition
        While Not nPos5.IsNull
            Select Case True
                Case Else
                    Dim edmVariable As IEdmVariable5 = edmVariableMgr.GetNextVariable(nPos5)
                    If Not swfcbVar.Items.Contains(edmVariable.Name) Then swfcbVar.Items.Add(edmVariable.Name)
            End Select
        End While
        swfcbVar.Visible = True
        swfcbVar.Focus()
    End Sub

    ''' <summary>
    ''' Each change of selection appends one column titled with the picked text; the same title can
    ''' be added more than once.
    ''' </summary>
    Private Sub swfcbVar_SelectedValueChanged(sender As Object, e As EventArgs) Handles swfcbVar.SelectedValueChanged
        swflvColumnResult.Columns.Add(swfcbVar.Text)
        swflvColumnResult.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub swfbOK_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' ImageIndex 0 marks a header for deletion and -1 clears the mark, so clicks toggle it. For
    ''' example, a header at -1 becomes 0 on the first click and -1 again on the second. The delete
    ''' button is enabled after any click, whether marked or not.
    ''' </summary>
    Private Sub swflvColumnResult_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles swflvColumnResult.ColumnClick
        If swflvColumnResult.Columns(e.Column).ImageIndex <> 0 Then
            swflvColumnResult.Columns(e.Column).ImageIndex = 0
            swflvColumnResult.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Else
            swflvColumnResult.Columns(e.Column).ImageIndex = -1
            swflvColumnResult.Columns(e.Column).TextAlign = HorizontalAlignment.Left
            swflvColumnResult.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        End If
        PDMSearch_swftsDeleteColumn.Enabled = True
    End Sub

    ''' <summary>
    ''' Disposing a ColumnHeader removes it from its ListView, so each header still marked, that is
    ''' with ImageIndex other than -1, is taken out.
    ''' </summary>
    Private Sub swftsDeleteColumn_Click(sender As Object, e As EventArgs) Handles PDMSearch_swftsDeleteColumn.Click
        For Each element As ColumnHeader In swflvColumnResult.Columns
            If element.ImageIndex <> -1 Then
                swflvColumnResult.Columns(element.Index).Dispose()
            End If
        Next
        PDMSearch_swftsDeleteColumn.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the clicked group's rights into the three check boxes. Setting each box raises its
    ''' CheckedChanged handler, which rewrites the Tag from all three boxes. After the third
    ''' assignment the Tag again holds exactly the group's rights.
    ''' </summary>
    Private Sub swflvGroupsUsers_Click(sender As Object, e As EventArgs) Handles swflvGroupsUsers.Click
        If Panel1.Enabled = False Then
            Panel1.Enabled = True
        End If
        Dim ListViewItem As ListViewItem = swflvGroupsUsers.SelectedItems(0)
        Dim objRights As stRights = New stRights
        ' stRights is a structure, so this unboxes a copy; changes to objRights would not reach
        ' the Tag.
        objRights = ListViewItem.Tag
        PDMSearch_swfcbWatchPDMSearch.Checked = objRights.swfcbWatchPDMSearch
        PDMSearch_swfcbWatchPublicFavory.Checked = objRights.swfcbWatchPublicFavory
        PDMSearch_swfcbAddPublicSearch.Checked = objRights.swfcbAddPublicSearch
        Panel1.Refresh()
    End Sub

    Private Sub swftsbDeleteFavorite_Click(sender As Object, e As EventArgs) Handles PDMSearch_swftsbDeleteFavorite.Click, swftsmDeleteFavorite.Click
        Dim selectedNode As TreeNode = swftvFavorite.SelectedNode
        If selectedNode IsNot Nothing Then
            ' The two blue roots must stay, because storeData reads Nodes(0) and Nodes(1).
            If selectedNode.ForeColor <> Color.Blue Then
                selectedNode.Remove()
            End If
        End If
    End Sub

#End Region

#Region "Retour des données du contrôle"

    ''' <summary>
    ''' Writes every section back into the configuration and returns True only if nothing failed. On
    ''' False a message has been shown, and the fields handled before the failure have already been
    ''' changed.
    ''' </summary>
    Public Function storeData(ByRef r_rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal myPDMStandard As myPDMStandard2013.Standard) As Boolean
        Try
#Region "Ajouter les Favoris "

            r_rtcmTaskConfigMng.Configuration.PDMSearch_Activate = PDMSearch_swfcbActivate.Checked
            r_rtcmTaskConfigMng.Configuration.PDMSearch_ActivateName = swftxtNameMenuPDMSearch.Text

            r_rtcmTaskConfigMng.Configuration.PDMSearch_DisplayValues = PDMSearch_swfcbDiplayValues.Checked
            r_rtcmTaskConfigMng.Configuration.PDMSearch_RespectCase = PDMSearch_swfcbRespectCase.Checked

            If r_rtcmTaskConfigMng.Configuration.PDMSearch_GroupRights IsNot Nothing Then
                ' Rights are rebuilt from scratch: the saved list is emptied, then each group in
                ' the list view is re-added with its current Tag. Saved entries for groups not in
                ' the list view therefore drop out.
                r_rtcmTaskConfigMng.Configuration.PDMSearch_GroupRights.Clear()
            End If

            For Each element As ListViewItem In swflvGroupsUsers.Items
                Dim PDMSearch_NameOfGroup As String = element.Text
                Dim ListViewItem As ListViewItem = element
                Dim Rights As stRights = ListViewItem.Tag
                Dim PDMSearch_SeePDMSearch As Boolean = IIf(Rights.swfcbWatchPDMSearch = False, False,True)
                ListViewItem = element
                Rights = ListViewItem.Tag
                Dim PDMSearch_SeePublicFavorites As Boolean = IIf(Rights.swfcbWatchPublicFavory = False, False, True)
                ListViewItem = element
                Rights = ListViewItem.Tag
                Dim PDMSearch_AddPublicSearch As Boolean = IIf(Rights.swfcbAddPublicSearch = False, False, True)
                Dim PDMSearch_Rights As New myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights(PDMSearch_NameOfGroup, PDMSearch_SeePDMSearch, PDMSearch_SeePublicFavorites, PDMSearch_AddPublicSearch)
                ' The group ID is looked up in the vault by the group name at save time.
                PDMSearch_Rights.GroupID = CType(edmVault, IEdmUserMgr5).GetUserGroup(PDMSearch_NameOfGroup).ID
                PDMSearch_Rights.GroupID = CType(edmVault, IEdmUserMgr5).GetUserGroup(PDMSearch_NameOfGroup).ID
                If r_rtcmTaskConfigMng.Configuration.PDMSearch_GroupRights Is Nothing Then
                    r_rtcmTaskConfigMng.Configuration.PDMSearch_GroupRights = New List(Of myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights)
                End If
                r_rtcmTaskConfigMng.Configuration.PDMSearch_GroupRights.Add(PDMSearch_Rights)
            Next

#End Region

#Region "Apperçu d'affichage des résultats"

            ' One placeholder slot is added per column, then each header replaces the slot at its
            ' DisplayIndex, so the saved order is the on-screen order after any drag. Example:
            ' headers A, B, C shown at positions 2, 0, 1 give the list B, C, A.
            If r_rtcmTaskConfigMng.Configuration.PDMSearch_lstPreview Is Nothing Then
                r_rtcmTaskConfigMng.Configuration.PDMSearch_lstPreview = New List(Of String)
            End If
            r_rtcmTaskConfigMng.Configuration.PDMSearch_lstPreview.Clear()

            If swflvColumnResult IsNot Nothing Then
                For Each element As ColumnHeader In swflvColumnResult.Columns
                    r_rtcmTaskConfigMng.Configuration.PDMSearch_lstPreview.Add("")
                Next
                For Each element As ColumnHeader In swflvColumnResult.Columns
                    r_rtcmTaskConfigMng.Configuration.PDMSearch_lstPreview.RemoveAt(element.DisplayIndex)
                    r_rtcmTaskConfigMng.Configuration.PDMSearch_lstPreview.Insert(element.DisplayIndex, element.Text)
                Next
            End If

#End Region

#Region "Ajouter les Favoris "

            ' Names from both roots are merged, so the matching below ignores whether a favorite
            ' is public or user.
            Dim LstTaskcofigFavorite As List(Of String) = New List(Of String)
            Dim NodesPublic As TreeNodeCollection = swftvFavorite.Nodes(0).Nodes
            Dim NodesUser As TreeNodeCollection = swftvFavorite.Nodes(1).Nodes
            If NodesPublic IsNot Nothing Then
                For Each node As TreeNode In NodesPublic
                    LstTaskcofigFavorite.Add(node.Text)
                Next
            End If
            If NodesUser IsNot Nothing Then
                For Each node As TreeNode In NodesUser
                    LstTaskcofigFavorite.Add(node.Text)
                Next
            End If

            If r_rtcmTaskConfigMng.Configuration.PDMSearch_lstFavorite Is Nothing Then
                r_rtcmTaskConfigMng.Configuration.PDMSearch_lstFavorite = New List(Of myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchFavorite)
            End If

            ' Favorites are only removed here, never added. Each saved favorite whose name is not
            ' in the tree is collected, then removed in a second pass so the list is not changed
            ' while it is being enumerated.
            Dim lstFavorite_ToDelete As New List(Of myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchFavorite)
            If r_rtcmTaskConfigMng.Configuration.PDMSearch_lstFavorite IsNot Nothing Then
                For Each element As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchFavorite In r_rtcmTaskConfigMng.Configuration.PDMSearch_lstFavorite
                    If LstTaskcofigFavorite.Find(Function(m1 As String) m1 = element.NameSearch) = Nothing Then
                        lstFavorite_ToDelete.Add(element)
                    End If
                Next
            End If

            If lstFavorite_ToDelete IsNot Nothing Then
                For Each element As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchFavorite In lstFavorite_ToDelete
                    r_rtcmTaskConfigMng.Configuration.PDMSearch_lstFavorite.Remove(element)
                Next
            End If

#End Region

            ' Activating the search needs an SQL user name. With one present, the SQL view and
            ' function are created with the stored credentials, and a False result stops the save.
            If PDMSearch_swfcbActivate.Checked = True Then
                If r_rtcmTaskConfigMng.Configuration.General_UserSQL = "" Then
                    If PDMSearch_swfcbActivate.Checked = True Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg048", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
                If myPDMStandard.mcPdm.CreateSQL_ViewAndFunction(r_rtcmTaskConfigMng.Configuration.General_UserSQL, r_rtcmTaskConfigMng.Configuration.General_SQLPassWord, edmVault) = False Then
                    If PDMSearch_swfcbActivate.Checked = True Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg063", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            End If

            Return True

        Catch ex As Exception
            ' Any exception along the way is reported and turned into a False result.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try

    End Function

#End Region

#Region "Fonctions UserControl"
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each of the three CheckedChanged handlers builds a fresh stRights from all three boxes and
    ''' stores it in the selected group's Tag, replacing the previous value. They read
    ''' SelectedItems(0), so they act on the first selected group.
    ''' </summary>
    Private Sub swfcbWatchPDMSearch_CheckedChanged(sender As Object, e As EventArgs) Handles PDMSearch_swfcbWatchPDMSearch.CheckedChanged
        Dim ListViewItem As ListViewItem = swflvGroupsUsers.SelectedItems(0)
        Dim myObject As stRights
        myObject.swfcbWatchPDMSearch = PDMSearch_swfcbWatchPDMSearch.Checked
        myObject.swfcbWatchPublicFavory = PDMSearch_swfcbWatchPublicFavory.Checked
        myObject.swfcbAddPublicSearch = PDMSearch_swfcbAddPublicSearch.Checked
        ListViewItem.Tag = myObject
    End Sub

    Private Sub swfcbWatchPublicFavory_CheckedChanged(sender As Object, e As EventArgs) Handles PDMSearch_swfcbWatchPublicFavory.CheckedChanged
        Dim ListViewItem As ListViewItem = swflvGroupsUsers.SelectedItems(0)
        Dim myObject As stRights
        myObject.swfcbWatchPDMSearch = PDMSearch_swfcbWatchPDMSearch.Checked
        myObject.swfcbWatchPublicFavory = PDMSearch_swfcbWatchPublicFavory.Checked
        myObject.swfcbAddPublicSearch = PDMSearch_swfcbAddPublicSearch.Checked
        ListViewItem.Tag = myObject
    End Sub

    Private Sub swfcbAddPublicSearch_CheckedChanged(sender As Object, e As EventArgs) Handles PDMSearch_swfcbAddPublicSearch.CheckedChanged
        Dim ListViewItem As ListViewItem = swflvGroupsUsers.SelectedItems(0)
        Dim myObject As stRights
        myObject.swfcbWatchPDMSearch = PDMSearch_swfcbWatchPDMSearch.Checked
        myObject.swfcbWatchPublicFavory = PDMSearch_swfcbWatchPublicFavory.Checked
        myObject.swfcbAddPublicSearch = PDMSearch_swfcbAddPublicSearch.Checked
        ListViewItem.Tag = myObject
    End Sub

    ''' <summary>
    ''' Raised by panels 3 and 4 after they expand or collapse; ResizeForm then recalculates the
    ''' control's height so it follows the new panel sizes.
    ''' </summary>
    Private Sub PDMSearch_UserPanel4_mcAfterExpandChange(sender As Object, Expanded As Boolean) Handles PDMSearch_UserPanel3.mcAfterExpandChange, PDMSearch_UserPanel4.mcAfterExpandChange
        Me.PDMSearch_UserPanel4.AllControlLocalize(True)
        If Me.Parent IsNot Nothing Then
            Me.Parent.Select()
        End If
        ResizeForm()
    End Sub

    Private Sub PDMSearch_UserPanel4_Paint(sender As Object, e As PaintEventArgs) Handles PDMSearch_UserPanel4.Paint
    End Sub

    Private Sub cuControlPDMSearch_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' Stretches the four panels to the control's width, less 20 with a vertical scrollbar or 8
    ''' without, then sets the height to the panel heights plus 5 between panels and 10 below.
    ''' Example: width 740 with a scrollbar gives panels 720 wide, and panel heights 100, 200, 150
    ''' and 120 give a height of 595.
    ''' </summary>
    Sub ResizeForm()
        Dim panelWidth = Me.Width
        If Me.VerticalScroll.Visible = True Then
            panelWidth -= 20
        Else
            panelWidth -= 8
        End If
        PDMSearch_UserPanel1.Width = panelWidth
        PDMSearch_UserPanel2.Width = panelWidth
        PDMSearch_UserPanel3.Width = panelWidth
        PDMSearch_UserPanel4.Width = panelWidth
        Me.Height = PDMSearch_UserPanel1.Height + 5 + PDMSearch_UserPanel2.Height + 5 +
                    PDMSearch_UserPanel3.Height + 5 + PDMSearch_UserPanel4.Height + 10

        'Options de recherche
        TableLayoutPanel2.Width = PDMSearch_UserPanel1.Width - 40
    End Sub

    ''' <summary>
    ''' The help topic is taken from the clicked icon's Tag.
    ''' </summary>
    Private Sub swfpbHelp_Click(sender As Object, e As EventArgs) Handles swfpbHelp.Click
        pdmStandard.mcmyCAD.ShowHelp(sender.tag, "", Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' Rights of one group, kept in its list item's Tag and passed between loadData, the check box
    ''' handlers and storeData.
    ''' </summary>
    Public Structure stRights
        Public swfcbWatchPDMSearch As Boolean
        Public swfcbWatchPublicFavory As Boolean
        Public swfcbAddPublicSearch As Boolean
    End Structure

    ''' <summary>
    ''' Unchecking activation disables the menu name, both option boxes and panels 2 to 4; panel 1
    ''' is left as it is.
    ''' </summary>
    Private Sub PDMSearch_swfcbActivate_CheckedChanged(sender As Object, e As EventArgs) Handles PDMSearch_swfcbActivate.CheckedChanged
        swftxtNameMenuPDMSearch.Enabled = PDMSearch_swfcbActivate.Checked
        PDMSearch_UserPanel2.Enabled = PDMSearch_swfcbActivate.Checked
        PDMSearch_UserPanel3.Enabled = PDMSearch_swfcbActivate.Checked
        PDMSearch_UserPanel4.Enabled = PDMSearch_swfcbActivate.Checked
        PDMSearch_swfcbRespectCase.Enabled = PDMSearch_swfcbActivate.Checked
        PDMSearch_swfcbDiplayValues.Enabled = PDMSearch_swfcbActivate.Checked
    End Sub

End Class

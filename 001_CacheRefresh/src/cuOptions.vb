' Edits the CacheRefresh task settings held by a myPDMtools_SaveLoadOptions(Of TaskConfigData)
' object, shown as a tree of machines and a list of vault users. loadData must run first: it
' stores the vault and the myPDMStandard2013.Standard helper that every other handler uses, then
' fills the tree, the text boxes and the user list. Under one root, each machine node holds five
' category nodes, and each category holds vault-relative folder paths. Every node's Tag holds an
' enmTypeFonction value that drives the menu states, the copy/paste rules, deletion and the
' read-back in storeData. storeData rebuilds the configuration from the controls and writes the
' encoded login, password, vault name and comment to an XML settings file in the chosen folder.
Imports myPDMStandard2013.myPDMtools
Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.FolderSelect

Public Class cuOptions

#Region "Declarations des variables locales"
    ''' <summary>
    ''' Vault set by loadData and read by the other handlers for its name, its root folder path, its
    ''' user enumeration and the folder searches in addFolderInnode, so no handler works before
    ''' loadData has run.
    ''' </summary>
    Dim edmVault As IEdmVault5

    ''' <summary>
    ''' le pointeur vers le coffre myCAD
    ''' </summary>
    Dim myEpdmStandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' Floating editor opened over a password cell by swflvUsers_DoubleClick. At most one is kept:
    ''' a new double click closes and disposes the previous one, and Clear_swffModifyProp lets the
    ''' host do the same.
    ''' </summary>
    Dim oFormPropValue As CacheRefresh.swffModifyProp
#End Region


    ''' <summary>
    ''' Each value is stored in a node's Tag and is also used directly as that node's ImageIndex, so
    ''' a value also picks an icon position in the tree's image list. The unnamed values 6, 7 and 9
    ''' appear only in Case lists, and 7 is also the image given to folder paths the vault search
    ''' cannot place.
    ''' </summary>
    Enum enmTypeFonction
        ClearCache = 0
        GetFile = 1
        UnLockFile = 2
        Computer = 3
        Folder = 4
        MachinesList = 5
        UnLockFileAndLock = 8
        DestroyFiles = 10
    End Enum

    ''' <summary>
    ''' Clipboard for copy/paste inside the tree, holding a clone made by swftsmCopy_Click. Its Tag
    ''' decides where a paste is allowed: Computer clones go under the machine list, Folder clones
    ''' go under a category node. A successful paste sets it back to Nothing.
    ''' </summary>
    Dim CopyTreeView As TreeNode

#Region "Public"

    ''' <summary>
    ''' Fills the control from the saved configuration in this order: root and machine subtrees,
    ''' exe/settings folder, decoded credentials and comment read from that folder, auto-connect
    ''' flag, menu translations, then the sorted vault users with masked passwords. Any exception is
    ''' logged and ends the fill, leaving the controls as far as they got.
    ''' </summary>
    Public Sub loadData(_Vault As IEdmVault5, r_rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData), _myEpdmStandard As myPDMStandard2013.Standard)

        Dim oNode As TreeNode
        Dim sUser As String
        Dim oListViewItem As ListViewItem
        Dim oVaultUserMgr As IEdmUserMgr5
        Dim oPos As IEdmPos5
        Dim oUser As IEdmUser5
        Try
            edmVault = _Vault
            myEpdmStandard = _myEpdmStandard
            ' The help picture button stays visible only when IsInternet is true.
            If Not myEpdmStandard.mcmyCAD.IsInternet Then swfpbOptions.Visible = False

            swftvMachine.Nodes.Clear()
            ' The root always sits at Nodes(0). storeData, AddMachine_Click, the paste handler and
            ' collapse all read machines from Nodes(0).Nodes. Its Tag is MachinesList, but it
            ' shows the Computer icon.
            oNode = swftvMachine.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg001", "", "", "", "", "", ""))
            oNode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.Computer
            oNode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.Computer
            oNode.Tag = enmTypeFonction.MachinesList

            ' The null-conditional call skips a configuration with no machine list. Otherwise each
            ' saved machine becomes a subtree through loadComputer.
            r_rtcmTaskConfigMng.Configuration.CacheRefresh_ListComputer?.ForEach(AddressOf loadComputer)

            swftvMachine.ExpandAll()

            swftbPath.Text = r_rtcmTaskConfigMng.Configuration.CacheRefresh_FolderExe

            ' The saved folder is both shown and passed as the location argument of GetXMLSetting.
            ' The credentials therefore come from the settings file in that folder, and an empty
            ' path leaves the location to GetXMLSetting.
            Dim sPath As String = r_rtcmTaskConfigMng.Configuration.CacheRefresh_FolderExe
            ' Each value read goes through DecodingText with the same "OL" argument that storeData
            ' and Button1_Click pass to EncodingText, so the boxes show plain text.
            swftbLogin.Text = myEpdmStandard.mcStandard.DecodingText(myEpdmStandard.mcmyCAD.GetXMLSetting("Options", "User", "nfwfB4T746sY8Adpkvh2Zg==", , , sPath), "OL")
            swftbPwd.Text = myEpdmStandard.mcStandard.DecodingText(myEpdmStandard.mcmyCAD.GetXMLSetting("Options", "Password", "", , , sPath), "OL")
            swftbComment.Text = myEpdmStandard.mcStandard.DecodingText(myEpdmStandard.mcmyCAD.GetXMLSetting("Options", "Comment", "VJAwPXn40bhQlzgYTYvYAEv0ONUJEVOyzLkxKg4WRvg=", , , sPath), "OL")

            CacheRefreshcbConnectAuto.Checked = r_rtcmTaskConfigMng.Configuration.CacheRefresh_ConnectAuto

            myEpdmStandard.mcmyCAD.TraductionsForm(swfcmsMenu1, swfcmsMenu1)

            ' The same vault object is used through its user-manager interface to walk all vault
            ' users.
            oVaultUserMgr = edmVault
            oPos = oVaultUserMgr.GetFirstUserPosition()
            Dim sPwd As String = ""

            Dim lstUsers As New List(Of String)
            swflvUsers.Items.Clear()

            ' Standard position enumeration: GetNextUser returns the user at oPos and advances it,
            ' and the loop ends when the position becomes null.
            While Not oPos.IsNull
                oUser = oVaultUserMgr.GetNextUser(oPos)
                lstUsers.Add(oUser.Name)
            End While

            ' Names are sorted before the rows are created, so the list order does not depend on
            ' the order the vault returns them in.
            lstUsers.Sort()
            For Each sUser In lstUsers
                sPwd = ""
                oListViewItem = swflvUsers.Items.Add(sUser)
                oListViewItem.ImageIndex = 9

                ' A saved password is looked up by exact user name. Users with no saved entry, or
                ' a configuration with no dictionary at all, end up with an empty password.
                If Not r_rtcmTaskConfigMng.Configuration.CacheRefresh_lstUsers Is Nothing Then
                    If r_rtcmTaskConfigMng.Configuration.CacheRefresh_lstUsers.ContainsKey(sUser) Then sPwd = r_rtcmTaskConfigMng.Configuration.CacheRefresh_lstUsers(sUser)
                End If

                Dim sPwdLoad As String = ""


                ' The cell shows one asterisk per character, and the real text goes into the
                ' subitem's Tag, which storeData reads back. For example, "abc" shows as "***"
                ' with Tag "abc". A Nothing value becomes an empty cell and an empty Tag, so
                ' storeData never saves Nothing from here.
                If Not sPwd Is Nothing Then
                    For Each car As Char In sPwd
                        sPwdLoad += "*"
                    Next
                Else
                    sPwdLoad = ""
                    sPwd = ""
                End If
                oListViewItem.SubItems.Add(sPwdLoad)
                oListViewItem.SubItems.Item(1).Tag = sPwd

            Next
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'LoadData'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one machine subtree under the root with the five category nodes in a fixed order:
    ''' ClearCache, GetFile, UnLockFile, UnLockFileAndLock, DestroyFiles. Each category is filled
    ''' from its own saved list: lstClearCache, lstGetLastVersion, lstLockFile, lstLockFile_2 and
    ''' lstDestroyFiles. AddMachine_Click creates the same five nodes in the same order, and
    ''' GetListInfoToMachine maps them back to lists by Tag.
    ''' </summary>
    Private Sub loadComputer(tcInfoComputer As TaskConfigData.TaskComputer)
        Dim oNodeController As TreeNode
        Dim oNode As TreeNode
        Try
            oNodeController = swftvMachine.Nodes(0).Nodes.Add(tcInfoComputer.ComputerName)
            oNodeController.Tag = enmTypeFonction.Computer
            oNodeController.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.Computer
            oNodeController.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.Computer

            oNode = oNodeController.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg002", "", "", "", "", "", ""))
            oNode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.ClearCache
            oNode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.ClearCache
            oNode.Tag = enmTypeFonction.ClearCache


            ' Every saved path goes through addFolderInnode, so loading repeats its overlap checks
            ' and its vault search per path. Overlapping saved paths can show a message box or
            ' drop a deeper path while loading. The Boolean the lambda returns is ignored by
            ' ForEach.
            tcInfoComputer.lstClearCache?.ForEach(Function(x) addFolderInnode(x, oNode))

            oNode = oNodeController.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg003", "", "", "", "", "", ""))
            oNode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.GetFile
            oNode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.GetFile
            oNode.Tag = enmTypeFonction.GetFile
            tcInfoComputer.lstGetLastVersion?.ForEach(Function(x) addFolderInnode(x, oNode))

            oNode = oNodeController.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg004", "", "", "", "", "", ""))
            oNode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.UnLockFile
            oNode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.UnLockFile
            oNode.Tag = enmTypeFonction.UnLockFile
            tcInfoComputer.lstLockFile?.ForEach(Function(x) addFolderInnode(x, oNode))

            oNode = oNodeController.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg005", "", "", "", "", "", ""))
            oNode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock
            oNode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock
            oNode.Tag = enmTypeFonction.UnLockFileAndLock
            tcInfoComputer.lstLockFile_2?.ForEach(Function(x) addFolderInnode(x, oNode))

            oNode = oNodeController.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg009", "", "", "", "", "", ""))
            oNode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles
            oNode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles
            oNode.Tag = enmTypeFonction.DestroyFiles
            tcInfoComputer.lstDestroyFiles?.ForEach(Function(x) addFolderInnode(x, oNode))

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'LoadComputer'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the control's state back and returns True, or logs and returns False on any
    ''' exception. A failure after some assignments leaves the configuration partly updated. The XML
    ''' settings are written first, then the machine lists, folder, auto-connect flag and the
    ''' user/password dictionary.
    ''' </summary>
    Public Function storeData(ByRef r_rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData)) As Boolean

        Dim sPath As String = swftbPath.Text

        Try
            If sPath = "" Then

            End If

            ' A login with the typed credentials is tried on a new vault instance, and any
            ' exception from it is swallowed. A failed login therefore does not stop the settings
            ' from being saved.
            Try

                Dim myPTR As IEdmVault7
                myPTR = New EdmVault5

                myPTR.Login(swftbLogin.Text, swftbPwd.Text, edmVault.Name)

            Catch ex As Exception

            End Try
            ' Stored with EncodingText and the "OL" argument, which loadData reverses. The vault
            ' name is written too, though loadData does not read it back.
            myEpdmStandard.mcmyCAD.SaveXMLSetting("Options", "User", myEpdmStandard.mcStandard.EncodingText(swftbLogin.Text, "OL"), , , sPath)
            myEpdmStandard.mcmyCAD.SaveXMLSetting("Options", "Password", myEpdmStandard.mcStandard.EncodingText(swftbPwd.Text, "OL"), , , sPath)

            myEpdmStandard.mcmyCAD.SaveXMLSetting("Options", "Vault", myEpdmStandard.mcStandard.EncodingText(edmVault.Name, "OL"), , , sPath)
            myEpdmStandard.mcmyCAD.SaveXMLSetting("Options", "Comment", myEpdmStandard.mcStandard.EncodingText(swftbComment.Text, "OL"), , , sPath)

            Dim lstComputers As New List(Of TaskConfigData.TaskComputer)
            ' One TaskComputer is built per machine node, in tree order, from its text and the
            ' five lists. The lists are passed in the same category order that loadComputer reads
            ' them back in.
            For Each oNode As TreeNode In swftvMachine.Nodes(0).Nodes
                Dim lstClearCache As New List(Of String)
                Dim lstGetLastVersion As New List(Of String)
                Dim lstArchiver As New List(Of String)
                Dim lstArchiver_et_extrait As New List(Of String)
                Dim lstDetruire As New List(Of String)

                GetListInfoToMachine(oNode, lstClearCache, lstGetLastVersion, lstArchiver, lstArchiver_et_extrait, lstDetruire)
                Dim infoComputer As New TaskConfigData.TaskComputer(oNode.Text, lstClearCache, lstGetLastVersion, lstArchiver, lstArchiver_et_extrait, lstDetruire)
                lstComputers.Add(infoComputer)
            Next

            r_rtcmTaskConfigMng.Configuration.CacheRefresh_ListComputer = lstComputers
            r_rtcmTaskConfigMng.Configuration.CacheRefresh_FolderExe = swftbPath.Text
            r_rtcmTaskConfigMng.Configuration.CacheRefresh_ConnectAuto = CacheRefreshcbConnectAuto.Checked
            ' A fresh dictionary is built every time, so only users currently listed are saved.
            ' The key is the row text (the user name) and the value is the real password kept in
            ' the second subitem's Tag.
            r_rtcmTaskConfigMng.Configuration.CacheRefresh_lstUsers = New Dictionary(Of String, String)
            For Each item As ListViewItem In swflvUsers.Items
                r_rtcmTaskConfigMng.Configuration.CacheRefresh_lstUsers.Add(item.SubItems.Item(0).Text, item.SubItems.Item(1).Tag)
            Next


            Return True

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'storeData'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

#End Region

#Region "Private"
    ''' <summary>
    ''' Routes each category node under one machine to its list by the node's Tag, then copies that
    ''' category's folder paths into it. Children with any other Tag are ignored, and errors are
    ''' logged without rethrowing.
    ''' </summary>
    Private Sub GetListInfoToMachine(ByRef oNode As TreeNode, ByRef lstclear As IList(Of String), _
                                     ByRef lstget As IList(Of String), ByRef lstarchive As IList(Of String), _
                                     ByRef lstarchive_extrait As IList(Of String), _
                                     ByRef lstdestroy As IList(Of String))

        Try
            For Each oSubNode In oNode.Nodes
                Dim oEnumTypeCopy As enmTypeFonction
                oEnumTypeCopy = oSubNode.tag
                Select Case oEnumTypeCopy
                    Case CacheRefresh.cuOptions.enmTypeFonction.ClearCache
                        addFoldertoLst(oSubNode, lstclear)

                    Case CacheRefresh.cuOptions.enmTypeFonction.GetFile
                        addFoldertoLst(oSubNode, lstget)
                    Case CacheRefresh.cuOptions.enmTypeFonction.UnLockFile
                        addFoldertoLst(oSubNode, lstarchive)
                    Case CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock
                        addFoldertoLst(oSubNode, lstarchive_extrait)
                    Case CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles
                        addFoldertoLst(oSubNode, lstdestroy)

                End Select
            Next

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'GetListInfoToMachine'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Appends the text of each folder node in display order. That text is the vault-relative path,
    ''' or the whole-vault marker, as added by addFolderInnode.
    ''' </summary>
    Private Sub addFoldertoLst(oNode As TreeNode, ByRef lststring As List(Of String))
        Dim oNodeChildren As TreeNode
        For Each oNodeChildren In oNode.Nodes
            lststring.Add(oNodeChildren.Text)
        Next
    End Sub
    ''' <summary>
    ''' Selects the node under the cursor, since a right click does not change the TreeView
    ''' selection on its own. Menu and toolbar entries are then enabled by the node's Tag. The right
    ''' button mainly sets the context-menu items and the left button the toolbar items. Paste is
    ''' offered only when the clipboard fits the target: a Computer clone on the machine list or a
    ''' machine, and a Folder clone on a category.
    ''' </summary>
    Private Sub swftvMachine_MouseClick(sender As Object, e As MouseEventArgs) Handles swftvMachine.MouseClick
        Dim oNode As TreeNode
        If e.Button = MouseButtons.Right Then

            oNode = swftvMachine.GetNodeAt(e.Location)

            If oNode IsNot Nothing Then swftvMachine.SelectedNode = oNode
            If oNode Is Nothing Then Exit Sub

            Select Case CType(oNode.Tag, enmTypeFonction)

                Case CacheRefresh.cuOptions.enmTypeFonction.MachinesList
                    AddMachine.Enabled = True
                    swftsmAddFolder.Enabled = False
                    DeleteFolder.Enabled = False
                    swftsmCopy.Enabled = False
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    swftsDelete.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Computer Then
                            swftsmPaste.Enabled = True
                        Else
                            swftsmPaste.Enabled = False
                        End If

                    Else
                        swftsmPaste.Enabled = False
                        swftsPaste.Enabled = False
                    End If


                Case CacheRefresh.cuOptions.enmTypeFonction.Computer, CacheRefresh.cuOptions.enmTypeFonction.Computer
                    AddMachine.Enabled = True
                    swftsmAddFolder.Enabled = False
                    DeleteFolder.Enabled = True
                    swftsmCopy.Enabled = True
                    swftsAddFolder.Enabled = False
                    swftsModify.Enabled = True
                    ModifyMachine.Enabled = True
                    swftsDelete.Enabled = True
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Computer Then
                            swftsmPaste.Enabled = True
                        Else
                            swftsmPaste.Enabled = False
                        End If

                    Else
                        swftsmPaste.Enabled = False
                        swftsPaste.Enabled = False
                    End If
                Case CacheRefresh.cuOptions.enmTypeFonction.ClearCache, CacheRefresh.cuOptions.enmTypeFonction.ClearCache
                    AddMachine.Enabled = True
                    swftsmAddFolder.Enabled = True
                    DeleteFolder.Enabled = False
                    swftsmCopy.Enabled = False
                    swftsAddFolder.Enabled = True
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    swftsDelete.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Folder Then
                            swftsmPaste.Enabled = True
                            swftsPaste.Enabled = True
                        Else
                            swftsmPaste.Enabled = False
                        End If
                    Else
                        swftsmPaste.Enabled = False
                        swftsPaste.Enabled = False
                    End If
                Case CacheRefresh.cuOptions.enmTypeFonction.GetFile, CacheRefresh.cuOptions.enmTypeFonction.GetFile
                    AddMachine.Enabled = True
                    swftsmAddFolder.Enabled = True
                    DeleteFolder.Enabled = False
                    swftsmCopy.Enabled = False
                    swftsAddFolder.Enabled = True
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    swftsDelete.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Folder Then
                            swftsmPaste.Enabled = True
                            swftsPaste.Enabled = True
                        Else
                            swftsmPaste.Enabled = False

                        End If
                    Else
                        swftsmPaste.Enabled = False
                        swftsPaste.Enabled = False
                    End If
                Case CacheRefresh.cuOptions.enmTypeFonction.UnLockFile, CacheRefresh.cuOptions.enmTypeFonction.UnLockFile
                    AddMachine.Enabled = True
                    swftsmAddFolder.Enabled = True
                    DeleteFolder.Enabled = False
                    swftsmCopy.Enabled = False
                    swftsAddFolder.Enabled = True
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    swftsDelete.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Folder Then
                            swftsmPaste.Enabled = True
                            swftsPaste.Enabled = True
                        Else
                            swftsmPaste.Enabled = False
                        End If

                    Else
                        swftsmPaste.Enabled = False
                        swftsPaste.Enabled = False
                    End If

                Case CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock, CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock
                    AddMachine.Enabled = True
                    swftsmAddFolder.Enabled = True
                    DeleteFolder.Enabled = False
                    swftsmCopy.Enabled = False
                    swftsAddFolder.Enabled = True
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    swftsDelete.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Folder Then
                            swftsmPaste.Enabled = True
                            swftsPaste.Enabled = True
                        Else
                            swftsmPaste.Enabled = False
                        End If

                    Else
                        swftsmPaste.Enabled = False
                        swftsPaste.Enabled = False
                    End If

                Case CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles, CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles
                    AddMachine.Enabled = True
                    swftsmAddFolder.Enabled = True
                    DeleteFolder.Enabled = False
                    swftsmCopy.Enabled = False
                    swftsAddFolder.Enabled = True
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    swftsDelete.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Folder Then
                            swftsmPaste.Enabled = True
                            swftsPaste.Enabled = True
                        Else
                            swftsmPaste.Enabled = False
                        End If

                    Else
                        swftsmPaste.Enabled = False
                        swftsPaste.Enabled = False
                    End If

                ' A folder node can be deleted or copied. Paste is disabled because folder nodes
                ' take no children.
                Case CacheRefresh.cuOptions.enmTypeFonction.Folder
                    AddMachine.Enabled = True
                    swftsmAddFolder.Enabled = False
                    DeleteFolder.Enabled = True
                    swftsmCopy.Enabled = True
                    swftsmPaste.Enabled = False
                    swftsModify.Enabled = False
                    swftsDelete.Enabled = True
                    ModifyMachine.Enabled = False
            End Select

        End If

        If e.Button = MouseButtons.Left Then

            oNode = swftvMachine.GetNodeAt(e.Location)

            If oNode IsNot Nothing Then swftvMachine.SelectedNode = oNode
            If oNode Is Nothing Then Exit Sub
            Select Case CType(oNode.Tag, enmTypeFonction)
                ' Tags 6, 7 and 9 have no enum name. Left-clicking such a node jumps to the end
                ' and leaves the toolbar as it was.
                Case 6, 7, 9
                    GoTo 10
                Case CacheRefresh.cuOptions.enmTypeFonction.MachinesList
                    swftsAddMachine.Enabled = True
                    swftsAddFolder.Enabled = False
                    swftsDelete.Enabled = False
                    swftsCopy.Enabled = False
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Computer Then
                            swftsPaste.Enabled = True
                        Else
                            swftsPaste.Enabled = False
                        End If
                    Else
                        swftsPaste.Enabled = False
                    End If

                Case CacheRefresh.cuOptions.enmTypeFonction.Computer, CacheRefresh.cuOptions.enmTypeFonction.Computer
                    swftsAddMachine.Enabled = True
                    swftsAddFolder.Enabled = False
                    swftsDelete.Enabled = True
                    swftsCopy.Enabled = True
                    swftsModify.Enabled = True
                    ModifyMachine.Enabled = True
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Computer Then
                            swftsPaste.Enabled = True

                        Else
                            swftsPaste.Enabled = False

                        End If
                    Else
                        ' With an empty clipboard on a machine node, the handler jumps to the end,
                        ' so swftsPaste keeps whatever state it had before.
                        GoTo 10
                    End If
                Case CacheRefresh.cuOptions.enmTypeFonction.ClearCache, CacheRefresh.cuOptions.enmTypeFonction.ClearCache
                    swftsAddMachine.Enabled = True
                    swftsAddFolder.Enabled = True
                    swftsDelete.Enabled = False
                    swftsCopy.Enabled = False
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Folder Then
                            swftsPaste.Enabled = True
                        Else
                            swftsPaste.Enabled = False
                        End If
                    Else
                        swftsPaste.Enabled = False
                    End If
                Case CacheRefresh.cuOptions.enmTypeFonction.GetFile, CacheRefresh.cuOptions.enmTypeFonction.GetFile
                    swftsAddMachine.Enabled = True
                    swftsAddFolder.Enabled = True
                    swftsDelete.Enabled = False
                    swftsCopy.Enabled = False
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Folder Then
                            swftsPaste.Enabled = True
                        Else
                            swftsPaste.Enabled = False
                        End If
                    Else
                        swftsPaste.Enabled = False
                    End If
                Case CacheRefresh.cuOptions.enmTypeFonction.UnLockFile, CacheRefresh.cuOptions.enmTypeFonction.UnLockFile
                    swftsAddMachine.Enabled = True
                    swftsAddFolder.Enabled = True
                    swftsDelete.Enabled = False
                    swftsCopy.Enabled = False
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Folder Then
                            swftsPaste.Enabled = True
                        Else
                            swftsPaste.Enabled = False
                        End If
                    Else
                        swftsPaste.Enabled = False
                    End If

                Case CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock, CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock
                    swftsAddMachine.Enabled = True
                    swftsAddFolder.Enabled = True
                    swftsDelete.Enabled = False
                    swftsCopy.Enabled = False
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Folder Then
                            swftsPaste.Enabled = True
                        Else
                            swftsPaste.Enabled = False
                        End If
                    Else
                        swftsPaste.Enabled = False
                    End If

                Case CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles, CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles
                    swftsAddMachine.Enabled = True
                    swftsAddFolder.Enabled = True
                    swftsDelete.Enabled = False
                    swftsCopy.Enabled = False
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
                    If Not CopyTreeView Is Nothing Then
                        If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Folder Then
                            swftsPaste.Enabled = True
                        Else
                            swftsPaste.Enabled = False
                        End If
                    Else
                        swftsPaste.Enabled = False
                    End If

                Case CacheRefresh.cuOptions.enmTypeFonction.Folder
                    swftsAddMachine.Enabled = True
                    swftsAddFolder.Enabled = False
                    swftsDelete.Enabled = True
                    swftsCopy.Enabled = True
                    swftsPaste.Enabled = False
                    swftsModify.Enabled = False
                    ModifyMachine.Enabled = False
            End Select


        End If

10:
    End Sub

    ''' <summary>
    ''' Asks for a machine name and compares it, ignoring case, with every existing machine. For
    ''' example, with "PC01" present, entering "pc01" shows the duplicate message and adds nothing.
    ''' A new name gets a machine node with the five empty category nodes in the order loadComputer
    ''' uses, each tagged and iconed by its enum value.
    ''' </summary>
    Private Sub AddMachine_Click(sender As Object, e As EventArgs) Handles swftsAddMachine.Click, AddMachine.Click

        Dim onode As TreeNode
        Dim bexiste As Boolean
        Dim stOccurence As String
        Dim s As New swffMachine
        Try

            myEpdmStandard.mcmyCAD.TraductionsForm(s, s)
            If s.ShowDialog(Me.ParentForm) = DialogResult.OK Then

                stOccurence = s.swftbMachineName.Text
                onode = swftvMachine.Nodes(0)
                For Each oChildNode As TreeNode In onode.Nodes
                    If stOccurence.ToLower = oChildNode.Text.ToLower Then
                        bexiste = True
                        Dim st As String = oChildNode.Text
                        Exit For
                    ElseIf oChildNode.Text.ToLower = stOccurence.ToLower Then
                        bexiste = True
                        Dim st As String = oChildNode.Text
                        Exit For
                    End If
                Next

                If bexiste Then
                    MessageBox.Show(String.Format(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg006", "", "", "", "", "", "")), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                If bexiste = False Then

                    Dim onodeComputer As TreeNode

                    ' Machines are always added under the root, whatever node is selected.
                    onodeComputer = swftvMachine.Nodes(0).Nodes.Add(stOccurence)
                    onodeComputer.Tag = CacheRefresh.cuOptions.enmTypeFonction.Computer
                    onodeComputer.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.Computer
                    onodeComputer.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.Computer

                    onode = onodeComputer.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg002", "", "", "", "", "", ""))
                    onode.Tag = CacheRefresh.cuOptions.enmTypeFonction.ClearCache
                    onode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.ClearCache
                    onode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.ClearCache

                    onode = onodeComputer.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg003", "", "", "", "", "", ""))
                    onode.Tag = CacheRefresh.cuOptions.enmTypeFonction.GetFile
                    onode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.GetFile
                    onode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.GetFile

                    onode = onodeComputer.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg004", "", "", "", "", "", ""))
                    onode.Tag = CacheRefresh.cuOptions.enmTypeFonction.UnLockFile
                    onode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.UnLockFile
                    onode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.UnLockFile

                    onode = onodeComputer.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg005", "", "", "", "", "", ""))
                    onode.Tag = CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock
                    onode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock
                    onode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock

                    onode = onodeComputer.Nodes.Add(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg009", "", "", "", "", "", ""))
                    onode.Tag = CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles
                    onode.SelectedImageIndex = CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles
                    onode.ImageIndex = CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles

                    swftvMachine.ExpandAll()

                End If
            End If

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'AddMachine_Click'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds path stId under category node onode unless it overlaps an existing entry, then sets its
    ''' icon from a vault search. Paths are vault-relative and start with "\", so splitting on "\"
    ''' gives an empty first part and the first folder name at index 1. A child deeper than stId and
    ''' containing it is removed, because the new, shorter path covers it. A child that equals stId,
    ''' contains it, or is an ancestor with the same first folder marks stId as a duplicate. The
    ''' returned Boolean is never set, so it is always False.
    ''' </summary>
    Private Function addFolderInnode(stId As String, onode As TreeNode) As Boolean

        Dim bexiste As Boolean
        Dim stRoot As String
        stRoot = edmVault.RootFolderPath

        Try

            ' An empty path stands for the whole vault and is stored as "#" followed by the vault
            ' name. This happens, for example, when GetFoldersName strips the root from the vault
            ' root's own path.
            If stId = "" Then stId = "#" & edmVault.Name

            ' Children are copied to an array first because matching deeper children are removed
            ' inside the loop. With no children, the upper bound is -1, the array is empty and the
            ' loop does not run.
            Dim arrChildNodes(onode.Nodes.Count - 1) As TreeNode
            onode.Nodes.CopyTo(arrChildNodes, 0)
            For Each oChildNode As TreeNode In arrChildNodes
                Dim stIdParts() As String = stId.Split("\")
                Dim stChildParts() As String = oChildNode.Text.Split("\")
                Dim i As Integer = 0
                If stIdParts.Length = stChildParts.Length Then
                    If stId.ToLower = oChildNode.Text.ToLower Then
                        bexiste = True
                        Dim st As String = oChildNode.Text
                        Exit For
                    Else
                        For i = 1 To stIdParts.Length
                            If stChildParts(i) = stIdParts(i) Then
                                bexiste = True
                            Else
                                bexiste = False
                                Exit For
                            End If
                        Next
                    End If

                ElseIf stChildParts.Length < stIdParts.Length Then
                    If oChildNode.Text.ToLower.Contains(stId.ToLower) Then
                        bexiste = True
                        Exit For
                    Else
                        bexiste = False
                        If stId.ToLower.Contains(oChildNode.Text.ToLower) Then
                            If stChildParts(1) <> stIdParts(1) Then
                                bexiste = False
                                Exit For
                            Else
                                bexiste = True
                                Exit For
                            End If
                        End If
                    End If

                End If
                ' Existing entry deeper than the new one. For example, with existing "\A\B" and
                ' new "\A", "\a\b" contains "\a", so "\A\B" is removed and the flag reset, letting
                ' "\A" be added if no later child objects.
                If stChildParts.Length > stIdParts.Length Then
                    If oChildNode.Text.ToLower.Contains(stId.ToLower) Then
                        onode.Nodes.Remove(oChildNode)
                        bexiste = False
                    End If
                End If

            Next
            ' The duplicate message is formatted with the rejected path. Whether a path is a
            ' duplicate depends on the last child examined, because every branch overwrites the
            ' flag.
            If bexiste Then
                MessageBox.Show(String.Format(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg008", "", "", "", "", "", ""), stId), "CacheRefresh", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If bexiste = False Then

                Dim onode_Folder As TreeNode

                onode_Folder = onode.Nodes.Add(stId)
                ' The whole-vault entry takes the MachinesList icon and skips the vault search.
                If stId = "#" & edmVault.Name Then
                    onode_Folder.ImageIndex = cuOptions.enmTypeFonction.MachinesList
                    onode_Folder.SelectedImageIndex = cuOptions.enmTypeFonction.MachinesList
                Else

                    Dim oSearchObject As IEdmSearch5
                    Dim oSearchResult As IEdmSearchResult5

                    Dim s() As String
                    s = stId.Split("\")

                    ' Recursive search for folders only, named like the last path segment, so all
                    ' folders with that name anywhere in the vault are returned.
                    oSearchObject = edmVault.CreateSearch()
                    oSearchObject.FileName = s(s.Length - 1)
                    oSearchObject.FindFiles = False
                    oSearchObject.Recursive = True
                    oSearchObject.FindFolders = True
                    oSearchResult = oSearchObject.GetFirstResult()

                    'Première erreur : le dossier n'existe plus
                    If oSearchResult Is Nothing Then
                        onode_Folder.ImageIndex = 7
                        onode_Folder.SelectedImageIndex = 7
                    Else
                        Do While Not oSearchResult Is Nothing
                            ' A result matches only if its full path equals root plus stId. For
                            ' example, with root "C:\Vault" and stId "\A\B", it needs
                            ' "C:\Vault\A\B". The first match gives the Folder icon and ends the
                            ' loop. If there are no results, or none match, the node keeps image
                            ' 7.
                            If oSearchResult.Path = stRoot & stId Then
                                onode_Folder.ImageIndex = cuOptions.enmTypeFonction.Folder
                                onode_Folder.SelectedImageIndex = cuOptions.enmTypeFonction.Folder
                                Exit Do
                            End If
                            'Deuxieme erreur: l'endroit existe mais pas à l'endroit donne, je peut supprimer le dossier renommé
                            onode_Folder.ImageIndex = 7
                            onode_Folder.SelectedImageIndex = 7

                            oSearchResult = oSearchObject.GetNextResult()
                        Loop
                    End If

                    swftvMachine.ExpandAll()
                End If
                ' The Tag is always Folder, even for the whole-vault marker and for unresolved
                ' paths, so all of them count as folders for copy, delete and save.
                onode_Folder.Tag = cuOptions.enmTypeFonction.Folder

            End If

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'AddFolderInnode'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' recupere tout les noms de dossiers
    ''' </summary>
    Private Sub GetFoldersName(oNode As TreeNode, ByRef sFoldersName As List(Of String))
        ' Walks the selection tree depth-first, starting with the given node, and adds each
        ' checked node's folder path with the vault root removed. Each checked node's Tag is
        ' expected to be a folder object, and a cast failure is logged and ends the walk. For
        ' example, with root "C:\Vault", a checked "C:\Vault\A\B" yields "\A\B".
        Dim sRoot As String = ""
        Dim sCheckdInfo As String = ""
        Try

            If oNode.Checked Then
                Dim oFolder As IEdmFolder5
                oFolder = CType(oNode.Tag, IEdmFolder5)
                sRoot = edmVault.RootFolderPath
                sCheckdInfo = Replace(oFolder.LocalPath.ToString, sRoot, "")

                sFoldersName.Add(sCheckdInfo)
            End If
            For Each oChildNode As TreeNode In oNode.Nodes
                GetFoldersName(oChildNode, sFoldersName)
            Next

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'GetFoldersName'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Both the menu and toolbar entries open the folder picker for the selected category node,
    ''' titled after that category. On OK, every checked folder is added under that same node
    ''' through addFolderInnode, which applies the overlap rules to each.
    ''' </summary>
    Private Sub swftsmAddFolder_Click(sender As Object, e As EventArgs) Handles swftsmAddFolder.Click, swftsAddFolder.Click
        Dim swfftreeviews As swffSelection = New swffSelection(edmVault)
        Dim oTreeViewSel As TreeNode = swftvMachine.SelectedNode
        Dim lstSelecFolders As New List(Of String)
        Try

            myEpdmStandard.mcmyCAD.TraductionsForm(swfftreeviews, swfftreeviews)
            swfftreeviews.Text = "CacheRefresh"

            Select Case CType(oTreeViewSel.Tag, enmTypeFonction)
                Case CacheRefresh.cuOptions.enmTypeFonction.ClearCache
                    swfftreeviews.Text = myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg002", "", "", "", "", "", "")
                Case CacheRefresh.cuOptions.enmTypeFonction.GetFile
                    swfftreeviews.Text = myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg003", "", "", "", "", "", "")
                Case CacheRefresh.cuOptions.enmTypeFonction.UnLockFile
                    swfftreeviews.Text = myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg004", "", "", "", "", "", "")
                Case CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock
                    swfftreeviews.Text = myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg005", "", "", "", "", "", "")
                Case CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles
                    swfftreeviews.Text = myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg009", "", "", "", "", "", "")
            End Select

            If swfftreeviews.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The picker tree's first root node is where the recursive collection of checked
                ' folders starts.
                GetFoldersName(swfftreeviews.swftvSelection.Nodes(0), lstSelecFolders)

                lstSelecFolders.ForEach(Function(x) addFolderInnode(x, oTreeViewSel))
            End If

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'swftsmAddFolder_Click'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub DeleteFolder_Click(sender As Object, e As EventArgs) Handles DeleteFolder.Click, swftsDelete.Click
        Try


            ' Only machine and folder nodes are acted on. Category nodes, the root and the unnamed
            ' tags are listed so that they do nothing.
            Dim oNode As TreeNode = swftvMachine.SelectedNode
            Select Case CType(oNode.Tag, enmTypeFonction)
                Case CacheRefresh.cuOptions.enmTypeFonction.Computer
                    oNode.Nodes.Remove(oNode)
                Case CacheRefresh.cuOptions.enmTypeFonction.Folder
                    oNode.Nodes.Remove(oNode)
                Case CacheRefresh.cuOptions.enmTypeFonction.ClearCache
                Case CacheRefresh.cuOptions.enmTypeFonction.GetFile
                Case CacheRefresh.cuOptions.enmTypeFonction.UnLockFile
                Case CacheRefresh.cuOptions.enmTypeFonction.MachinesList
                Case 6
                Case 7
                Case CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock
                Case 9
                Case CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles

            End Select

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'DeleteFolder_Click'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swftsmCopy_Click(sender As Object, e As EventArgs) Handles swftsmCopy.Click, swftsCopy.Click
        Try


            ' Clone copies the node with its whole subtree and Tag, so copying a machine takes its
            ' five categories and all their folders. The toolbar paste is enabled here only for
            ' machine clones, and folder clones rely on the mouse-click handler.
            CopyTreeView = swftvMachine.SelectedNode.Clone
            If swftvMachine.SelectedNode.Tag = CacheRefresh.cuOptions.enmTypeFonction.Computer Then
                swftsPaste.Enabled = True
            End If
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'swftsmCopy_Click'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' A machine clone is renamed through the machine dialog and added under the root. A folder
    ''' clone is added under the selected node. Either way, the clipboard is cleared after a
    ''' successful paste, so each copy can be pasted once.
    ''' </summary>
    Private Sub swftsmPaste_Click(sender As Object, e As EventArgs) Handles swftsmPaste.Click, swftsPaste.Click

        Dim onode As TreeNode
        Dim bexiste As Boolean
        Dim stOccurence As String
        Dim stOccurence_ok As String

        Try

            onode = swftvMachine.Nodes(0)

            Dim s As New swffMachine

            Dim nodeSelect As TreeNode = swftvMachine.SelectedNode
            Dim stMachine_Select As String = ""
            Dim stMachine_Select_ok As String = ""

            myEpdmStandard.mcmyCAD.TraductionsForm(s, s)
            If Not CopyTreeView Is Nothing Then
                If CopyTreeView.Tag = CacheRefresh.cuOptions.enmTypeFonction.Computer Then
                    ' Names are compared with existing machines ignoring case. The message shows
                    ' the existing machine name that matched.
                    If s.ShowDialog = DialogResult.OK Then
                        stOccurence = s.swftbMachineName.Text
                        For Each oChildNode As TreeNode In onode.Nodes
                            If stOccurence.ToLower = oChildNode.Text.ToLower Then
                                bexiste = True
                                stOccurence_ok = oChildNode.Text
                                Exit For
                            ElseIf oChildNode.Text.ToLower = stOccurence.ToLower Then
                                bexiste = True
                                stOccurence_ok = oChildNode.Text
                                Exit For
                            End If
                        Next

                        If bexiste Then
                            MessageBox.Show(String.Format(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg006", "", "", "", "", "", "") & stOccurence_ok), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If

                        If bexiste = False Then
                            ' The clone itself is inserted, not a copy of it. A TreeNode can
                            ' belong to only one tree at a time, which is why the clipboard is set
                            ' to Nothing right after.
                            CopyTreeView.Text = stOccurence
                            onode.Nodes.Add(CopyTreeView)
                            swftvMachine.ExpandAll()
                            CopyTreeView = Nothing
                            swftsPaste.Enabled = False
                        End If
                    End If
                Else
                    ' For folders, the check is a case-sensitive substring test in both directions
                    ' against the target's children. For example, pasting "\A\B" where "\A" exists
                    ' is rejected because "\A\B" contains "\A". Unlike addFolderInnode, deeper
                    ' entries are not removed.
                    For Each oChildNode As TreeNode In nodeSelect.Nodes

                        If CopyTreeView.Text.Contains(oChildNode.Text) Then
                            bexiste = True
                            stMachine_Select = oChildNode.Text
                            Exit For
                        ElseIf oChildNode.Text.Contains(CopyTreeView.Text) Then
                            bexiste = True
                            stMachine_Select = oChildNode.Text
                            Exit For
                        End If
                    Next

                    If bexiste Then
                        MessageBox.Show(String.Format(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg008", "", "", "", "", "", "") & stMachine_Select), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If


                    If bexiste = False Then
                        swftvMachine.SelectedNode.Nodes.Add(CopyTreeView)
                        swftvMachine.ExpandAll()
                        CopyTreeView = Nothing
                    End If
                End If
            End If

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'swftsmPaste_Click'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' The Delete key follows the same rule as DeleteFolder_Click: only machine and folder nodes
    ''' are acted on, and every other tag is listed with an empty case.
    ''' </summary>
    Private Sub swftvMachine_KeyDown(sender As Object, e As KeyEventArgs) Handles swftvMachine.KeyDown
        Try

            Select Case e.KeyCode
                Case Keys.Delete

                    Dim oNode As TreeNode = swftvMachine.SelectedNode
                    Select Case CType(oNode.Tag, enmTypeFonction)
                        Case CacheRefresh.cuOptions.enmTypeFonction.ClearCache,
                        CacheRefresh.cuOptions.enmTypeFonction.GetFile,
                        CacheRefresh.cuOptions.enmTypeFonction.UnLockFile,
                        CacheRefresh.cuOptions.enmTypeFonction.MachinesList,
                        6,
                        7,
                        CacheRefresh.cuOptions.enmTypeFonction.UnLockFileAndLock,
                        9,
                        CacheRefresh.cuOptions.enmTypeFonction.DestroyFiles

                        Case CacheRefresh.cuOptions.enmTypeFonction.Computer
                            oNode.Nodes.Remove(oNode)
                        Case CacheRefresh.cuOptions.enmTypeFonction.Folder
                            oNode.Nodes.Remove(oNode)

                    End Select
            End Select

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'swftvMachine_KeyDown'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder picker at the current path. On OK, the chosen folder replaces the path,
    ''' which storeData uses as the settings-file location, and focus moves to the login box.
    ''' </summary>
    Private Sub swfbPath_Click(sender As Object, e As EventArgs) Handles swfbPath.Click

        Try


            Dim fl As FolderSelectDialog

            fl = myEpdmStandard.mcControl.OpenFolderDialog

            fl.InitialDirectory = swftbPath.Text
            fl.Title = myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg010", "", "", "", "", "", "")
            If fl.ShowDialog(Me.Handle) = DialogResult.OK Then
                Dim sPath As String = fl.SelectedPath
                swftbPath.Text = sPath
                swftbLogin.Focus()
            End If
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'swfbPath_Click'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the machine dialog pre-filled with the selected node's name and renames the node on
    ''' OK. The duplicate check includes the node itself, ignoring case. So renaming "PC01" to
    ''' "pc01", or confirming the name unchanged, shows the duplicate message and keeps the old
    ''' text. Only the node text changes, and its categories stay as they were.
    ''' </summary>
    Private Sub ModifyMachine_Click(sender As Object, e As EventArgs) Handles ModifyMachine.Click, swftsModify.Click


        Dim onode As TreeNode
        Dim bexiste As Boolean
        Dim stOccurence As String
        Dim stOccurence_ok As String

        Try


            Dim s As New swffMachine

            Dim nodeSelect As TreeNode = swftvMachine.SelectedNode
            Dim stMachine_Select As String = ""
            s.swftbMachineName.Text = nodeSelect.Text

            Dim stMachine_Select_ok As String = ""

            myEpdmStandard.mcmyCAD.TraductionsForm(s, s)
            If s.ShowDialog = DialogResult.OK Then
                stOccurence = s.swftbMachineName.Text
                onode = swftvMachine.Nodes(0)
                For Each oChildNode As TreeNode In onode.Nodes
                    If stOccurence.ToLower = oChildNode.Text.ToLower Then
                        bexiste = True
                        stOccurence_ok = oChildNode.Text
                        Exit For
                    ElseIf oChildNode.Text.ToLower = stOccurence.ToLower Then
                        bexiste = True
                        stOccurence_ok = oChildNode.Text
                        Exit For
                    End If
                Next

                If bexiste Then
                    MessageBox.Show(String.Format(myEpdmStandard.mcmyCAD.Traduction2("CacheRefresh.msg006", "", "", "", "", "", "") & stOccurence_ok), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                If bexiste = False Then
                    nodeSelect = swftvMachine.SelectedNode
                    nodeSelect.Text = s.swftbMachineName.Text
                End If
            End If
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("CacheRefresh: erreur dans 'ModifyMachine_Click'")
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Requires a path and a login, tests the credentials with a login to the current vault by
    ''' name, and on success writes the encoded user, password and vault name to the settings file
    ''' in that folder. A failed login shows a message and moves focus to the login box. Unlike
    ''' storeData, it does not write the comment.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim sPath As String = swftbPath.Text
        Dim myPTR As IEdmVault7

        If sPath = "" Then
            MessageBox.Show("Un chemin est requis pour le bon fonctionnement de CacheRefresh, voulez vous saisir un chemin?", "myPDMtools", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If swftbLogin.Text = "" Then
            MsgBox("Veuillez saisir un Login!")
            Exit Sub
        End If

        Try
            myPTR = New EdmVault5

            myPTR.Login(swftbLogin.Text, swftbPwd.Text, edmVault.Name)
        Catch ex As Exception
            MessageBox.Show("Login ou mot de passe incorrect!", "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            swftbLogin.Focus()
            Exit Sub
        End Try
        myEpdmStandard.mcmyCAD.SaveXMLSetting("Options", "User", myEpdmStandard.mcStandard.EncodingText(swftbLogin.Text, "OL"), , , sPath)
        myEpdmStandard.mcmyCAD.SaveXMLSetting("Options", "Password", myEpdmStandard.mcStandard.EncodingText(swftbPwd.Text, "OL"), , , sPath)
        myEpdmStandard.mcmyCAD.SaveXMLSetting("Options", "Vault", myEpdmStandard.mcStandard.EncodingText(edmVault.Name, "OL"), , , sPath)

    End Sub

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Finds which column was double-clicked from the cursor's X position, offset by the positions
    ''' of the parent form, the panel, the list and this control. It then opens the value editor
    ''' over that cell of the selected row. Clicks in column 0, the user name, open nothing, so only
    ''' the password cell is editable here.
    ''' </summary>
    Private Sub swflvUsers_DoubleClick(sender As Object, e As EventArgs) Handles swflvUsers.DoubleClick
        Try
            If swflvUsers.SelectedItems.Count = 0 Then Exit Sub
            Dim oItem = swflvUsers.SelectedItems.Item(0)

            Dim ScreenClick = Cursor.Position.X - Me.ParentForm.Left - UserPanelCacheRefresh.Left - swflvUsers.Left - Me.Left - 260

            Dim sibG As ListViewItem.ListViewSubItem = Nothing
            Dim ValG As Integer = 0
            Dim valD As Integer = 0
            Dim nColIndex As Integer
            Dim r As Rectangle

            ' Columns are visited in display order: j is the display position and i finds the
            ' column shown there. Widths accumulate until the click falls between the left and
            ' right edges. For example, with widths 120 and 100 and a click at 150, the first
            ' column ends at 120, and the second spans 120 to 220 and is chosen.
            For j As Integer = 0 To (swflvUsers.Columns.Count - 1)
                For i As Integer = 0 To swflvUsers.Columns.Count - 1

                    If swflvUsers.Columns(i).DisplayIndex = j Then
                        valD = valD + swflvUsers.Columns(i).Width

                        If ValG < ScreenClick AndAlso ScreenClick < valD Then
                            If i = 0 Then Exit Sub
                            nColIndex = i
                            sibG = oItem.SubItems(i)
                            r = sibG.Bounds
                            Exit For
                        Else
                            ValG = valD
                            Exit For
                        End If
                    End If
                Next
                If Not sibG Is Nothing Then Exit For
            Next


            Dim iLeft As Integer = 0
            For j As Integer = 0 To (swflvUsers.Columns.Count - 1)
                If swflvUsers.Columns(j).DisplayIndex < swflvUsers.Columns(nColIndex).DisplayIndex Then
                    iLeft += swflvUsers.Columns(j).Width
                End If
            Next

            If Not oFormPropValue Is Nothing Then
                oFormPropValue.Close()
                oFormPropValue.Dispose()
                oFormPropValue = Nothing
            End If

            If Not sibG Is Nothing Then
                ' The editor gets the cell's text and a reference to the subitem itself, and is
                ' placed by hand over the cell's bounds relative to the screen.
                oFormPropValue = New CacheRefresh.swffModifyProp
                oFormPropValue.stValProp = sibG.Text
                oFormPropValue.swftxtValue.Text = sibG.Text
                oFormPropValue.lsvItem = sibG
                oFormPropValue.dbWidth = r.Width
                Dim ptTopLeftTree As System.Drawing.Point = Me.ParentForm.Location

                Dim xw As Integer = ptTopLeftTree.X
                Dim yw As Integer = ptTopLeftTree.Y

                Dim ptTopLeft As System.Drawing.Point = New Point(Me.ParentForm.Location.X + UserPanelCacheRefresh.Location.X + swflvUsers.Location.X + Me.Location.X + r.X, Me.ParentForm.Location.Y + UserPanelCacheRefresh.Location.Y + swflvUsers.Location.Y + Me.Location.Y + r.Y)

                oFormPropValue.StartPosition = FormStartPosition.Manual

                oFormPropValue.Left = ptTopLeft.X + 258

                oFormPropValue.Top = ptTopLeft.Y + 95

                oFormPropValue.Visible = True
                oFormPropValue.TopMost = True

            End If
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try


    End Sub

    ''' <summary>
    ''' Lets the host close the cell editor, for example before storing. It acts only when the
    ''' editor is visible, and if closing throws, the reference is simply dropped.
    ''' </summary>
    Public Sub Clear_swffModifyProp()
        Try
            If Not oFormPropValue Is Nothing AndAlso oFormPropValue.Visible Then
                oFormPropValue.Close()
                oFormPropValue.Dispose()
                oFormPropValue = Nothing
            End If
        Catch ex As Exception
            oFormPropValue = Nothing
        End Try

    End Sub

#End Region

#Region "cevents"

    ''' <summary>
    ''' Mirrors the password box into the user row whose name matches the login box, ignoring case.
    ''' The cell gets one asterisk per character and the Tag gets the real text for storeData. For
    ''' example, with login "bob", typing "xy" sets the row "Bob" to "**". Changing only the login
    ''' does not re-sync any row.
    ''' </summary>
    Private Sub swftbPwd_TextChanged(sender As Object, e As EventArgs) Handles swftbPwd.TextChanged
        Try
            For Each oItem As ListViewItem In swflvUsers.Items
                If oItem.Text.ToLower = swftbLogin.Text.ToLower Then
                    oItem.SubItems.Item(1).Text = StrDup(swftbPwd.Text.Length, "*")
                    oItem.SubItems.Item(1).Tag = swftbPwd.Text
                End If
            Next
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Collapses each machine node, while the root stays expanded so the machine names remain
    ''' visible.
    ''' </summary>
    Private Sub swftsbCallapse_Click(sender As Object, e As EventArgs) Handles swftsbCallapse.Click
        Try


            Dim oNode As TreeNode

            oNode = swftvMachine.Nodes(0)
            For Each oChildNode As TreeNode In oNode.Nodes
                oChildNode.Collapse()
            Next
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swftsbExpand_Click(sender As Object, e As EventArgs) Handles swftsbExpand.Click
        swftvMachine.ExpandAll()
    End Sub

    Private Sub swfpbOptions_Click(sender As Object, e As EventArgs) Handles swfpbOptions.Click
        ' Help is opened for the key held in the clicked control's Tag, read late-bound.
        myEpdmStandard.mcmyCAD.ShowHelp(sender.tag, "", Nothing)
    End Sub

    Private Sub swflvUsers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvUsers.SelectedIndexChanged

    End Sub

    Private Sub cuOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub swftvMachine_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles swftvMachine.AfterSelect

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles CacheRefreshLabel1.Click

    End Sub
#End Region

End Class

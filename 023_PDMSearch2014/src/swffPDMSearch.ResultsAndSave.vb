' Sorts result items into icons and list groups, opens the selected vault files or their folders,
' and runs the search on a BackgroundWorker, laying out the results when it finishes. It also
' queries the reference tables for documents one and two levels below and above a document, and
' saves the criteria tree as a favourite. Criteria live as clPDMSearchLevels objects in the Tag of
' the swftvLevels nodes: the LostFocus handler writes them, and both save routines read them back
' through CheckNodes. Most methods catch their own exceptions, show the message, and write it to
' the log.
Option Explicit On

Imports System.Data.OleDb
Imports System.Threading
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMReplace
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myPDMTreeListView

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

#Region "Declaration"

#End Region

#Region "Propriétés pour utilisation globale"
    ''' <summary>
    ''' Picks the icon and list group from the lowercased extension of the item text. The first
    ''' matching branch wins, and each test is a substring check on the extension. For example,
    ''' "Bracket.SLDPRT" gives ".sldprt", which contains "prt", so it gets image 0 and group 0. The
    ''' control must have at least nine groups, because index 8 is used.
    ''' </summary>
    Private Sub ApplyImageIndex(ByVal LVitem As ListViewItem, ByVal blStateImageIndex As Boolean)
        Try
            '2012-04-26 modif icon
            If IO.Path.GetExtension(LVitem.Text.ToLower).Contains("prt") Then
                LVitem.ImageIndex = 0
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(0)
            ElseIf IO.Path.GetExtension(LVitem.Text.ToLower).Contains("asm") Then
                LVitem.ImageIndex = 1
                ' Only assembly and drawing items get a state image, and only when the caller asks
                ' for one. Part items never get one.
                If blStateImageIndex = True Then LVitem.StateImageIndex = 0
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(1)
            ElseIf IO.Path.GetExtension(LVitem.Text.ToLower).Contains("drw") Then
                LVitem.ImageIndex = 2
                If blStateImageIndex = True Then LVitem.StateImageIndex = 0
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(2)
            ElseIf IO.Path.GetExtension(LVitem.Text.ToLower).Contains("txt") Or IO.Path.GetExtension(LVitem.Text.ToLower).Contains("log") Then
                LVitem.ImageIndex = 3
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(3)
            ElseIf IO.Path.GetExtension(LVitem.Text.ToLower).Contains("xls") Or IO.Path.GetExtension(LVitem.Text.ToLower).Contains("xlsx") Then
                LVitem.ImageIndex = 4
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(4)
            ElseIf IO.Path.GetExtension(LVitem.Text.ToLower).Contains("doc") Or IO.Path.GetExtension(LVitem.Text.ToLower).Contains("docx") Then
                LVitem.ImageIndex = 5
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(4)
            ElseIf IO.Path.GetExtension(LVitem.Text.ToLower).Contains("pdf") Then
                LVitem.ImageIndex = 6
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(5)
            ElseIf IO.Path.GetExtension(LVitem.Text.ToLower).Contains("xml") Then
                LVitem.ImageIndex = 8
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(6)
            ElseIf IO.Path.GetExtension(LVitem.Text.ToLower).Contains("jpg") Or IO.Path.GetExtension(LVitem.Text.ToLower).Contains("jpeg") Then
                LVitem.ImageIndex = 10
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(7)
            ElseIf IO.Path.GetExtension(LVitem.Text.ToLower).Contains("cvd") Then
                LVitem.ImageIndex = 14
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(8)
            Else
                LVitem.ImageIndex = 9
                LVitem.Group = TreeListView1.mcListTreeView.Groups.Item(8)
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans ApplyImageIndex", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#End Region

#Region " Propriétés pour menu contextuel "
    ''' <summary>
    ''' Starts each selected file through the shell "open" verb, so Windows picks the associated
    ''' application. One Process object is reused: its StartInfo is overwritten and started again
    ''' for each path.
    ''' </summary>
    Private Sub OuvrirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OuvrirToolStripMenuItem.Click
        Dim oProcess As New Process
        Dim listFiles As New List(Of String)
        Try
            listFiles = GetSelectedePdmFiles()

            If listFiles.Count <> 0 Then
                For i As Integer = 0 To listFiles.Count - 1
                    Dim sFile As String = listFiles(i)
                    oProcess.StartInfo.FileName = sFile
                    oProcess.StartInfo.Verb = "open"
                    oProcess.Start()
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans OuvrirToolStripMenuItem_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the Tag of each selected row, which holds the file path the other handlers use. A
    ''' Tag of Nothing is added as Nothing, and an empty selection returns an empty list.
    ''' </summary>
    Private Function GetSelectedePdmFiles() As List(Of String)
        Try
            Dim lstFiles As New List(Of String)

            If TreeListView1.mcListTreeView.SelectedItems.Count <> 0 Then
                For i As Integer = 0 To TreeListView1.mcListTreeView.SelectedItems.Count - 1
                    Dim sFile As String = CType(TreeListView1.mcListTreeView.SelectedItems(i).Tag, String)
                    lstFiles.Add(sFile)
                Next
            End If

            Return lstFiles
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans GetSelectedePdmFiles", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Asks the vault to open the containing folder of each selected file, skipping entries with no
    ''' path.
    ''' </summary>
    Private Sub AllerÀToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllerÀToolStripMenuItem.Click
        Dim listFiles As New List(Of String)
        Try

            listFiles = GetSelectedePdmFiles()

            If listFiles.Count <> 0 Then
                For i As Integer = 0 To listFiles.Count - 1
                    Dim sFile As String = listFiles(i)
                    If sFile IsNot Nothing Then
                        ' The call goes through late binding on the vault object, so
                        ' OpenContainingFolder is resolved at run time.
                        CObj(cVault).OpenContainingFolder(sFile)
                        ' Spaces the folder openings one second apart. This runs on the UI thread,
                        ' so three selected files keep the form busy for about three seconds.
                        Thread.Sleep(1000)
                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans AllerÀToolStripMenuItem_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#End Region

#Region " Propriétés BackGroundWorker"

#Region "BackgroundWorker1_DoWork"
    ''' <summary>
    ''' Runs on the worker thread. The argument string goes to Search together with the worker and
    ''' the event args. Whatever Search returns becomes e.Result, which RunWorkerCompleted reads for
    ''' the file count.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        e.Result = Search(CType(e.Argument, String), worker, e)
    End Sub

#End Region

#Region "BackgroundWorker1_ProgressChanged"
    ''' <summary>
    ''' Only repaints the progress bar. The percentage in e is not read here.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        swfpbProgress.Refresh()
    End Sub
#End Region

#Region "BackgroundWorker1_RunWorkerCompleted"
    ''' <summary>
    ''' Runs on the UI thread after the search. A cancelled run shows message msg011. A finished run
    ''' sizes the columns, shows the result count and switches tabs. Display_End runs in both cases.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If e.Cancelled = True Then
            swflNbrFiles.Visible = True
            swflNbrFiles.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg011", "", "", "", "", "", "")
            swflNbrFiles.Refresh()
        Else
            ' Sizes the columns to their content first, then raises any column narrower than 150
            ' pixels to 150. A column sized to 90 ends at 150, while one at 220 keeps its width.
            TreeListView1.mcListTreeView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            For Each cH As ColumnHeader In TreeListView1.mcListTreeView.Columns
                If cH.Width < 150 Then cH.Width = 150
            Next
            Me.UserPanel1.Refresh()

            swflNbrFiles.Visible = True
            ' e.Result is an Object, so Count is resolved at run time on whatever Search returned,
            ' and the count is appended to the translated msg012 text.
            swflNbrFiles.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg012", "", "", "", "", "", "") & e.Result.Count
            swflNbrFiles.Refresh()

            ' Switches to the second tab, which is index 1.
            swftbSearch.SelectTab(1)

            Me.TreeListView1.mcListTreeView.Refresh()
            Me.Refresh()
        End If
        Display_End()
    End Sub
#End Region

#End Region

#Region " Propriétés Retour ref"
    ''' <summary>
    ''' Builds the reference list for one document from four queries. Their results are appended in
    ''' this order: -1 (documents it references directly), -2 (the documents those reference), +1
    ''' (documents that reference it), +2 (documents referencing those). The level goes into the
    ''' third column as a text label.
    ''' </summary>
    Private Function SearchRefSQL(ByVal item As List(Of String)) As List(Of clRefs)
        Dim lstExcecute As New List(Of clRefs)
        Try
            Dim lDocID As Long
            ' The document ID is the second ';'-separated field of the first entry, so "x;1234"
            ' gives 1234. A field that is not a number returns an empty list. An entry without ';'
            ' throws, is caught below, and also returns an empty list.
            If Not Long.TryParse(item(0).Split(";"c)(1).ToString, lDocID) Then Return lstExcecute

            Dim SQLQuery1 As String = "select DocumentId, DocumentPath, niv = '-1' " & _
                                     "from Ax_DocumentsProjects " & _
                                     "where DocumentID in (select xrefDocument from XRefs where DocumentId = DocID)"
            ' Swaps the DocID placeholder in the query for the parsed number. The same replacement
            ' is done for each of the four queries.
            SQLQuery1 = SQLQuery1.Replace("DocID", lDocID.ToString)

            Dim SQLQuery2 As String = "select DocumentId, DocumentPath, niv = '-2' " & _
                                      "from Ax_DocumentsProjects " & _
                                      "where DocumentID in (select xrefDocument from XRefs where DocumentId in (select xrefDocument from XRefs where DocumentId = DocID))"
            SQLQuery2 = SQLQuery2.Replace("DocID", lDocID.ToString)

            Dim SQLQuery11 As String = "select DocumentId, DocumentPath, niv = '+1' " & _
                                     "from Ax_DocumentsProjects " & _
                                     "where DocumentID in (select DocumentId from XRefs where xrefDocument = DocID)"
            SQLQuery11 = SQLQuery11.Replace("DocID", lDocID.ToString)

            Dim SQLQuery12 As String = "select DocumentId, DocumentPath, niv = '+2' " & _
                                      "from Ax_DocumentsProjects " & _
                                      "where DocumentID in (select DocumentId from XRefs where xrefDocument in (select DocumentId from XRefs where xrefDocument = DocID))"
            SQLQuery12 = SQLQuery12.Replace("DocID", lDocID.ToString)

            ' All four calls fill the same list, so one failing query only drops its own rows. The
            ' other rows are still returned.
            ExcecuteSQLSearchRefs(SQLQuery1, lstExcecute)
            ExcecuteSQLSearchRefs(SQLQuery2, lstExcecute)
            ExcecuteSQLSearchRefs(SQLQuery11, lstExcecute)
            ExcecuteSQLSearchRefs(SQLQuery12, lstExcecute)

            Return lstExcecute
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans SearchRefs", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return lstExcecute
        End Try
    End Function

    ''' <summary>
    ''' Runs one query on the shared oConnection, which must already be open. Each row becomes a
    ''' clRefs built from the first three columns (ID, path, level), so every query must return at
    ''' least three columns. Rows are added to the caller's list. Rows read before an error stay in
    ''' the list.
    ''' </summary>
    Private Sub ExcecuteSQLSearchRefs(ByVal QuerySQL As String, ByRef lstclRefs As List(Of clRefs))
        Try
            Dim ORequest As New OleDbCommand(QuerySQL)
            ORequest.Connection = oConnection

            Using OReader As OleDbDataReader = ORequest.ExecuteReader()
                While OReader.Read()
                    Dim obj(OReader.FieldCount - 1) As Object
                    OReader.GetValues(obj)
                    Dim objRefs As clRefs = New clRefs() With {.ID = obj(0).ToString, .sPath = obj(1).ToString, .sLevel = obj(2).ToString}
                    lstclRefs.Add(objRefs)
                End While
            End Using

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans ExcecuteSQLSearchRefs", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
#End Region

#Region "Critères"
    ''' <summary>
    ''' Takes a snapshot of the criteria grid and the search location, and stores it as a
    ''' clPDMSearchLevels in the Tag of the selected level node. The save routines read that Tag
    ''' later. A node is needed: with no selected node, the access below throws and the error is
    ''' shown.
    ''' </summary>
    Private Sub swftbEmplacement_LostFocus(sender As Object, e As EventArgs) Handles swftbEmplacement.LostFocus
        Try
            Dim SelectedNodes As TreeNode = swftvLevels.SelectedNode
            Dim valSearch As List(Of List(Of String)) = New List(Of List(Of String))

            For Each oRow As DataGridViewRow In DataGridView1.Rows
                Dim lstCells As New List(Of String)
                For Each oCell As DataGridViewCell In oRow.Cells
                    ' Empty cells become "" so every row keeps one entry per column and the
                    ' positions stay aligned.
                    If oCell.Value IsNot Nothing Then
                        lstCells.Add(CType(oCell.Value, String))
                    Else
                        lstCells.Add("")
                    End If
                Next
                valSearch.Add(lstCells)
            Next

            Dim newConfig_ As New TaskConfigData.clPDMSearchLevels

            newConfig_.lstCriteres = valSearch

            ' The first checked radio button decides the mode and which text box supplies the
            ' path. If neither is checked, both keep their defaults.
            Select Case True
                Case swfrbPath.Checked = True
                    newConfig_.enMode = Type_SearchMode.ByPath
                    newConfig_.stPath = swftbEmplacement.Text
                Case swfrbFile.Checked = True
                    newConfig_.enMode = Type_SearchMode.ByFile
                    newConfig_.stPath = swftbFile.Text
            End Select


            newConfig_.stNiveau = SelectedNodes.Text
            SelectedNodes.Tag = newConfig_

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swftbEmplacement_LostFocus", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the criteria tree into the favourite chosen in the favourites box. If the box is
    ''' empty, it hands over to Save_NewSearch.
    ''' </summary>
    Private Sub Save_Favorites()
        Try
            Dim MTN As TreeNode = Search_NodeN(swftvLevels.Nodes(0))

            ' And binds tighter than Or. The location check therefore runs when the tree is a lone
            ' root with no children or parent, or when the root has no criteria stored yet.
            If MTN.FirstNode Is Nothing And MTN.Parent Is Nothing Or swftvLevels.Nodes(0).Tag Is Nothing Then
                If swfrbPath.Checked = True Then
                    If swftbEmplacement.Text = String.Empty Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg046", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                Else
                    If swftbFile.Text = String.Empty Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg046-2", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If

            End If

            ' Reads as (Text = "") = False, so this branch runs only when a favourite name is
            ' shown.
            If swftsbFavorites.Text = "" = False Then

                ' Without the Add right, only public favourites are refused. A private favourite
                ' can still be overwritten.
                If CheckRights("Add") = False Then
                    If SearchType = "Public" Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg039", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If

                ' The favourite is looked up by the name shown in the favourites box, which holds
                ' the stored name. If nothing matches, nothing is saved and no message is
                ' shown.
                Dim revConfig As TaskConfigData.PDMSearchFavorite = rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Find(Function(m1 As TaskConfigData.PDMSearchFavorite) m1.NameSearch = swftsbFavorites.Text)
                If revConfig IsNot Nothing Then

                    ' Overwrites the preview-filter flag and the whole criteria list of the
                    ' matched favourite in place.
                    revConfig.blPreviewCrit = tsbFilterWithPreviewCrit.Checked

                    Dim lstCritères As New List(Of TaskConfigData.clPDMSearchLevels)

                    Dim MTNRoot As TreeNode = swftvLevels.Nodes(0)
                    lstCritères.Add(CType(MTNRoot.Tag, TaskConfigData.clPDMSearchLevels))

                    ' The list starts with the root's criteria, then follows the chain of first
                    ' children. See CheckNodes.
                    If MTNRoot.FirstNode Is Nothing = False Then
                        CheckNodes(MTNRoot.FirstNode, lstCritères)
                    End If
                    revConfig.lstCritères = lstCritères
                End If
            Else
                Save_NewSearch()
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans Save_Favorites", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a name and a visibility, rejects a duplicate, gives the new favourite the next ID,
    ''' and adds it to both the configuration list and the favourites box. The location check is the
    ''' same as in Save_Favorites.
    ''' </summary>
    Private Sub Save_NewSearch()
        Try
            Dim oNewSearchData As New NewSearchData()

            Dim MTN As TreeNode = Search_NodeN(swftvLevels.Nodes(0))

            If MTN.FirstNode Is Nothing And MTN.Parent Is Nothing Or swftvLevels.Nodes(0).Tag Is Nothing Then
                If swfrbPath.Checked = True Then
                    If swftbEmplacement.Text = String.Empty Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg046", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                Else
                    If swftbFile.Text = String.Empty Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg046-2", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If

            End If
            oNewSearchData.Dialog = New swffNewSearch

            myPDMStandard.mcmyCAD.TraductionsForm(oNewSearchData.Dialog, oNewSearchData.Dialog, Nothing)
            ' Prefills the dialog with the current favourite name when one is shown.
            If swftsbFavorites.Text = "" = False Then oNewSearchData.Dialog.swftbSearchName.Text = swftsbFavorites.Text

            ' Users without the Add right are limited to private searches, and both radio buttons
            ' are locked. Everyone else starts on public.
            If CheckRights("Add") = False Then
                oNewSearchData.Dialog.swfrbPrivateSearch.Checked = True
                oNewSearchData.Dialog.swfrbPublicSearch.Enabled = False
                oNewSearchData.Dialog.swfrbPrivateSearch.Enabled = False
            Else
                oNewSearchData.Dialog.swfrbPublicSearch.Checked = True
            End If

            If oNewSearchData.Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim oUserData As New UserData()
                oUserData.NewSearch = oNewSearchData
                ' The logged-in user supplies the ID stored with the favourite and the name suffix
                ' for private searches.
                oUserData.User = CType(CType(CObj(cVault), IEdmUserMgr5).GetLoggedInUser, IEdmUser8)
                Dim lstCritères As New List(Of TaskConfigData.clPDMSearchLevels)

                Dim SearchT = ""
                If oUserData.NewSearch.Dialog.swfrbPublicSearch.Checked = True Then
                    SearchT = "Public"
                Else
                    SearchT = "Private"
                End If

                Dim MTNRoot As TreeNode = swftvLevels.Nodes(0)
                lstCritères.Add(CType(MTNRoot.Tag, TaskConfigData.clPDMSearchLevels))
                If MTNRoot.FirstNode Is Nothing = False Then
                    CheckNodes(MTNRoot.FirstNode, lstCritères)
                End If

                'Determination de l'ID du favori
                Dim ID As Integer = 0
                ' The duplicate check uses the predicate for the chosen visibility.
                If rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Count <> 0 Then
                    Dim revConfig As TaskConfigData.PDMSearchFavorite

                    If SearchT = "Public" Then
                        revConfig = rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Find(AddressOf oUserData.NewSearch.IsSamePublicFavorite)
                    Else
                        revConfig = rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Find(AddressOf oUserData.IsSamePrivateFavorite)
                    End If


                    If revConfig IsNot Nothing Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg042", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    Else
                        ' The base ID comes from the last entry in the list, not the largest. If
                        ' the last SearchID is 20, the new favourite gets 21.
                        ID = rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Last.SearchID
                    End If
                Else
                    ' With no favourites yet the base is 14, so the first saved favourite gets ID
                    ' 15.
                    ID = 14
                End If
                Dim NameSearch As String = ""
                If SearchT = "Private" Then
                    ' Private names get the user's name in brackets, so "Pumps" becomes "Pumps
                    ' (<user name>)". Public names are stored as typed.
                    NameSearch = oUserData.NewSearch.Dialog.swftbSearchName.Text & " (" & oUserData.User.Name & ")"
                Else
                    NameSearch = oUserData.NewSearch.Dialog.swftbSearchName.Text
                End If
                ' When the base ID is 34, the search is not saved and message msg045 is shown as
                ' an error.
                If ID = 34 Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg045", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Dim revPDMSearchFavorite As TaskConfigData.PDMSearchFavorite = New TaskConfigData.PDMSearchFavorite(NameSearch, SearchT, lstCritères, ID + 1, CStr(oUserData.User.ID), tsbFilterWithPreviewCrit.Checked)

                rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Add(revPDMSearchFavorite)
                Me.swftsbFavorites.Items.Add(revPDMSearchFavorite.NameSearch)
                Me.swftsbFavorites.SelectedItem = revPDMSearchFavorite.NameSearch

                ' The caption holds the base name without the user suffix. Save_Favorites later
                ' looks favourites up by the selected entry in the favourites box.
                Me.Text = oUserData.NewSearch.Dialog.swftbSearchName.Text
                Me.Refresh()

            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans Save_Newsearch", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the node's criteria, then recurses into its first child only. The collected list is
    ''' therefore one chain, one node per depth, and sibling nodes are not read. A node without a
    ''' Tag adds Nothing.
    ''' </summary>
    Sub CheckNodes(ByVal Node As TreeNode, ByRef LstCrit As List(Of TaskConfigData.clPDMSearchLevels))
        LstCrit.Add(CType(Node.Tag, TaskConfigData.clPDMSearchLevels))
        If Node.FirstNode Is Nothing = False Then
            CheckNodes(Node.FirstNode, LstCrit)
        End If
    End Sub
#End Region

End Class

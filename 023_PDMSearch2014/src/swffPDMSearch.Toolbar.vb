' These are the search form's toolbar and menu handlers. They start a new search, save it, delete
' a saved favorite, and switch list grouping on or off. They also send selected files to a task
' list, export the result list to a CSV file in the temp folder and open it, offer Open With, and
' switch between simple and advanced layouts. The handlers share form state: the root node of
' swftvLevels and its Tag of level settings, the favorites combo box text, the form title used as
' the search name, cVault, and the favorites list in rcmConfigManagement.Configuration.
#Region "Imports directives"
Imports myPDMStandard2013.myPDMTreeListView
Imports EPDM.Interop.epdm
Imports System.Runtime.InteropServices
Imports myPDMStandard2013
Imports System.IO
Imports System.ComponentModel
Imports myPDMStandard2013.myPDMtools
Imports System.Collections.Generic
Imports myPDMStandard2013.StandardShared
#End Region                                                                                                             'Imports directives

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region                                                                                                             'Variables

#Region "Controls"
#End Region

    ''' <summary>
    ''' Hands all the work to NewSearch, which has its own handler, so this catch only covers
    ''' failures outside it.
    ''' </summary>
    Private Sub swftsbNew_Click(sender As Object, e As EventArgs) Handles swftsbNew.Click
        Try
#Region "New Search"
            NewSearch()
#End Region                                                                                                             'New Search
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swfbNew_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#Region "Method"
    ''' <summary>
    ''' Resets the form to a single root level. The root's Tag of level settings is kept; the grid,
    ''' the list, the location, the file count, the title and the filter button are all cleared.
    ''' </summary>
    Private Sub NewSearch()
        Try
            '===========================================
            '** Check Search type and save if selected
            '===========================================
            Dim dReply As New DialogResult
            ' Answering Yes saves through Save_Favorites before the reset. Answering No skips the
            ' save, but the reset still runs because the dialog offers no Cancel.
            dReply = MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg047", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' SAVE FIRST

            If dReply = Windows.Forms.DialogResult.Yes Then
                Save_Favorites()
            End If

            '** Reset Combobox2
            swftsbFavorites.SelectedIndex = -1
            ' Clearing the combo box text marks the search as unsaved, and
            ' swftsbDeleteSearch_Click exits early on that empty text.
            swftsbFavorites.Text = ""
            '** Select first node
            Dim fNode As TreeNode = Search_NodeN(Me.swftvLevels.Nodes(0)).Clone
            '#Selected Level
            Dim swTag As New TaskConfigData.clPDMSearchLevels
            ' The Tag is read before Nodes.Clear so that the level settings of the node returned
            ' by Search_NodeN carry over to the new root.
            swTag = fNode.Tag
            '** Clear treeview
            swftvLevels.Nodes.Clear()
            '** Add node
            fNode = swftvLevels.Nodes.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg003", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg003", "", "", "", "", "", ""), 2, 2)
            ' The new root uses msg003 as both key and text, with image index 2. It is coloured
            ' blue and gets the Tag kept from before the clear.
            Me.swftvLevels.Nodes(0).ForeColor = Color.Blue
            Me.swftvLevels.Nodes(0).Tag = swTag
            '** Select the node
            swftvLevels.SelectedNode = fNode
            '** Clear DataGridView
            DataGridView1.Rows.Clear()
            '** Clear files mark
            swflNbrFiles.Text = ""
            '** Clear emplacement text
            swftbEmplacement.Text = cVault.RootFolderPath
            '** Clear Listview
            TreeListView1.mcListTreeView.Items.Clear()
            '** Set display on Page level
            swftbSearch.SelectedIndex = 0
            '** Set Text
            Me.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg044", "", "", "", "", "", "")
            'Focus
            swftvLevels.Focus()
            '** Set Chek button
            tsbFilterWithPreviewCrit.Checked = False
            '** Refresh
            Me.Refresh()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans NewSearch", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Select Case True runs only the first case whose radio button is checked. If neither is
    ''' checked, focus stays where it is. Save_Favorites always runs after the focus change.
    ''' </summary>
    Private Sub swftsbSave_Click(sender As Object, e As EventArgs) Handles swftsbSave.Click
        '==============================================================
        '** Give the focus to the text box
        '==============================================================
        Select Case True
            Case Me.swfrbPath.Checked
                swftbEmplacement.Focus()
            Case Me.swfrbFile.Checked
                swftbFile.Focus()
        End Select
        '==============================================================
        '** Save Favorite
        '==============================================================
        Save_Favorites()
    End Sub

    ''' <summary>
    ''' Deletes the favorite whose NameSearch equals the form title, then resets the form much like
    ''' NewSearch does.
    ''' </summary>
    Private Sub swftsbDeleteSearch_Click(sender As Object, e As EventArgs) Handles swftsbDeleteSearch.Click
        Try
            '==============================================================
            '** Si la recherche en cours n'est pas enregistrée on sort
            '==============================================================
            If swftsbFavorites.Text = "" Then Exit Sub

            '==============================================================
            '** droit de suppressions
            '==============================================================
            If SearchType = "Public" Then
                ' Deleting a Public search requires the "Add" right; other search types skip this
                ' check.
                If Not CheckRights("Add") Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg039", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            '==============================================================
            '##Yes => Delete search
            '==============================================================
            Dim dReply As New DialogResult
            ' The confirmation message receives the form title, which is the name used to find the
            ' favorite.
            dReply = MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg041", Me.Text, "", "", "", "", ""), "PDMSearch", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            '#Yes => delete
            If dReply = Windows.Forms.DialogResult.Yes Then
                '** Delete the Search from the xml file
                Dim pdmSrchDel As TaskConfigData.PDMSearchFavorite = rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Find(Function(m1) m1.NameSearch = Me.Text)
                ' The entry is removed from the in-memory favorites list, matched by its name.
                rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Remove(pdmSrchDel)

                '** Clear DataGridView
                DataGridView1.Rows.Clear()
                '** Clear Node
                swftvLevels.Nodes.Clear()
                '** Add node
                Dim tNode As TreeNode = swftvLevels.Nodes.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg003", "", "", "", "", "", ""))
                Me.swftvLevels.Nodes(0).ForeColor = Color.Blue
                ' Unlike NewSearch, the new root gets no Tag, so no level settings survive a
                ' delete.
                Me.swftvLevels.Nodes(0).Tag = Nothing
                '** Select the node
                swftvLevels.SelectedNode = tNode
                '** Clear emplacement text
                swftbEmplacement.Text = cVault.RootFolderPath
                '** Clear files mark
                swflNbrFiles.Text = ""
                '** Clear Listview
                TreeListView1.mcListTreeView.Items.Clear()
                '** Set display on Page level
                swftbSearch.SelectedIndex = 0
                '** Set Text
                Me.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg044", "", "", "", "", "", "")
                '** Clear Combobox
                swftsbFavorites.Text = ""
                ' Removing the name from the combo box items stops the deleted search from being
                ' picked again.
                swftsbFavorites.Items.Remove(pdmSrchDel.NameSearch)
                'Focus
                swftvLevels.Focus()
                '** Refresh
                Me.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swftsbDeleteSearch_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Switching grouping on rebuilds the list. The items are cloned, the list is cleared,
    ''' ShowGroups is set, and the clones are added back, so they are laid out under groups.
    ''' Switching it off only hides the groups.
    ''' </summary>
    Private Sub tsmiListGroups_Click(sender As Object, e As EventArgs) Handles tsmiListGroups.Click
        Try
            If tsmiListGroups.Checked Then
                Dim lvi_List As New List(Of ListViewItem)
                For Each item As ListViewItem In TreeListView1.mcListTreeView.Items
                    lvi_List.Add(item.Clone)
                Next
                TreeListView1.mcListTreeView.Items.Clear()
                TreeListView1.mcListTreeView.ShowGroups = True
                For Each item As ListViewItem In lvi_List
                    TreeListView1.mcListTreeView.Items.Add(item)
                Next
            Else
                TreeListView1.mcListTreeView.ShowGroups = False
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub


#Region "contextMenuStrip1"
    ''' <summary>
    ''' Has no Handles clause and matches the EventHandler signature. It builds one FileList entry
    ''' for each selected vault path and passes sender.ToString to AddFileToTaskList as the second
    ''' argument.
    ''' </summary>
    Private Sub EventButtonList(ByVal sender As Object, ByVal e As EventArgs)
        Dim selectedFiles As New List(Of String)
        Try
            '** Call function Select in DataGridView10
            selectedFiles = GetSelectedePdmFiles()
            ' An empty selection ends the handler before any vault call.
            If selectedFiles.Count = 0 Then Exit Sub
            ' -------------------------------
            ' Creates file elements for adding
            ' -------------------------------
            Dim user As IEdmUser5 = CType(cVault, IEdmUserMgr5).GetLoggedInUser()

            Dim lstFile As New List(Of TaskListDocPublication.FileList)
            For Each FileName As String In selectedFiles
                Dim ppoRetParentFolder As IEdmFolder5 = Nothing
                ' GetFileFromPath returns the file and fills ppoRetParentFolder through its out
                ' parameter.
                Dim ppoRetfil As EPDM.Interop.epdm.IEdmFile5 = cVault.GetFileFromPath(FileName, ppoRetParentFolder)
                Dim LastFolder As IEdmFolder5 = Nothing
                '** Get last folder
                Dim wfFolderPosition As IEdmPos5 = ppoRetfil.GetFirstFolderPosition
                ' Walks every folder position of the file, so LastFolder ends as the last folder
                ' in the enumeration. For a file shared in two folders, the second one is used.
                While Not wfFolderPosition.IsNull()
                    ' Get the next folder in which a file instance is located 
                    LastFolder = ppoRetfil.GetNextFolder(wfFolderPosition)
                End While
                ' Each entry holds the file name, the file ID, the ID of that last folder, the
                ' current version, the logged-in user's name and the full path.
                lstFile.Add(New TaskListDocPublication.FileList(ppoRetfil.Name, ppoRetfil.ID, LastFolder.ID, ppoRetfil.CurrentVersion, user.Name, FileName))
            Next
            myPDMStandard.mcPdm.AddFileToTaskList(cVault, sender.ToString, lstFile, Nothing, False)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans EventButtonList", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
#End Region

#Region "Open Excel"
    ''' <summary>
    ''' The path is computed before exporting. Each export method calls BuildFilePathExcel again,
    ''' and because the file does not exist yet, both calls return the same name, so OpenFile opens
    ''' the file just written.
    ''' </summary>
    Private Sub swftsbExcel_Click(sender As Object, e As EventArgs) Handles swftsbExcel.Click
        Dim filepath As String = BuildFilePathExcel()

        ' Export items on the treeview
        If Not TreeListView1.mcListTreeView.ShowGroups Then
            ExportItemToCSV(";")
        Else
            ExportItemToCSVByGroups(";")
        End If

        OpenFile(filepath)
    End Sub

    ''' <summary>
    ''' Writes a header row of column texts, then one row per list item in list order. Each row
    ''' holds the texts of the item's subitems, the first being the item's own text, joined by the
    ''' separator.
    ''' </summary>
    Private Sub ExportItemToCSV(ByVal separator As String)
        Dim allLine As New List(Of String)

        Dim headers = (From h In TreeListView1.mcListTreeView.Columns
                     Let header = CType(h, ColumnHeader)
                     Select header.Text).ToArray()
        Dim items = (From t In TreeListView1.mcListTreeView.Items
                     Let item = CType(t, ListViewItem)
                     Select (From s In item.SubItems
                             Let subitem = CType(s, ListViewItem.ListViewSubItem)
                             Select subitem.Text).ToArray()).ToArray()
        Dim headerline As String = String.Join(separator, headers)
        allLine.Add(headerline)
        For Each item In items
            Dim sLine As String = String.Empty
            ' sLine starts empty, so the row is just the joined subitem texts.
            sLine = sLine & String.Join(separator, item)
            allLine.Add(sLine)
        Next

        ' File.WriteAllLines with Encoding.UTF8 writes a byte order mark before the first line.
        System.IO.File.WriteAllLines(BuildFilePathExcel, allLine, System.Text.Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Like ExportItemToCSV, but rows are taken group by group in group order. Items outside every
    ''' group are not written, and no row names its group.
    ''' </summary>
    Private Sub ExportItemToCSVByGroups(ByVal separator As String)
        Dim allLine As New List(Of String)

        Dim headers = (From h In TreeListView1.mcListTreeView.Columns
                     Let header = CType(h, ColumnHeader)
                     Select header.Text).ToArray()

        Dim items = (From gr In TreeListView1.mcListTreeView.Groups
                     Let Group = CType(gr, ListViewGroup)
                     From i In Group.Items
                     Let item = CType(i, ListViewItem)
                     Select (From s In item.SubItems
                             Let subitem = CType(s, ListViewItem.ListViewSubItem)
                             Select subitem.Text).ToArray()).ToArray()
        Dim headerline As String = String.Join(separator, headers)
        allLine.Add(headerline)
        For Each item In items
            Dim sLine As String = String.Empty
            sLine = sLine & String.Join(separator, item)
            allLine.Add(sLine)
        Next

        System.IO.File.WriteAllLines(BuildFilePathExcel, allLine, System.Text.Encoding.UTF8)
    End Sub

    ' Output File
    Private Sub OpenFile(ByVal FilePath As String)
        ' UseShellExecute opens the path with the application registered for the .csv extension.
        ' Using disposes only the Process object, not the application it launched.
        Try
            Dim p As New Process()
            Using p
                p.StartInfo = New ProcessStartInfo(FilePath)
                p.StartInfo.CreateNoWindow = True
                p.StartInfo.UseShellExecute = True
                p.Start()
            End Using
        Catch Ex As Exception
            ' Shows Err.Description rather than the exception's message, then logs the error.
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("Error in OpenFile", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(Ex, Err, Nothing)
        End Try
    End Sub

    ' Creates the file.
    Private Function BuildFilePathExcel() As String
        ' Tries PDMSearch.csv, then PDMSearch_1.csv, PDMSearch_2.csv and so on in the temp folder,
        ' and returns the first name that does not exist. For example, if PDMSearch.csv and
        ' PDMSearch_1.csv exist, it returns the path of PDMSearch_2.csv.
        Dim basename As String = "PDMSearch"
        Dim ext As String = ".csv"
        Dim tmp As String = System.IO.Path.GetTempPath
        Dim Ind As Integer = 0

        While System.IO.File.Exists(System.IO.Path.Combine(tmp, basename & ext))
            Ind = Ind + 1
            basename = "PDMSearch_" & Ind.ToString
        End While

        Return CStr(System.IO.Path.Combine(tmp, basename & ext))

    End Function

    ''' <summary>
    ''' Releases a COM reference. ReleaseComObject throws for an object that is not a COM object,
    ''' and that error is swallowed here. Setting obj to Nothing only clears the local ByVal
    ''' parameter.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        End Try
    End Sub

#End Region

#Region "Open with"
    ''' <summary>
    ''' Starts rundll32 with shell32's OpenAs_RunDLL once for each selected path, so the Windows
    ''' Open With dialog appears once per file.
    ''' </summary>
    Private Sub OuvrirAvecToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swtsmOpenWith.Click
        Dim selectedFiles As New List(Of String)
        Try
            '** Call function Select in DataGridView10
            selectedFiles = GetSelectedePdmFiles()
            ' Without a selection, no process is started.
            If selectedFiles.Count = 0 Then Exit Sub
            '** Open with
            Dim FileName As String
            For i As Integer = 0 To selectedFiles.Count - 1
                FileName = selectedFiles(i)
                System.Diagnostics.Process.Start("rundll32.exe", "shell32.dll, OpenAs_RunDLL " & FileName)
            Next
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans OuvrirAvecToolStripMenuItem_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
#End Region

#Region "Conditions"
    ''' <summary>
    ''' blload being False makes the handler ignore changes made before the form has finished
    ''' loading.
    ''' </summary>
    Private Sub swfcbSimple_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbSimple.CheckedChanged
        If blload = False Then Exit Sub

        ' Leaving simple mode shows the criteria panel, widens the form to 1166 and sets the
        ' splitter at 416. It also checks the advanced box, disables the file radio button and
        ' forces the path radio button on.
        If Not swfcbSimple.Checked Then
            SplitContainer2.Panel1Collapsed = False
            Me.Width = 1166
            swfcbAdvanced.Checked = True
            SplitContainer2.SplitterDistance = 416
            swfrbFile.Enabled = False
            swfrbPath.Checked = True
        Else
            ' Returning to simple mode runs NewSearch only when the root already has child levels,
            ' which includes its save prompt. The form then narrows to 751 and the file radio
            ' button is enabled again.
            If swftvLevels.Nodes(0).Nodes.Count > 0 Then
                '** appel du new search 
                NewSearch()
            End If
            SplitContainer2.Panel1Collapsed = True
            Me.Width = 751
            swfrbFile.Enabled = True
        End If
        Me.Refresh()
    End Sub
#End Region

End Class

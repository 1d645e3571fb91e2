' Fills the report form's list views from delimited text rows and handles the context-menu actions
' that open, open with, view or locate the files those rows point to. File rows are split on "§",
' with ";" first turned into "§"; field 1 becomes the item text, field 2 the folder, and later
' fields the subitems, while the full path built from them is stored in the item's Tag. The
' context-menu handlers read those Tags back through GetSelectedePdmFiles, so the Tag written by
' the display methods is what links the two halves. DisplayAllOperations calls DisplayForFiles
' once for each non-empty operation list, and ShowGroups re-adds a list's items when grouping is
' switched on.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports EPDM.Interop.epdm
Imports EPDM.Interop.EPDMResultCode
Imports PDMReport.clsMain
Imports RdWpfTitle
Imports RDW = RdWpfTitle.DockWindow
Imports RDW2 = RdWpfTitle.DockWindow2
Imports RDWC = RdWpfTitle.DockWindow_Command
Imports RdWpfTitle.DockWindow
Imports static_myPDMStandard2013.STClass

Partial Public Class clResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one header row per operation category and lists that category's files under it. The
    ''' outer list is positional: index 0 is skipped, and indexes 1 to 8 each map to a fixed
    ''' translated caption and icon, so the caller's list order decides each group's label. For
    ''' example, lstAllOp(3) gets caption msg055 and image 15. For an index past 8, no case matches,
    ''' lvi stays Nothing, and setting ForeColor raises an exception that the Catch logs.
    ''' </summary>
    Private Sub DisplayAllOperations(ByVal lstAllOp As List(Of List(Of String)), ByVal iGroup As Integer)
        Try
            swftlvAllOperations.mcListTreeView.BeginUpdate()
            Dim ij As Integer = 0
            For Each lst As List(Of String) In lstAllOp
                ' The first inner list is never shown, but ij still advances so that the next list
                ' maps to case 1.
                If ij = 0 Then
                    ij += 1
                    Continue For
                End If
                Dim lvi As ListViewItem = Nothing
                Select Case ij
                    Case 1
                        lvi = swftlvAllOperations.mcListTreeView.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg053", "", "", "", "", "", ""))
                        lvi.ImageIndex = 22
                    Case 2
                        lvi = swftlvAllOperations.mcListTreeView.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg054", "", "", "", "", "", ""))
                        lvi.ImageIndex = 17
                    Case 3
                        lvi = swftlvAllOperations.mcListTreeView.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg055", "", "", "", "", "", ""))
                        lvi.ImageIndex = 15
                    Case 4
                        lvi = swftlvAllOperations.mcListTreeView.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg056", "", "", "", "", "", ""))
                        lvi.ImageIndex = 16
                    Case 5
                        lvi = swftlvAllOperations.mcListTreeView.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg057", "", "", "", "", "", ""))
                        lvi.ImageIndex = 20
                    Case 6
                        lvi = swftlvAllOperations.mcListTreeView.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg058", "", "", "", "", "", ""))
                        lvi.ImageIndex = 18
                    Case 7
                        lvi = swftlvAllOperations.mcListTreeView.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg059", "", "", "", "", "", ""))
                        lvi.ImageIndex = 19
                    Case 8
                        lvi = swftlvAllOperations.mcListTreeView.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg060", "", "", "", "", "", ""))
                        lvi.ImageIndex = 21
                End Select
                lvi.ForeColor = Color.MediumBlue
                ' Groups(iGroup) must already exist on the control; an index out of range is
                ' reported through the Catch.
                lvi.Group = swftlvAllOperations.mcListTreeView.Groups(iGroup)
                ' State image 1 marks headers that have files below them, while empty categories
                ' keep only their header row. The files are passed with blFirstLine True, so their
                ' first row is kept, and with both BOM flags off, so each file row is also placed
                ' in iGroup.
                If lst.Count > 0 Then
                    lvi.StateImageIndex = 1
                    DisplayForFiles(lst, swftlvAllOperations.mcListTreeView, True, iGroup, False)
                End If
                ij += 1
            Next
            swftlvAllOperations.mcListTreeView.EndUpdate()
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'DisplayAllOperations'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one item per file row: the name as text, the full path in Tag, the other fields as
    ''' subitems, and an icon chosen from the extension. Each row needs at least three fields, and
    ''' fewer makes lstItems(2) throw, which ends the whole loop in the Catch. i only records
    ''' whether the first row has been handled. When blFirstLine is False, that row is skipped as a
    ''' header; otherwise, in the BOM modes, it is shown as the root row.
    ''' </summary>
    Private Sub DisplayForFiles(ByVal lstFiles As List(Of String), ByRef swflv As ListView, ByVal blFirstLine As Boolean, Optional iGroup As Integer = 1000, Optional ByVal blBomDelete As Boolean = False, Optional ByVal blBomLatest As Boolean = False)
        Try
            Dim blErr As Boolean = False
            swflv.BeginUpdate()
            Dim i As Integer = 0
            For Each sItem As String In lstFiles
                If blFirstLine = False AndAlso i = 0 Then
                    i += 1
                    Continue For
                End If
                Dim lstItems As New List(Of String)
                ' Both separators are accepted by mapping ";" to "§", so a ";" inside a name also
                ' splits it. Example: "X§A.prt§\Proj\§Rev B" gives ["X", "A.prt", "\Proj\", "Rev
                ' B"].
                sItem = sItem.Replace(";", "§")
                lstItems = sItem.Split("§"c).ToList
                blErr = False
                ' Each invalid path character found in the name is logged on its own line, and the
                ' row is then left out while the loop goes on with the next row.
                For Each Err As Char In Path.GetInvalidPathChars()
                    If lstItems(1).Contains(Err) Then
                        myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'DisplayForFiles'", False, Nothing)
                        myPDMStandard.myCAD_WriteInLog("Caractère invalide: '" & Err & "' dans la chaîne: '" & lstItems(1) & "'", False, Nothing)
                        blErr = True
                    End If
                Next
                If blErr = False Then
                    Dim lvi As ListViewItem = swflv.Items.Add(lstItems(1)) 'File Name 
                    ' Tag always ends up holding a path that starts at the vault root, because the
                    ' root is prefixed only when the folder field does not already contain it.
                    ' Example: root "C:\Vault", folder "\Proj\" and name "A.prt" give
                    ' "C:\Vault\Proj\A.prt". No separator is inserted, so the folder field must
                    ' start and end with one.
                    If Not lstItems(2).Contains(cVault.RootFolderPath) Then
                        lvi.Tag = cVault.RootFolderPath & lstItems(2) & lstItems(1) 'File Path
                    Else
                        lvi.Tag = lstItems(2) & lstItems(1) 'File Path
                    End If
                    ' After this, lstItems holds only the fields from the fourth onward, which are
                    ' added as subitems in their original order.
                    lstItems.RemoveRange(0, 2) 'On élimine file name et file path

                    ' Extension tests are substring matches on the lowercased extension, checked
                    ' in order, and the first match wins; for example, ".xlsx" is caught by the
                    ' "xls" test.
                    If Path.GetExtension(lvi.Text.ToLower).Contains("prt") Then '' '' si fichier et PRT
                        ' In delete-BOM mode, parts and assemblies after the root row get icons 11
                        ' and 12; the root row and every other mode use 0 and 1.
                        If blBomDelete AndAlso i <> 0 Then
                            lvi.ImageIndex = 11
                        Else
                            lvi.ImageIndex = 0
                        End If
                    ElseIf Path.GetExtension(lvi.Text.ToLower).Contains("asm") Then '' '' sinon, si ASM
                        If blBomDelete AndAlso i <> 0 Then
                            lvi.ImageIndex = 12
                        Else
                            lvi.ImageIndex = 1
                        End If
                    ElseIf Path.GetExtension(lvi.Text.ToLower).Contains("drw") Then '' '' sinon si DRW
                        lvi.ImageIndex = 2
                    ElseIf Path.GetExtension(lvi.Text.ToLower).Contains("txt") Or Path.GetExtension(lvi.Text.ToLower).Contains("log") Then '' '' sinon si Txt
                        lvi.ImageIndex = 3
                    ElseIf Path.GetExtension(lvi.Text.ToLower).Contains("xls") Or Path.GetExtension(lvi.Text.ToLower).Contains("xlsx") Then '' '' sinon si Xls
                        lvi.ImageIndex = 4
                    ElseIf Path.GetExtension(lvi.Text.ToLower).Contains("doc") Or Path.GetExtension(lvi.Text.ToLower).Contains("docx") Then '' '' sinon si Doc
                        lvi.ImageIndex = 5
                    ElseIf Path.GetExtension(lvi.Text.ToLower).Contains("pdf") Then '' '' sinon si PDF
                        lvi.ImageIndex = 6
                    ElseIf Path.GetExtension(lvi.Text.ToLower).Contains("xml") Then '' '' sinon si XML
                        lvi.ImageIndex = 8
                    ElseIf Path.GetExtension(lvi.Text.ToLower).Contains("jpg") Or Path.GetExtension(lvi.Text.ToLower).Contains("jpeg") Then '' '' sinon si Jpg
                        lvi.ImageIndex = 10
                    ElseIf blFirstLine AndAlso (sItem.Split("§"c).ToList)(0) = "Task" Then '' '' sinon si Task
                        lvi.ImageIndex = 21
                    Else
                        lvi.ImageIndex = 9  'sinon (fichier inconnu)
                    End If
                    For Each s As String In lstItems
                        lvi.SubItems.Add(s) 'le reste des colonnes
                    Next
                    ' In either BOM mode, the first displayed row gets state image 1 and skips
                    ' both indentation and grouping; every later row is indented by one.
                    If blBomDelete OrElse blBomLatest Then
                        If i = 0 Then
                            lvi.StateImageIndex = 1 'Sert à forcer l'ajout d'un groupe pas pris en compte par listview
                            i += 1
                            Continue For
                        End If
                    End If
                    lvi.IndentCount = 1 'Pour laisser de la place aux StatesImagesIndex des sous-éléments
                    ' 1000 is the default that means no group, and a group is assigned only
                    ' outside the BOM modes.
                    If iGroup <> 1000 AndAlso blBomDelete = False AndAlso blBomLatest = False Then
                        lvi.Group = swflv.Groups(iGroup)
                    End If
                End If
            Next
            ' Columns are fitted to their content once, after all rows have been added.
            swflv.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            swflv.EndUpdate()
        Catch ex As Exception
            ' EndUpdate is repeated here so that painting resumes after a failure partway through
            ' the rows.
            swflv.EndUpdate()
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'DisplayForFiles'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same row format and Tag rule as DisplayForFiles, but shows every row, assigns no
    ''' group, and sets an icon only for prt and asm extensions. Other rows keep the control's
    ''' default image index.
    ''' </summary>
    Private Sub DisplayForDrw3D(ByVal lstFiles As List(Of String), ByRef swflv As ListView)
        Try
            Dim blErr As Boolean = False
            swflv.BeginUpdate()
            For Each sItem As String In lstFiles
                Dim lstItems As New List(Of String)
                ' Both ";" and "§" act as separators, as in DisplayForFiles.
                lstItems = sItem.Replace(";", "§").Split("§"c).ToList
                blErr = False
                For Each Err As Char In Path.GetInvalidPathChars()
                    If (lstItems(1).Contains(Err)) Then
                        myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'DisplayForDrw3D'", False, Nothing)
                        myPDMStandard.myCAD_WriteInLog("Caractère invalide: '" & Err & "' dans la chaîne: '" & lstItems(1) & "'", False, Nothing)
                        blErr = True
                    End If
                Next
                If blErr = False Then
                    Dim lvi As ListViewItem = swflv.Items.Add(lstItems(1)) 'File Name 
                    If Not lstItems(2).Contains(cVault.RootFolderPath) Then
                        lvi.Tag = cVault.RootFolderPath & lstItems(2) & lstItems(1) 'File Path
                    Else
                        lvi.Tag = lstItems(2) & lstItems(1) 'File Path
                    End If
                    lstItems.RemoveRange(0, 2) 'On élimine file name et file path

                    If Path.GetExtension(lvi.Text.ToLower).Contains("prt") Then '' '' si fichier et PRT
                        lvi.ImageIndex = 0
                    ElseIf Path.GetExtension(lvi.Text.ToLower).Contains("asm") Then '' '' sinon, si ASM
                        lvi.ImageIndex = 1
                    End If
                    For Each s As String In lstItems
                        lvi.SubItems.Add(s) 'le reste des colonnes
                    Next
                End If
            Next
            swflv.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            swflv.EndUpdate()
        Catch ex As Exception
            swflv.EndUpdate()
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'DisplayForDrw3D'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows rows that are not plain file entries, and the flags decide how Tag and icon are set.
    ''' Rows are split on "§" only. In task mode, the first row is skipped and every other row goes
    ''' into Groups(iGroup). The Tag blocks run one after another, so when several flags are set,
    ''' the last matching block decides Tag.
    ''' </summary>
    Private Sub DisplayOther(ByVal lstitem As List(Of String), ByRef swflv As ListView, ByVal blRebuild As Boolean, ByVal blSysHistory As Boolean, ByVal blSizeOfProject As Boolean, ByVal blRights As Boolean, ByVal blTasks As Boolean, ByVal blEmptyFolders As Boolean, Optional ByVal iGroup As Integer = 0)
        Try
            swflv.BeginUpdate()
            Dim i As Integer = 0
            For Each sItem As String In lstitem
                If blTasks AndAlso i = 0 Then
                    i += 1
                    Continue For
                End If
                Dim lstItems As New List(Of String)
                lstItems = sItem.Split("§"c).ToList
                Dim lvi As ListViewItem = swflv.Items.Add(lstItems(1)) 'File Name 
                If blSizeOfProject Then
                    ' For project size rows, the name field itself is used as the path.
                    lvi.Tag = lstItems(1) 'File Path
                End If
                If blEmptyFolders Then
                    lvi.Tag = cVault.RootFolderPath & lstItems(2) 'File Path
                End If
                If blRights Then
                    Dim s As String = cVault.RootFolderPath & lstItems(2) 'File Path
                    ' Dropping the last character removes the folder's trailing separator.
                    ' Example: root "C:\Vault" and field "\Proj\" give "C:\Vault\Proj".
                    lvi.Tag = s.Substring(0, s.Length - 1)
                End If
                ' Select Case True takes the first case that is true, so the project-type flags
                ' win over tasks. A row with only blSysHistory set gets no icon, and any other
                ' combination gets icon 14.
                Select Case True
                    Case blSizeOfProject OrElse blRights OrElse blEmptyFolders 'est un projet
                        lvi.ImageIndex = 13
                    Case blTasks
                        lvi.ImageIndex = 21
                    Case Not blSysHistory
                        lvi.ImageIndex = 14 'Sinon
                End Select
                ' Rebuild rows are shown in red unless their name field reads "No Action".
                If (blRebuild = True AndAlso lstItems(1) <> "No Action") Then
                    lvi.ForeColor = Color.Red
                End If
                lstItems.RemoveRange(0, 2) 'On élimine file name, file path
                For Each s As String In lstItems
                    lvi.SubItems.Add(s) 'le reste des colonnes
                Next
                If blTasks Then
                    lvi.Group = swflv.Groups(iGroup)
                End If
            Next
            ' In rights mode, columns keep their current widths instead of being fitted to
            ' content.
            If Not blRights Then
                swflv.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
            swflv.EndUpdate()
        Catch ex As Exception
            swflv.EndUpdate()
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'DisplayOther'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' CancelAsync only requests cancellation; the worker has to check CancellationPending for it
    ''' to take effect.
    ''' </summary>
    Private Sub swfbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfbClose.Click
        If BackgroundWorker1 IsNot Nothing Then
            BackgroundWorker1.CancelAsync()
        End If
        Close()
    End Sub


    ''' <summary>
    ''' Turning grouping on goes through ShowGroups, which re-adds the items, while turning it off
    ''' only clears the flag.
    ''' </summary>
    Private Sub swftsbCheckout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swftsbCheckout.Click
        If swflvCheckout.ShowGroups = False Then
            ShowGroups(swflvCheckout)
        Else
            swflvCheckout.ShowGroups = False
        End If
    End Sub

    ''' <summary>
    ''' Same grouping toggle, applied to the rollback list.
    ''' </summary>
    Private Sub swftsbRollBack_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If swflvRollBack.ShowGroups = False Then
            ShowGroups(swflvRollBack)
        Else
            swflvRollBack.ShowGroups = False
        End If
    End Sub

    ''' <summary>
    ''' Same grouping toggle, applied to the duplicate list.
    ''' </summary>
    Private Sub swftsbDuplicate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If swflvDuplicate.ShowGroups = False Then
            ShowGroups(swflvDuplicate)
        Else
            swflvDuplicate.ShowGroups = False
        End If
    End Sub

    ''' <summary>
    ''' Same grouping toggle, applied to the delete list.
    ''' </summary>
    Private Sub swftsbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swftsbDelete.Click
        If swflvDelete.ShowGroups = False Then
            ShowGroups(swflvDelete)
        Else
            swflvDelete.ShowGroups = False
        End If
    End Sub

    ''' <summary>
    ''' Copies every item, clears the list, turns ShowGroups on, and adds the copies back so the
    ''' control lays them out again under grouping.
    ''' </summary>
    Private Sub ShowGroups(ByRef swflv As ListView)
        Try
            ' The items are copied into a local list first because Clear empties the collection
            ' that is being read.
            Dim lstPdmObjects As New List(Of ListViewItem)
            swflv.BeginUpdate()
            For Each pdmItem As ListViewItem In swflv.Items
                lstPdmObjects.Add(pdmItem.Clone)
            Next
            swflv.Items.Clear()
            swflv.ShowGroups = True
            For Each lstItem As ListViewItem In lstPdmObjects
                swflv.Items.Add(lstItem)
            Next
            swflv.EndUpdate()
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'ShowGroups'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#Region "Context Menu From ListView Or TreeView"

    ''' <summary>
    ''' Opens each selected file with its default application through the "open" verb, using the Tag
    ''' paths. For a TreeListView, its inner list view supplies the selection. A source control with
    ''' any other type name leaves the list empty, and the method returns. The single Process object
    ''' is reused, and each Start launches a new process from the current StartInfo.
    ''' </summary>
    Private Sub OuvrirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OuvrirToolStripMenuItem.Click
        Dim localProcess As New Process
        Dim lstPdmFiles As New List(Of String)
        Dim ctss As Control = ContextMenuStrip1.SourceControl
        Try 'Ouvrir chaque fichier
            ' The source control is matched by its exact class name, so a ListView subclass with
            ' another name matches neither branch.
            If ctss.GetType.Name = "ListView" Then
                lstPdmFiles = GetSelectedePdmFiles(ctss)
            ElseIf ctss.GetType.Name = "TreeListView" Then
                lstPdmFiles = GetSelectedePdmFiles(CType(ctss, myPDMStandard2013.myPDMTreeListView.TreeListView).mcListTreeView)
            End If

            If lstPdmFiles.Count = 0 Then
                Return
            End If
            For Each sFile As String In lstPdmFiles
                localProcess.StartInfo.FileName = sFile
                localProcess.StartInfo.Verb = "open"
                localProcess.Start()
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("Erreur dans OuvrirToolStripMenuItem_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns each selected item's Tag in selection order, or an empty list when nothing is
    ''' selected. If an exception occurs, it is logged and the function ends without a Return, so it
    ''' yields Nothing.
    ''' </summary>
    Private Function GetSelectedePdmFiles(ByVal swflv As ListView) As List(Of String)
        Try
            Dim lstPdmFiles As New List(Of String)
            If swflv.SelectedItems.Count <> 0 Then
                For ij As Integer = 0 To swflv.SelectedItems.Count - 1
                    ' Tag is converted to String implicitly, so an item with no Tag adds Nothing
                    ' to the list.
                    Dim sPath As String = swflv.SelectedItems.Item(ij).Tag
                    lstPdmFiles.Add(sPath)
                Next
            End If
            Return lstPdmFiles
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: Erreur dans 'GetSelectedePdmFiles'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Starts PDMViewer.exe from the add-ins folder, passing the first selected item's path and the
    ''' configured language as named arguments. The quotes keep a path that contains spaces in one
    ''' argument, e.g. FilePath:="C:\Vault\Proj\A.prt". If nothing is selected, SelectedItems(0)
    ''' throws, and errors here are only logged, with no message box.
    ''' </summary>
    Private Sub tsmiOpenPDMViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiOpenPDMViewer.Click
        Try

            Dim localProcess As New Process
            Dim strPDMExpPath As String = IO.Path.Combine(stPathAddins, "PDMViewer.exe")
            Dim ctss As Control = ContextMenuStrip1.SourceControl
            localProcess.StartInfo.FileName = strPDMExpPath
            If ctss.GetType.Name = "ListView" Then
                localProcess.StartInfo.Arguments = String.Format("FilePath:=""{0}"" Language:={1}", CType(ctss, ListView).SelectedItems(0).Tag, rcmConfigManagement.Configuration.General_Language)
            ElseIf ctss.GetType.Name = "TreeListView" Then
                localProcess.StartInfo.Arguments = String.Format("FilePath:=""{0}"" Language:={1}", CType(ctss, myPDMStandard2013.myPDMTreeListView.TreeListView).mcListTreeView.SelectedItems(0).Tag, rcmConfigManagement.Configuration.General_Language)
            End If
            localProcess.Start()
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: Erreur dans 'tsmiOpenFile_Click'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the Windows "Open with" dialog once per selected file through rundll32 and the shell32
    ''' OpenAs_RunDLL entry, with the path appended after a space.
    ''' </summary>
    Private Sub swtsmOpenWith_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swtsmOpenWith.Click
        Dim lstPdmFiles As New List(Of String)
        Dim ctss As Control = ContextMenuStrip1.SourceControl
        Try 'Ouvrir avec
            If ctss.GetType.Name = "ListView" Then
                lstPdmFiles = GetSelectedePdmFiles(CType(ctss, ListView))
            ElseIf ctss.GetType.Name = "TreeListView" Then
                lstPdmFiles = GetSelectedePdmFiles(CType(ctss, myPDMStandard2013.myPDMTreeListView.TreeListView).mcListTreeView)
            End If
            If lstPdmFiles.Count = 0 Then
                Return
            End If
            For Each sFile As String In lstPdmFiles
                Process.Start("rundll32.exe", "shell32.dll, OpenAs_RunDLL " + sFile)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: Erreur dans 'OuvrirAvecToolStripMenuItem_Click'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the vault object to open the containing folder of each selected path. CObj makes these
    ''' calls late-bound, so they are resolved at run time.
    ''' </summary>
    Private Sub AllerÀToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AllerÀToolStripMenuItem.Click
        Dim lstPdmFiles As New List(Of String)
        Dim ctss As Control = ContextMenuStrip1.SourceControl
        Try 'Aller à
            If ctss.GetType.Name = "ListView" Then
                lstPdmFiles = GetSelectedePdmFiles(CType(ctss, ListView))
            ElseIf ctss.GetType.Name = "TreeListView" Then
                lstPdmFiles = GetSelectedePdmFiles(CType(ctss, myPDMStandard2013.myPDMTreeListView.TreeListView).mcListTreeView)
            End If
            If lstPdmFiles.Count = 0 Then
                Return
            End If
            For Each sFile As String In lstPdmFiles
                Dim sCurrentPath As String = Nothing
                sCurrentPath = sFile
                If sCurrentPath IsNot Nothing Then
                    ' A path with no extension is treated as a folder: its folder ID is looked up
                    ' and passed with 0 as the first argument, while file paths are passed
                    ' directly.
                    If Path.GetExtension(sCurrentPath) = String.Empty Then
                        CObj(cVault).OpenContainingFolder(0, cVault.GetFolderFromPath(sCurrentPath).ID)
                        ' The thread sleeps one second after each call, which blocks the form for
                        ' one second per selected entry.
                        Threading.Thread.Sleep(1000)
                        Continue For
                    End If
                    CObj(cVault).OpenContainingFolder(sCurrentPath)
                    Threading.Thread.Sleep(1000)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: Erreur dans'AllerÀToolStripMenuItem_Click'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#End Region

End Class

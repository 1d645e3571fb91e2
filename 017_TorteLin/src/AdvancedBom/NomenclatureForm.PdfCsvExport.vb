' The form's handlers step through search hits in the BOM list, export drawing PDFs and the BOM
' grid to disk, write a text list of drawing paths, and save the BOM type and version choices.
' Search paging shares _glSelectedItems and the index _SelectedSearch with Search; Next and
' Previous move that index and enable or disable each other. The export handlers disable Panel1
' and ToolStrip1 while they run. PDF exports fetch each file from the vault with
' GetCopyFileFromVault before copying it, and log per-file failures so the batch continues.
' ExportCSV builds the whole text in memory and writes it once as UTF-8.
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myPDMTreeListView
Imports myPDMStandard2013.Talsaro.ePDMCore

Namespace AdvancedBom
Partial Friend Class NomenclatureForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps to the next search hit by clearing every selection, then scrolling to and selecting
    ''' _glSelectedItems at the incremented index. The index is not range-checked here. It relies on
    ''' BtnNext being disabled at the last hit, and an out-of-range index is caught and logged.
    ''' </summary>
    Private Sub BtnNext_Click(sender As System.Object, e As System.EventArgs) Handles BtnNext.Click

        Try
            ' Focusing the list first keeps the selection highlight visible when the item is
            ' selected.
            oListView.Select()
            If _glSelectedItems Is Nothing Then
                Exit Sub
            End If

            ' The increment comes before the lookup, so from hit 0 this selects the second hit,
            ' index 1.
            _SelectedSearch += 1
            For Each oItem In oListView.Items
                oItem.Selected = False
            Next

            _glSelectedItems(_SelectedSearch).EnsureVisible()
            _glSelectedItems(_SelectedSearch).Selected = True
            oListView.Select()
            ' With 3 hits, Count - 1 is 2, so reaching index 2 disables Next.
            If _SelectedSearch >= _glSelectedItems.Count - 1 Then
                BtnNext.Enabled = False
            End If
            ' After any forward move a previous hit exists, so Previous is re-enabled.
            btnPrevious.Enabled = True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in BtnNext_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of BtnNext_Click: decrements _SelectedSearch, reselects that hit and updates both
    ''' buttons. An out-of-range index is caught and logged.
    ''' </summary>
    Private Sub btnPrevious_Click(sender As System.Object, e As System.EventArgs) Handles btnPrevious.Click
        Try
            oListView.Select()
            If _glSelectedItems Is Nothing Then
                Exit Sub
            End If
            _SelectedSearch -= 1
            For Each oItem In oListView.Items
                oItem.Selected = False
            Next
            _glSelectedItems(_SelectedSearch).EnsureVisible()
            _glSelectedItems(_SelectedSearch).Selected = True
            oListView.Select()
            ' Index 0 is the first hit, so Previous is disabled there; going back never disables
            ' Next.
            If _SelectedSearch = 0 Then
                btnPrevious.Enabled = False

            End If
            BtnNext.Enabled = True

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in btnPrevious_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swffTreeListView_mcListView_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles swffTreeListView.mcListView_MouseClick
    End Sub

    ''' <summary>
    ''' Enter runs the same Search that typing triggers, so the hits can be refreshed without
    ''' editing the text.
    ''' </summary>
    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            Search()

        End If

    End Sub

    ''' <summary>
    ''' Exports the PDF of every drawing of every model in the BOM. It expands the tree, collects
    ''' models with GeAllPdmFiles, asks for a target folder, then fetches and copies each drawing's
    ''' PDFFile into that folder under its own file name.
    ''' </summary>
    Private Sub swftsbExportAllPDF_Click(sender As System.Object, e As System.EventArgs) Handles swftsbExportAllPDF.Click
        Me.Panel1.Enabled = False
        Me.ToolStrip1.Enabled = False


        Dim oListModels As New List(Of Library.ePDMSWModel)

        Try
            swftsbExpand_Click(Nothing, Nothing)

            oListModels = GeAllPdmFiles()
            ' Exit Sub inside the Try still runs the Finally block, so the panel and toolbar are
            ' re-enabled on this early exit.
            If oListModels.Count = 0 Then
                Exit Sub
            End If
            Dim oFolderSelect As FolderSelect.FolderSelectDialog
            oFolderSelect = myPDMStandard.mcControl.OpenFolderDialog
            ' The start folder comes from the saved ExcelPath setting. When that setting is
            ' absent, the configured default is used with the |I#absolutedirectory| placeholder
            ' replaced by the vault root path.
            oFolderSelect.InitialDirectory = myPDMStandard.mcmyCAD.GetXMLSetting("AdvancedBOM", "ExcelPath", Replace(Options_myPDMtools.Configuration.AdvancedBOM_ExportDefautFolderPDF, "|I#absolutedirectory|", _riedmGlobalVault.RootFolderPath), , "AdvancedBOM")
            oFolderSelect.Title = swftsbExportAllPDF.ToolTipText
            If oFolderSelect.ShowDialog(Me.Handle) = DialogResult.OK Then
                swfpbProgress.Visible = True
                swfpbProgress.Style = ProgressBarStyle.Blocks
                swfpbProgress.Value = 0
                ' Progress counts models, not drawings, and advances once per model even when the
                ' model is Nothing or has no drawings.
                swfpbProgress.Maximum = oListModels.Count
                For Each odoc As Library.ePDMSWModel In oListModels
                    If Not odoc Is Nothing Then
                        If Not odoc.DrawingList Is Nothing Then
                            For Each oItemDrw As Library.ePDMSWDrawing In odoc.DrawingList
                                Try
                                    If Not oItemDrw.PDFFile Is Nothing Then
                                        Me.GetCopyFileFromVault(oItemDrw.PDFFile.FullPath)
                                        ' File.Copy is called without overwrite, so an existing
                                        ' file of the same name in the target throws. The same
                                        ' happens when two drawings share a PDF name. That error
                                        ' is logged and the loop goes on to the next drawing.
                                        System.IO.File.Copy(oItemDrw.PDFFile.FullPath, IO.Path.Combine(oFolderSelect.SelectedPath, IO.Path.GetFileName(oItemDrw.PDFFile.FullPath)))
                                        ' File.Copy keeps the source attributes, such as
                                        ' read-only; resetting them to Normal lets the exported
                                        ' copy be edited or replaced.
                                        System.IO.File.SetAttributes(IO.Path.Combine(oFolderSelect.SelectedPath, IO.Path.GetFileName(oItemDrw.PDFFile.FullPath)), IO.FileAttributes.Normal)
                                    End If

                                Catch ex As Exception
                                    myPDMStandard.myCAD_WriteInLog("Erreur lors de la copie du fichier PDF :")
                                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                                End Try

                            Next
                        End If
                    End If
                    swfpbProgress.Value += 1
                Next
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans swftsbExportAllPDF_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        Finally
            ' Runs on success, early exit and error alike, hiding the progress bar and restoring
            ' the controls.
            swfpbProgress.Visible = False
            Me.Panel1.Enabled = True
            Me.ToolStrip1.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Fetches a local copy of a vault file, passing intVersion through to GetFileCopy. A path that
    ''' resolves to no vault file does nothing. Errors are only logged, so callers go on to copy
    ''' whatever local file exists.
    ''' </summary>
    Public Sub GetCopyFileFromVault(vsFilePath As String, Optional intVersion As Int32 = 0)
        Try
            Dim vFdr As EPDM.Interop.epdm.IEdmFolder5
            ' vFdr receives the file's parent folder but is not used further.
            Dim oFile As EPDM.Interop.epdm.IEdmFile5 = _riedmGlobalVault.GetFileFromPath(vsFilePath, vFdr)
            If Not oFile Is Nothing Then
                If oFile.IsLocked = False Then
                    oFile.GetFileCopy(0, intVersion, Nothing, 1, "")
                Else
                    ' Parses as (LockedOnComputer = My.Computer.Name) = False. A file checked out
                    ' on another machine is refreshed, but one checked out on this machine keeps
                    ' its local copy untouched.
                    If oFile.LockedOnComputer = My.Computer.Name = False Then
                        oFile.GetFileCopy(0, intVersion, Nothing, 1, "")
                    End If
                End If
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans GetCopyFileFromVault")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Exports PDFs for the selected rows only, using each model's single Drawing rather than its
    ''' DrawingList. It neither expands the tree nor shows progress.
    ''' </summary>
    Private Sub swftsbExportSelectPDF_Click(sender As System.Object, e As System.EventArgs) Handles swftsbExportSelectPDF.Click
        Me.Panel1.Enabled = False
        Me.ToolStrip1.Enabled = False

        Dim oListModels As New List(Of Library.ePDMSWModel)

        Try
            oListModels = GetSelectedePdmFiles()
            If oListModels.Count = 0 Then
                ' Exit Try jumps past End Try, so the controls below are still re-enabled.
                Exit Try
            End If
            ' The start folder comes only from the configured default, with the vault root
            ' substituted; the saved ExcelPath setting is not read here.
            Dim astrPath = Replace(Options_myPDMtools.Configuration.AdvancedBOM_ExportDefautFolderPDF, "|I#absolutedirectory|", _riedmGlobalVault.RootFolderPath)
            Dim oFolderSelect As FolderSelect.FolderSelectDialog
            oFolderSelect = myPDMStandard.mcControl.OpenFolderDialog
            oFolderSelect.InitialDirectory = astrPath
            oFolderSelect.Title = swftsbExportSelectPDF.ToolTipText
            If oFolderSelect.ShowDialog(Me.Handle) = DialogResult.OK Then
                For Each odoc As Library.ePDMSWModel In oListModels
                    If Not odoc Is Nothing AndAlso Not odoc.Drawing Is Nothing AndAlso Not odoc.Drawing.PDFFile Is Nothing Then
                        Try
                            Me.GetCopyFileFromVault(odoc.Drawing.PDFFile.FullPath)
                            ' Unlike the export-all path, an existing PDF is overwritten. Copy
                            ' failures are logged and the loop continues.
                            System.IO.File.Copy(odoc.Drawing.PDFFile.FullPath, System.IO.Path.Combine(oFolderSelect.SelectedPath, System.IO.Path.GetFileName(odoc.Drawing.PDFFile.FullPath)), True)
                            System.IO.File.SetAttributes(System.IO.Path.Combine(oFolderSelect.SelectedPath, System.IO.Path.GetFileName(odoc.Drawing.PDFFile.FullPath)), IO.FileAttributes.Normal)
                        Catch ex As Exception
                            myPDMStandard.myCAD_WriteInLog("Erreur lors de la copie du fichier PDF :")
                            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                        End Try
                    End If
                Next
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans swftsbExportSelectPDF_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Me.Panel1.Enabled = True
        Me.ToolStrip1.Enabled = True
    End Sub

    Private Sub swffTreeListView_Load(sender As System.Object, e As System.EventArgs) Handles swffTreeListView.Load

    End Sub

    ''' <summary>
    ''' Fills the header labels from _HeadElement and builds the BOM once the form is visible.
    ''' Panel1 and ToolStrip1 are disabled before DisplayBom, and this handler does not re-enable
    ''' them.
    ''' </summary>
    Private Sub NomenclatureForm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        Try
            Me.Panel1.Enabled = False
            Me.ToolStrip1.Enabled = False
            lblFileName.Text = _HeadElement.File.Name
            lblFileVersion.Text = _HeadElement.File.CurrentVersion
            DisplayBom()

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in NomenclatureForm_Shown")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves both the context-menu item and the toolbar button.
    ''' </summary>
    Private Sub swftsbCallapse_Click(sender As System.Object, e As System.EventArgs) Handles tsmiCollapseAll.Click, swftsbCallapse.Click
        swffTreeListView.swflvListView_CollapseAll()
    End Sub

    ''' <summary>
    ''' Exports the whole BOM grid to a CSV file chosen by the user. If the file lands in a vault
    ''' folder, it is then added to the vault and checked in.
    ''' </summary>
    Private Sub swftsbExportAllCSV_Click(sender As System.Object, e As System.EventArgs) Handles swftsbExportAllCSV.Click
        Me.Panel1.Enabled = False
        Me.ToolStrip1.Enabled = False

        Try
            SaveFileDialog1.Filter = myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg007")
            ' The default name is the head file's name with .csv, so a head path ending in
            ' Frame.sldasm suggests Frame.csv.
            SaveFileDialog1.FileName = IO.Path.GetFileNameWithoutExtension(_HeadElement.FullPath) & ".csv"

            Dim astrPath = Replace(Options_myPDMtools.Configuration.AdvancedBOM_ExportDefautFolder, "|I#absolutedirectory|", _riedmGlobalVault.RootFolderPath)
            SaveFileDialog1.InitialDirectory = astrPath
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim FILE_NAME As String = SaveFileDialog1.FileName
                ' The tree is expanded first because ExportCSV writes only the rows present in
                ' mcListTreeView.Items.
                swftsbExpand_Click(Nothing, Nothing)
                ExportCSV(swffTreeListView, FILE_NAME)
                If IO.File.Exists(FILE_NAME) Then
                    Try
                        ' GetFolderFromPath gives Nothing for a directory outside the vault, so
                        ' such a CSV simply stays local.
                        Dim odestfdr As EPDM.Interop.epdm.IEdmFolder5 = _riedmGlobalVault.GetFolderFromPath(IO.Path.GetDirectoryName(FILE_NAME))
                        If Not odestfdr Is Nothing Then
                            ' AddFile leaves the new file checked out, so UnlockFile checks it in
                            ' with the comment AdvancedBom. Any failure in this step is swallowed,
                            ' and the local CSV remains.
                            odestfdr.AddFile(0, FILE_NAME)
                            _riedmGlobalVault.GetFileFromPath(FILE_NAME).UnlockFile(0, "AdvancedBom")
                        End If
                    Catch ex As Exception

                    End Try

                End If
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swftsbExportAllCSV_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Me.Panel1.Enabled = True
        Me.ToolStrip1.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes the tree list as delimited text. The first line holds the file name and
    ''' configuration, the next holds the column headers, and each item follows as one line. An
    ''' optional first column gives the level, either as the raw indent or as a dotted outline
    ''' number. Cell text is written as-is, without quoting.
    ''' </summary>
    Public Sub ExportCSV(lsvBom As myPDMTreeListView.TreeListView, Optional stpath As String = "")
        Dim strListBom As String = ""
        Dim ColCount As Integer
        Dim nbItems As Integer
        Dim blFind As Boolean
        ' Without a path, output goes to ExportCVS.csv in the user's temp folder.
        If stpath = "" Then stpath = Environ("temp") & "\" & "ExportCVS.csv"
        Dim stSeparateur As String = Options_myPDMtools.Configuration.AdvancedBOM_SeparatorCSV
        ' An empty configured separator falls back to a semicolon.
        If stSeparateur = "" Then stSeparateur = ";"
        Try
            If IO.File.Exists(stpath) Then
                IO.File.Delete(stpath)
            End If
            strListBom &= lblFileName.Text
            strListBom &= stSeparateur & cbxConfiguration.Text
            strListBom &= vbNewLine
            nbItems = 0
            ' When levels are exported, the header gets a translated label column in front of the
            ' real columns.
            If Options_myPDMtools.Configuration.AdvancedBOM_ExportLevel Then
                strListBom &= myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg004") & stSeparateur
            End If
            For ColCount = 0 To lsvBom.mcListTreeView.Columns.Count - 1
                ' nbItems puts the separator only between fields, so lines neither start nor end
                ' with one.
                If nbItems = 0 Then
                    strListBom &= lsvBom.mcListTreeView.Columns(ColCount).Text
                Else
                    strListBom &= stSeparateur & lsvBom.mcListTreeView.Columns(ColCount).Text
                End If
                nbItems += 1
            Next
            strListBom &= vbNewLine
            Dim stLevel As String
            For RowCount = 0 To lsvBom.mcListTreeView.Items.Count - 1
                nbItems = 0
                If Options_myPDMtools.Configuration.AdvancedBOM_ExportLevel Then
                    If Options_myPDMtools.Configuration.AdvancedBOM_ExportLevelNumber Then
                        ' stLevel starts as Nothing, which VB treats as equal to "", so the first
                        ' row is numbered 1 and later rows build on the previous row's number.
                        If stLevel = "" Then
                            stLevel = 1
                            strListBom &= stLevel & stSeparateur
                        Else
                            ' Walks the previous number's segments, keeping the first one as is.
                            ' At segment index n equal to this row's IndentCount, it adds 1 and
                            ' cuts the rest; if no segment matches, it appends .1. For indents
                            ' 0,1,1,2,1 the rows get 1, 1.1, 1.2, 1.2.1, 1.3.
                            Dim swSplit() As String = Split(stLevel, ".")
                            Dim stNewLevel As String = ""
                            Dim nblvl As Integer = 0
                            blFind = False
                            For Each swIndexLvl In swSplit
                                If stNewLevel = "" Then
                                    stNewLevel = swIndexLvl
                                Else
                                    If nblvl = lsvBom.mcListTreeView.Items(RowCount).IndentCount Then
                                        stNewLevel &= "." & (Val(swIndexLvl) + 1)
                                        blFind = True
                                        Exit For
                                    Else
                                        stNewLevel &= "." & swIndexLvl
                                    End If
                                End If
                                nblvl += 1
                            Next
                            If blFind Then
                                stLevel = stNewLevel
                                strListBom &= stNewLevel & stSeparateur
                            Else
                                stNewLevel &= "." & 1
                                stLevel = stNewLevel
                                strListBom &= stNewLevel & stSeparateur
                            End If
                        End If
                    Else
                        ' Plain mode writes the row's IndentCount, e.g. 0 for the top row and 2
                        ' for a grandchild.
                        strListBom &= lsvBom.mcListTreeView.Items(RowCount).IndentCount & stSeparateur
                    End If
                End If

                ' Each row writes one SubItem per header column, so rows and headers keep the same
                ' field count.
                For ColCount = 0 To lsvBom.mcListTreeView.Columns.Count - 1
                    If nbItems = 0 Then
                        strListBom &= lsvBom.mcListTreeView.Items(RowCount).SubItems(ColCount).Text
                    Else
                        strListBom &= stSeparateur & lsvBom.mcListTreeView.Items(RowCount).SubItems(ColCount).Text
                    End If
                    nbItems += 1
                Next
                strListBom &= vbNewLine
            Next 'rowcount
            ' The text is written in one call as UTF-8, replacing any file at that path; WriteLine
            ' adds a trailing newline after the last row's own.
            Dim oStreamWrite As New System.IO.StreamWriter(stpath, False, System.Text.Encoding.UTF8)
            oStreamWrite.WriteLine(strListBom)
            oStreamWrite.Flush()
            oStreamWrite.Close()
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans ExportCSV")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Parses a pipe-delimited type|order|number|increment string into the ByRef outputs. For
    ''' example, 2|True|10|5 gives 2, True, 10 and 5. With fewer than three parts, nothing is
    ''' assigned, and IntInc is set only when a fourth part exists. Val turns non-numeric text into
    ''' 0, but text that cannot convert to Integer or Boolean for the first two parts throws to the
    ''' caller.
    ''' </summary>
    Public Sub GetInfoNum(ByVal stVal As String, ByRef stType As Integer, ByRef blOrder As Boolean, ByRef IntNum As Integer, ByRef IntInc As Integer)
        Dim sstr() As String
        sstr = Split(stVal, "|")
        If sstr.Length >= 3 Then
            stType = sstr(0)
            blOrder = sstr(1)
            IntNum = Val(sstr(2))
            If sstr.Length >= 4 Then IntInc = Val(sstr(3))
        End If
    End Sub

    ''' <summary>
    ''' Appends one item as a delimited line to TextItems, with the given level in front when level
    ''' export is on. Unlike ExportCSV, it writes every SubItem rather than one per header column.
    ''' </summary>
    Private Sub AddItemsToText(swItem As ListViewItem, ByRef TextItems As String, ByVal stLevel As String, ByVal StSeparateur As String)
        Dim nbItems As Integer
        If Options_myPDMtools.Configuration.AdvancedBOM_ExportLevel Then
            TextItems &= stLevel & StSeparateur
        End If
        For nbItems = 0 To swItem.SubItems.Count - 1
            If nbItems = 0 Then
                TextItems &= swItem.SubItems(nbItems).Text
            Else
                TextItems &= StSeparateur & swItem.SubItems(nbItems).Text
            End If
        Next
        TextItems &= vbNewLine
    End Sub
    '191219.A1 ajout
    Private Sub swftsbExportListDrw_Click(sender As System.Object, e As System.EventArgs) Handles swftsbExportListDrw.Click
        ' Lists the full path of every drawing of every model in the expanded BOM, one per line,
        ' in ListDraw.txt in the temp folder, and opens it in Notepad.
        Dim oListAll As New List(Of Library.ePDMSWModel)
        Dim strListBom As String = ""
        Dim stTempDir As String = Environ("temp")
        Dim stTempFile As String = stTempDir & "\" & "ListDraw.txt"
        Dim ListSoumission As New List(Of String)

        swftsbExpand_Click(Nothing, Nothing)

        Try
            If IO.File.Exists(stTempFile) Then
                Try
                    ' A failed delete is ignored. CreateText below overwrites the file anyway, and
                    ' if the file is locked, that call throws and the error is logged.
                    IO.File.Delete(stTempFile)
                Catch ex As Exception

                End Try

            End If

            oListAll = GeAllPdmFiles()

            If Not oListAll Is Nothing Then
                For Each odoc As Library.ePDMSWModel In oListAll
                    If Not odoc Is Nothing Then
                        If Not odoc.DrawingList Is Nothing Then
                            For Each oItemDrw As Library.ePDMSWDrawing In odoc.DrawingList
                                ' Paths are lowercased, so the listing shows them in lower case.
                                ListSoumission.Add(oItemDrw.FullPath.ToLower)
                            Next
                        End If
                    End If
                Next
            End If
            ' A drawing shared by several models is listed once.
            For Each stFileDrw As String In ListSoumission.Distinct(System.StringComparer.InvariantCultureIgnoreCase).ToList
                strListBom &= stFileDrw
                strListBom &= vbNewLine
            Next

            Dim oStreamWrite As IO.StreamWriter = IO.File.CreateText(stTempFile)
            oStreamWrite.WriteLine(strListBom)
            oStreamWrite.Close()
            myPDMStandard.mcStandard.ShellExecute("notepad.exe", stTempFile, AppWinStyle.NormalFocus, False)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans swftsbExportListDrw_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the icon for the chosen BOM type. The choice is saved and the BOM rebuilt through
    ''' btnGo only while blLoad is True. Any error, such as an image index of -1, is silently
    ''' ignored.
    ''' </summary>
    Private Sub swftscbType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles swftscbType.SelectedIndexChanged
        Try
            swflTypeBOM.Image = swfilTypeBOM.Images(swftscbType.SelectedIndex)

            If blLoad Then
                myPDMStandard.mcmyCAD.SaveXMLSetting("Options", "TypeBOM", swftscbType.SelectedIndex.ToString(),, "AdvancedBOM")
                btnGo.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSearch_Click(sender As System.Object, e As System.EventArgs) Handles txtSearch.Click

    End Sub

    ''' <summary>
    ''' Re-runs Search on every text change. swflSearch.Tag is a re-entrancy guard, and
    ''' txtSearch.Tag keeps the text the search ran with. If the text changed while Search ran, the
    ''' handler calls itself once more so the hits match the latest text.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As System.EventArgs) Handles txtSearch.TextChanged
        Try
            If swflSearch.Tag Then Exit Sub
            txtSearch.Tag = txtSearch.Text
            swflSearch.Tag = True
            btnPrevious.Enabled = False
            BtnNext.Enabled = False

            swftsbExpand_Click(Nothing, Nothing)
            Search()

            txtSearch.Focus()
            txtSearch.SelectionLength = 0
            ' Puts the caret at the end with nothing selected, so typing continues after the
            ' refresh.
            txtSearch.SelectionStart = txtSearch.Text.Length
            swflSearch.Tag = False
            If txtSearch.Tag.ToString <> txtSearch.Text Then
                txtSearch_TextChanged(sender, e)
            End If
            If txtSearch.Text = "" Then
                lblSearchResult.Visible = False
            Else
                lblSearchResult.Visible = True
            End If


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in txtSearch_TextChanged")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the BOM type: the icon follows the chosen version type, and only while
    ''' blLoad is True is the choice saved and the BOM rebuilt. Errors are ignored.
    ''' </summary>
    Private Sub swfcbTypeVersion_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles swfcbTypeVersion.SelectedIndexChanged
        Try
            swftslVersion.Image = swfilVersionBOM.Images(swfcbTypeVersion.SelectedIndex)
            If blLoad Then
                myPDMStandard.mcmyCAD.SaveXMLSetting("Options", "TypeVersionBOM", swfcbTypeVersion.SelectedIndex.ToString(),, "AdvancedBOM")
                btnGo.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Title1_Load(sender As System.Object, e As System.EventArgs)

    End Sub

End Class
End Namespace

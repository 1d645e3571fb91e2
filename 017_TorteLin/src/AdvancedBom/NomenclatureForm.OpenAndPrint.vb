' Handles the form's open, locate, search, BOM display and print actions for vault files picked in
' the list view. The open and print handlers take the first file from GetSelectedePdmFiles. They
' use its drawing directly when it has exactly one, and otherwise let the user pick in an
' swfSelectDraw dialog whose row Tags carry ePDMSWDrawing objects. DisplayBom builds the bill of
' materials through _HeadElement, writes the head row, then hands child rows to DisplayFirstLevel
' or DisplayAllLevel for assemblies. Printing goes through a SolidWorks session that Connect
' attaches to or starts, recording in m_bIsProgCreated whether Release must shut it down
' afterwards. Search and SearchItems keep their matches in _glSelectedItems for the next-result
' button.
Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Namespace AdvancedBom
    ''' <summary>
    ''' Nomenclature Document Form
    ''' </summary>
    Partial Friend Class NomenclatureForm
        Inherits Form

#Region "Declarations"

#Region "Variables"

#End Region

#Region "Constants"

#End Region

#Region "Controls"
#End Region
#End Region


        ''' <summary>
        ''' Opens the 2D drawing of the first selected file with its associated program. With no
        ''' drawings nothing happens, and with exactly one, Drawing is used directly. With several,
        ''' the user picks any number of them in swfSelectDraw and each pick is opened in turn.
        ''' </summary>
        Private Sub tsmiOpen2D_Click(sender As Object, e As EventArgs) Handles tsmiOpen2D.Click
            Dim lgSelectedPdmFiles As New List(Of ePDMSWModel)
            Dim lpEpdmDrw As ePDMSWModel
            Try
                lgSelectedPdmFiles = GetSelectedePdmFiles()
                ' Only the first selected row is used even when several are selected; an empty
                ' selection does nothing.
                If lgSelectedPdmFiles.Count <> 0 Then
                    lpEpdmDrw = lgSelectedPdmFiles(0)
                    If lpEpdmDrw IsNot Nothing Then
                        If lpEpdmDrw.DrawingList IsNot Nothing Then
                            If lpEpdmDrw.DrawingList.Count = 0 Then
                                Return
                            ElseIf lpEpdmDrw.DrawingList.Count = 1 Then
                                ' The "open" verb hands the path to the shell, so the program
                                ' registered for that file type opens it; the Process object is
                                ' disposed right away because the launched program is not tracked.
                                Dim proc As New Process()
                                proc.StartInfo.FileName = lpEpdmDrw.Drawing.FullPath
                                proc.StartInfo.Verb = "open"
                                proc.Start()
                                proc.Dispose()
                            Else
                                ' LoadData gets the full DrawingList, so the picker lists every
                                ' drawing; the Tags of the selected rows are cast back to
                                ' ePDMSWDrawing to get each path.
                                Dim lipfOpenPdfForm As New swfSelectDraw()
                                lipfOpenPdfForm.LoadData(myPDMStandard, lpEpdmDrw.DrawingList)
                                If (lipfOpenPdfForm.ShowDialog() = DialogResult.OK) Then
                                    For Each vlviSelectedDraw As ListViewItem In lipfOpenPdfForm.swflvDraw.SelectedItems
                                        Dim proc As New Process()
                                        proc.StartInfo.FileName = CType(vlviSelectedDraw.Tag, ePDMSWDrawing).FullPath
                                        proc.StartInfo.Verb = "open"
                                        proc.Start()
                                        proc.Dispose()
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As System.Exception
                ' Errors here are only written to the log; the user sees no message.
                myPDMStandard.myCAD_WriteInLog("Erreur dans tsmiOpen2D_Click", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try

        End Sub

        ''' <summary>
        ''' Opens the PDFs exported for the first selected file's drawings. Unlike the 2D handler,
        ''' drawings whose PDFFile is Nothing are left out, so the picker appears only when two or
        ''' more drawings actually have a PDF.
        ''' </summary>
        Private Sub tsmiOpenPDF_Click(sender As Object, e As EventArgs) Handles tsmiOpenPDF.Click
            Dim lgSelectedPdmFiles As New List(Of ePDMSWModel)
            Dim lipfOpenPdfForm As swfSelectDraw
            Dim lpEpdmDrw As ePDMSWModel, lItem As ListViewItem
            Dim lPdfFile As ePDMSWDrawing
            Try
                lgSelectedPdmFiles = GetSelectedePdmFiles()
                If lgSelectedPdmFiles.Count <> 0 Then
                    lpEpdmDrw = lgSelectedPdmFiles(0)
                    If lpEpdmDrw IsNot Nothing Then
                        If lpEpdmDrw.DrawingList IsNot Nothing Then
                            If lpEpdmDrw.DrawingList.Count = 0 Then
                                Return
                            ElseIf lpEpdmDrw.DrawingList.Count = 1 Then
                                ' With a single drawing, a missing PDF means nothing opens and no
                                ' message is shown.
                                If lpEpdmDrw.Drawing.PDFFile IsNot Nothing Then
                                    Dim proc As New Process()
                                    proc.StartInfo.FileName = lpEpdmDrw.Drawing.PDFFile.FullPath
                                    proc.StartInfo.Verb = "open"
                                    proc.Start()
                                    proc.Dispose()
                                End If
                            Else
                                lipfOpenPdfForm = New swfSelectDraw()
                                ' The picker is loaded empty and then filled only with drawings
                                ' that have a PDF. Each row's Tag holds that drawing.
                                lipfOpenPdfForm.LoadData(myPDMStandard, Nothing)
                                For Each lPdfFile In lpEpdmDrw.DrawingList
                                    If lPdfFile.PDFFile IsNot Nothing Then
                                        lItem = lipfOpenPdfForm.swflvDraw.Items.Add(lPdfFile.PDFFile.Name, 0)
                                        lItem.SubItems.Add(lPdfFile.PDFFile.FullPath)
                                        lItem.Tag = lPdfFile
                                    End If
                                Next
                                ' Example: three drawings where only one has a PDF give one row,
                                ' so the next branch opens that PDF at once without showing the
                                ' picker; zero rows open nothing.
                                If lipfOpenPdfForm.swflvDraw.Items.Count > 1 Then
                                    If (lipfOpenPdfForm.ShowDialog() = DialogResult.OK) Then
                                        For Each vlviSelectedDraw As ListViewItem In lipfOpenPdfForm.swflvDraw.SelectedItems
                                            Dim proc As New Process()
                                            ' Each Tag holds the drawing, not the PDF, so PDFFile
                                            ' is read again to get the path to open.
                                            proc.StartInfo.FileName = CType(vlviSelectedDraw.Tag, ePDMSWDrawing).PDFFile.FullPath
                                            proc.StartInfo.Verb = "open"
                                            proc.Start()
                                            proc.Dispose()
                                        Next
                                    End If
                                ElseIf lipfOpenPdfForm.swflvDraw.Items.Count = 1 Then
                                    Dim proc As New Process()
                                    proc.StartInfo.FileName = CType(lipfOpenPdfForm.swflvDraw.Items(0).Tag, ePDMSWDrawing).PDFFile.FullPath
                                    proc.StartInfo.Verb = "open"
                                    proc.Start()
                                    proc.Dispose()
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As System.Exception
                myPDMStandard.myCAD_WriteInLog("Erreur dans tsmiOpenPDF_Click", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Asks the vault to open the folder holding each selected file, unlike the open and print
        ''' handlers, which use only the first.
        ''' </summary>
        Private Sub tsmiGoTo_Click(sender As Object, e As EventArgs) Handles tsmiGoTo.Click
            Dim lgSelectedPdmFiles As New List(Of ePDMSWModel)
            Try
                lgSelectedPdmFiles = GetSelectedePdmFiles()
                If lgSelectedPdmFiles.Count <> 0 Then
                    For J As Integer = 0 To lgSelectedPdmFiles.Count - 1
                        Dim lpEPdmFile As ePDMSWModel
                        lpEPdmFile = Nothing
                        lpEPdmFile = lgSelectedPdmFiles(J)
                        If lpEPdmFile IsNot Nothing Then
                            ' Reflection.Missing.Value is passed for the second argument so the
                            ' interop call uses its default for it.
                            lpEPdmFile.riedmVault.OpenContainingFolder(lpEPdmFile.FullPath, Reflection.Missing.Value)
                            ' The one-second pause blocks the calling thread once per file, so N
                            ' selected files take about N seconds.
                            Threading.Thread.Sleep(1000)
                        End If
                    Next
                End If
            Catch ex As System.Exception
                myPDMStandard.myCAD_WriteInLog("Erreur dans tsmiGoTo_Click", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Searches item from oListView for the text entered by the user in the ToolStripTextBox textbox.  
        ''' </summary>
        ''' <remarks>Highlights the first item matching the search term, sets selected search item number to zero</remarks>
        Private Sub Search()
            Try
                'Search when a ListView is displayed 
                If oListView.Items(0) IsNot Nothing Then
                    'Sets the selected search item number to zero
                    _SelectedSearch = 0

                    ' An empty search box leaves the earlier selection, result label and
                    ' _glSelectedItems as they were, while _SelectedSearch is still reset.
                    If txtSearch.Text <> "" Then

                        _glSelectedItems = New List(Of ListViewItem)

                        'Expand all
                        swffTreeListView.swflvListView_ExpandAll()

                        'Search for the entered text and return list of matched items
                        _glSelectedItems = SearchItems(txtSearch.Text.Trim)

                        'Deslect all selected items prior to the search
                        oListView.Select()
                        ' Every row is cleared first, so after the search at most one row, the
                        ' first match, is selected.
                        For Each item As ListViewItem In oListView.Items
                            item.Selected = False
                        Next item

                        'Display the number of items found
                        lblSearchResult.Text = _glSelectedItems.Count & myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg005")

                        ' With no matches the label shows a count of 0 and nothing is selected.
                        If _glSelectedItems.Count <> 0 Then
                            'The first item in the list is selected
                            _glSelectedItems(0).EnsureVisible()
                            _glSelectedItems(0).Selected = True

                            'If more than one item is found, then enable the tsNext button
                            If _glSelectedItems.Count > 1 Then
                                ' BtnNext is enabled only here; with exactly one match it keeps
                                ' whatever state it already had.
                                BtnNext.Enabled = True
                            End If
                        End If

                    End If
                End If

            Catch ex As System.Exception
                myPDMStandard.myCAD_WriteInLog("Erreur dans Search", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Shared by the toolbar button and the menu item; both expand every node of the tree list.
        ''' </summary>
        Private Sub swftsbExpand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swftsbExpand.Click, tsmiExpandAll.Click
            swffTreeListView.swflvListView_ExpandAll()
        End Sub

        ''' <summary>
        ''' Disables the input panel and toolbar before building; DisplayBom's Finally block enables
        ''' them again, even when its validation returns early.
        ''' </summary>
        Private Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click
            Panel1.Enabled = False
            ToolStrip1.Enabled = False
            DisplayBom()
        End Sub

        ''' <summary>
        ''' Creates and displays the BOM
        ''' </summary>
        Private Sub DisplayBom()
            Dim oColumn As EdmBomColumn
            Dim oBomType As ePDMSWModel.BomType
            Dim bLatestVersion As Boolean

            Try

                ' Everything from here on runs inside Try/Finally, so the tree, panel and toolbar
                ' are enabled again and the progress bar hidden on every exit path, including the
                ' early return below.
                swffTreeListView.Enabled = False
                lblSearchResult.Visible = False

                ' A configuration and a BOM layout must both be chosen; otherwise an error box
                ' appears and the list keeps its previous content.
                If cbxConfiguration.SelectedIndex = -1 Or cbxBomsLayouts.SelectedIndex = -1 Then
                    MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg006"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If

                swfpbProgress.Visible = True
                swfpbProgress.Style = ProgressBarStyle.Marquee
                swfpbProgress.Value = swfpbProgress.Minimum
                swfpbProgress.Refresh()
                ' DoEvents lets the marquee bar paint before the BOM computation holds the UI
                ' thread.
                Application.DoEvents()

                oListView.SuspendLayout()

                ' Maps the type combo index to a BOM type: 0 gives configured, 1 as built and 2 as
                ' purchased. Any other index, including -1 for no selection, falls back to
                ' configured.
                Select Case swftscbType.SelectedIndex
                    Case 0
                        oBomType = ePDMSWModel.BomType.AS_CONFIGURED
                    Case 1
                        oBomType = ePDMSWModel.BomType.AS_BUILD
                    Case 2
                        oBomType = ePDMSWModel.BomType.AS_PURCHASED
                    Case Else
                        oBomType = ePDMSWModel.BomType.AS_CONFIGURED
                End Select

                ' Index 0 of the version combo passes True for latest versions; every other index,
                ' including no selection, passes False.
                If swfcbTypeVersion.SelectedIndex = 0 Then
                    bLatestVersion = True
                Else
                    bLatestVersion = False
                End If

                ' BomColumns and ComputedBOM are read from _HeadElement only after this call has
                ' built the BOM for the chosen layout and configuration.
                _HeadElement.InitializeAndCreateBOM(cbxBomsLayouts.SelectedItem.ToString, cbxConfiguration.SelectedItem.ToString, oBomType, bLatestVersion)

                ' Columns are rebuilt from the layout on every run, so switching layouts changes
                ' the headers.
                oListView.Items.Clear()
                oListView.Columns.Clear()
                oListView.ShowGroups = False

                For Each oColumn In _HeadElement.BomColumns
                    oListView.Columns.Add(oColumn.mbsCaption)
                Next

                ' _gdElementList keeps the computed child elements for the level-display helpers
                ' called below.
                _gdElementList = _HeadElement.ComputedBOM
                _HeadElement.SetInfo("")
                ' The head row's text is looked up by the first column's caption; the remaining
                ' cells follow in column order so they line up with the headers.
                Dim bsColumnName = _HeadElement.BomColumns(0).mbsCaption
                Dim lsfirstColumnValue = _HeadElement.Info(bsColumnName)
                Dim lviFirstItem = oListView.Items.Add(lsfirstColumnValue)
                lviFirstItem.IndentCount = 0
                ' The head element sits on the first subitem's Tag rather than the row's Tag; the
                ' row's Tag is set to Nothing at the end, which leaves this reference in place.
                lviFirstItem.SubItems(0).Tag = _HeadElement
                swfpbProgress.Refresh()

                ' Starts at 1 because column 0 already supplied the row text; a lookup that throws
                ' or gives Nothing yields an empty cell, so every column still gets a subitem.
                For index = 1 To _HeadElement.BomColumns.Length - 1
                    oColumn = _HeadElement.BomColumns(index)
                    Dim value As String
                    Try
                        value = _HeadElement.Info(oColumn.mbsCaption)
                    Catch ex As Exception
                        value = ""
                    End Try

                    If value Is Nothing Then value = ""
                    lviFirstItem.SubItems.Add(value)
                Next

                swfpbProgress.Refresh()

                ' The icon is chosen by the upper-cased extension using Contains, so for example
                ' .SLDPRT matches PRT and .SLDASM matches ASM; branches are tested in order and
                ' the first match wins.
                If Path.GetExtension(_HeadElement.File.Name.ToUpper).Contains("PRT") Then
                    lviFirstItem.ImageIndex = 0
                    Try
                        ' A part gets index 9 instead of 0 when its drawing's PDF exists on disk;
                        ' if reading that path throws, the empty Catch keeps index 0.
                        If (System.IO.File.Exists(Me._HeadElement.Drawing.PDFFile.FullPath)) Then
                            lviFirstItem.ImageIndex = 9
                        End If
                    Catch e As Exception

                    End Try
                    ' StateImageIndex -1 shows no state image; only the assembly branch sets state
                    ' image 0.
                    lviFirstItem.StateImageIndex = -1
                ElseIf Path.GetExtension(_HeadElement.File.Name.ToUpper).Contains("DRW") Then
                    lviFirstItem.ImageIndex = 2
                    lviFirstItem.StateImageIndex = -1
                ElseIf Path.GetExtension(_HeadElement.File.Name.ToUpper).Contains("DOC") Then
                    lviFirstItem.ImageIndex = 3
                    lviFirstItem.StateImageIndex = -1
                ElseIf Path.GetExtension(_HeadElement.File.Name.ToUpper).Contains("DOC") Then
                    lviFirstItem.ImageIndex = 4
                    lviFirstItem.StateImageIndex = -1
                ElseIf Path.GetExtension(_HeadElement.File.Name.ToUpper).Contains("XLS") Then
                    lviFirstItem.ImageIndex = 5
                    lviFirstItem.StateImageIndex = -1
                ElseIf Path.GetExtension(_HeadElement.File.Name.ToUpper).Contains("TXT") Then
                    lviFirstItem.ImageIndex = 8
                    lviFirstItem.StateImageIndex = -1
                ElseIf Path.GetExtension(_HeadElement.File.Name.ToUpper).Contains("PDF") Then
                    lviFirstItem.ImageIndex = 11
                    lviFirstItem.StateImageIndex = -1
                ElseIf Path.GetExtension(_HeadElement.File.Name.ToUpper).Contains("ASM") Then
                    lviFirstItem.ImageIndex = 1
                    Try
                        ' Same test as for parts but with an explicit Nothing check on the PDF:
                        ' index 10 replaces 1 when the PDF file exists.
                        If _HeadElement.Drawing.PDFFile IsNot Nothing AndAlso System.IO.File.Exists(Me._HeadElement.Drawing.PDFFile.FullPath) Then
                            lviFirstItem.ImageIndex = 10
                        End If
                    Catch e As Exception

                    End Try
                    ' Only assemblies get child rows; every other file type shows just the head
                    ' row.
                    lviFirstItem.StateImageIndex = 0
                    'displayFirstLevel
                    If swftscbType.SelectedIndex = 1 Then 'Build
                        ' Type indexes 1 and 2 both call DisplayFirstLevel and differ only in the
                        ' fifth argument, False for built and True for purchased. Index 0 calls
                        ' DisplayAllLevel and passes AS_BUILD. With no type selected, none of them
                        ' runs.
                        DisplayFirstLevel(_gdElementList, lviFirstItem, oListView, 1, False, oBomType, bLatestVersion)
                    ElseIf swftscbType.SelectedIndex = 2 Then 'Purchased
                        DisplayFirstLevel(_gdElementList, lviFirstItem, oListView, 1, True, oBomType, bLatestVersion)
                    ElseIf swftscbType.SelectedIndex = 0 Then 'ALL
                        DisplayAllLevel(_gdElementList, lviFirstItem, oListView, ePDMSWModel.BomType.AS_BUILD, True)
                    End If
                Else
                    ' Any other extension gets index 7.
                    lviFirstItem.ImageIndex = 7
                    lviFirstItem.StateImageIndex = -1
                End If

                oListView.FullRowSelect = True

                'Expand the FirstLevel
                swffTreeListView.ExpandFirstLevel(lviFirstItem)

                'Expand all
                swffTreeListView.swflvListView_ExpandAll()
                lviFirstItem.Tag = Nothing
                ' Columns are sized to their content only after all rows exist, including those
                ' added by expanding.
                oListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                oListView.ResumeLayout()

            Catch ex As System.Exception
                myPDMStandard.myCAD_WriteInLog("Erreur dans DisplayBom", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Finally
                ' Runs on success, on failure and on the early validation return alike.
                swfpbProgress.Visible = False
                Panel1.Enabled = True
                ToolStrip1.Enabled = True
                swffTreeListView.Enabled = True
            End Try

        End Sub

        ''' <summary>
        ''' Hovering the button pops the print menu at the button's location inside UserPanel2;
        ''' leaving the menu hides it again in cmsPrintMenu_MouseLeave.
        ''' </summary>
        Private Sub Button1_MouseHover(sender As Object, e As EventArgs) Handles Button1.MouseHover
            cmsPrintMenu.Show(UserPanel2, Button1.Location)
        End Sub

        ''' <summary>
        ''' Shared with the Excel export button; the progress bar is hidden once ExportExcel
        ''' returns.
        ''' </summary>
        Private Sub tsmiPrintAll_Click(sender As Object, e As EventArgs) Handles tsmiPrintAll.Click, swfsbAllExportExcel.Click
            Panel1.Enabled = False
            ToolStrip1.Enabled = False
            swfpbProgress.Visible = True
            ExportExcel()
            swfpbProgress.Visible = False
        End Sub

        Private Sub cmsPrintMenu_MouseLeave(sender As Object, e As EventArgs) Handles cmsPrintMenu.MouseLeave
            cmsPrintMenu.Hide()
        End Sub

        ''' <summary>
        ''' Prints drawings of the first selected file through SolidWorks. The drawings come from
        ''' Drawing when there is one, or from the picker when there are several. An empty list,
        ''' from no drawings or a cancelled dialog, returns before SolidWorks is touched.
        ''' </summary>
        Private Sub tsmiPrintDRW_Click(sender As Object, e As EventArgs) Handles tsmiPrintDRW.Click
            Dim drawDoc As ModelDoc2
            ' One-element array passed to PrintOut2; it is set to 0 before each print.
            Dim errors(0) As Integer
            Dim sFile As String
            Dim lModelErrors As Long
            Dim lModelWarnings As Long
            Dim lgSelectedPdmFiles As New List(Of ePDMSWModel)
            Dim lgSelectedpdmdrw As List(Of ePDMSWDrawing)
            Dim lipfSelectPrintDrawForm As swfSelectDraw
            Dim lDrawItem As ListViewItem
            Try
                lgSelectedPdmFiles = GetSelectedePdmFiles()
                If lgSelectedPdmFiles.Count <> 0 Then

                    lgSelectedpdmdrw = New List(Of ePDMSWDrawing)

                    ' The DrawingList count picks the source: one drawing is used directly, more
                    ' than one goes through the picker, and zero leaves the list empty.
                    If lgSelectedPdmFiles(0).DrawingList.Count = 1 Then
                        lgSelectedpdmdrw.Add(lgSelectedPdmFiles(0).Drawing)

                    ElseIf lgSelectedPdmFiles(0).DrawingList.Count > 1 Then
                        lipfSelectPrintDrawForm = New swfSelectDraw()
                        lipfSelectPrintDrawForm.LoadData(myPDMStandard, lgSelectedPdmFiles(0).DrawingList)

                        If (lipfSelectPrintDrawForm.ShowDialog() = DialogResult.OK) Then
                            For Each lDrawItem In lipfSelectPrintDrawForm.swflvDraw.SelectedItems
                                lgSelectedpdmdrw.Add(CType(lDrawItem.Tag, ePDMSWDrawing))
                            Next
                        End If
                    End If

                    If lgSelectedpdmdrw.Count = 0 Then
                        'Cancelled
                        Return
                    End If
                    ' Connect attaches to a running SolidWorks or starts one and sets
                    ' m_bIsProgCreated, which Release reads after the loop to decide whether to
                    ' shut it down.
                    Connect()
                    For Each lDrawI In lgSelectedpdmdrw
                        If lDrawI IsNot Nothing Then
                            Dim lDataI As Object = Nothing
                            Dim lDateI As Object = Nothing
                            ' GetFileCopy gets a local copy of the drawing from the vault so that
                            ' OpenDoc6 can find it at FullPath; the data and date outputs are not
                            ' used.
                            lDrawI.File.GetFileCopy(0, lDataI, lDateI, 1)
                            sFile = lDrawI.FullPath
                            ' The drawing is opened silently; the error and warning codes land in
                            ' lModelErrors and lModelWarnings but are not checked.
                            drawDoc = m_swswSolidWorks.OpenDoc6(sFile, CType(swDocumentTypes_e.swDocDRAWING, Integer), CType(swOpenDocOptions_e.swOpenDocOptions_Silent, Integer), "", lModelErrors, lModelWarnings)

                            ' Make the drawing document active
                            drawDoc.GraphicsRedraw2() ' Without this line of code error "6" notice.
                            ' was thrown at drawDoc.ViewZoomtofit2 line itself.
                            Dim swPageSetup As PageSetup = drawDoc.PageSetup
                            errors(0) = 0  '0=swPrintNoError
                            ' Print the drawing with no GUI to the default printer without showing
                            ' the print dialog box
                            Dim swModelDocExt As ModelDocExtension = drawDoc.Extension
                            swModelDocExt.UsePageSetup = 1 '1=swPrintGOTPageSetupForDoc
                            Dim vErrors = Nothing
                            Dim vWarnings = Nothing
                            Dim vAdditionalErrorInfo = Nothing
                            ' GetErrorMessages is called before printing and its vErrors result is
                            ' thrown away, so only the call after PrintOut2 decides whether an
                            ' error box appears.
                            m_swswSolidWorks.GetErrorMessages(vErrors, vWarnings, vAdditionalErrorInfo)
                            vErrors = Nothing

                            ' The drawing's own Printer setting is passed as the target printer.
                            swModelDocExt.PrintOut2(errors, 1, False, drawDoc.Printer, "")
                            m_swswSolidWorks.GetErrorMessages(vErrors, vWarnings, vAdditionalErrorInfo)
                            If Not vErrors Is Nothing Then
                                Dim errorMsg As String = "Could not print file '" & sFile & "'. The following errors occured: " & vbCrLf
                                ' Each returned error string becomes one line of the message; the
                                ' file is still closed afterwards, and the loop moves on to the
                                ' next drawing.
                                For index As Integer = 0 To UBound(vErrors, 1)
                                    errorMsg = errorMsg & vErrors(index) & vbCrLf
                                Next
                                MessageBox.Show(errorMsg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            ' Each drawing is closed by path after printing, so documents do not
                            ' pile up in the session across the loop.
                            m_swswSolidWorks.CloseDoc(sFile)
                        End If
                    Next
                    ' Release shuts SolidWorks down only when Connect started it here; a session
                    ' it merely attached to keeps running, and the field is just cleared.
                    Release(m_bIsProgCreated)
                End If

            Catch ex As System.Exception

                myPDMStandard.myCAD_WriteInLog("Erreur dans tsmiPrintDRW_Click", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                ' On failure the session is released only if this code started it; otherwise
                ' m_swswSolidWorks stays set, and the next Connect reuses it.
                If m_bIsProgCreated Then Release(m_bIsProgCreated)
            End Try
        End Sub

        ''' <summary>
        ''' Ends the SolidWorks connection. When v_bIsProgCreated is True it closes all documents,
        ''' exits the application and then kills every process named SLDWORKS. In every case the
        ''' reference and m_bIsProgCreated are reset, so the next Connect starts fresh.
        ''' </summary>
        Sub Release(ByVal v_bIsProgCreated As Boolean)
            ' Close all the opened documents and exit
            ' SolidWorks
            Try
                If Not m_swswSolidWorks Is Nothing Then 'kill solid only if starting by myPdm
                    If v_bIsProgCreated Then 'Then kill all Solidworks sessions, to not have invisisible Solidworks sessions sued by myPDM
                        m_swswSolidWorks.CloseAllDocuments(True)
                        m_swswSolidWorks.ExitApp()
                        m_swswSolidWorks = Nothing
                        'just to assure a clean out of SldWorks
                        For Each P As Process In Process.GetProcesses()
                            ' Each Kill has its own empty Catch, so a process that has already
                            ' exited or cannot be reached does not stop the loop.
                            Try
                                If P.ProcessName.ToUpper = "SLDWORKS" Then
                                    P.Kill()
                                End If
                            Catch ex As Exception

                            End Try
                        Next
                    End If
                End If
                m_swswSolidWorks = Nothing
                m_bIsProgCreated = False

            Catch ex As Exception
                'Gestion des erreurs
                myPDMStandard.myCAD_WriteInLog("Error in Release", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Sets m_swswSolidWorks only when it is Nothing; otherwise the call does nothing. If a
        ''' process named CSolidWorksProgName is running, GetActiveObject attaches to it and
        ''' m_bIsProgCreated stays False. If none is running, a new instance is created from
        ''' CSolidWorksProgID and m_bIsProgCreated becomes True.
        ''' </summary>
        Public Sub Connect()
            Dim lProcess() As System.Diagnostics.Process
            If m_swswSolidWorks Is Nothing Then
                m_bIsProgCreated = False
                BIsFound = False
                ' Get the pointer to the SolidWorks application if it is already running
                ' And store it in the m_swswSolidWorks variable
                Try
                    lProcess = System.Diagnostics.Process.GetProcessesByName(CSolidWorksProgName)
                    If (lProcess IsNot Nothing) AndAlso (lProcess.Length() >= 1) Then
                        BIsFound = True
                    End If

                Catch objException As Exception
                    ' A failure while listing processes is rethrown as ApplicationException
                    ' without logging, unlike the creation step below, which logs first.
                    Throw New ApplicationException(String.Format("Connect To SolidWorks Failed {0}", objException.Message))
                Finally
                    lProcess = Nothing
                End Try

                ' If the SolidWorks program is not already running then create it
                ' as a new foreground process
                Try
                    If Not BIsFound Then
                        ' Creating by ProgID starts a new instance; only this branch marks the
                        ' session as one Release must close.
                        m_swswSolidWorks = CType(Activator.CreateInstance(Type.GetTypeFromProgID(CSolidWorksProgID)), SldWorks)
                        m_bIsProgCreated = True
                    Else
                        ' Attaches to the running instance through its ProgID; if that fails, the
                        ' exception is logged and rethrown as ApplicationException.
                        m_swswSolidWorks = CType(Runtime.InteropServices.Marshal.GetActiveObject(CSolidWorksProgID), SldWorks)
                    End If
                    ' A Nothing result becomes an exception, so when Connect returns normally
                    ' m_swswSolidWorks is set.
                    If m_swswSolidWorks Is Nothing Then
                        Throw New ApplicationException("Connect To SolidWorks Object Failed")
                    End If

                Catch objException As Exception
                    'Gestion des erreurs
                    myPDMStandard.myCAD_WriteInLog("Erreur dans Connect", False, Nothing)
                    myPDMStandard.myCAD_WriteErrInLog(objException, Err, Nothing)
                    Throw New ApplicationException(String.Format("Connect To SolidWorks Failed {0}", objException.Message))
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Searches for items that match the search term
        ''' </summary>
        ''' <param name="vSSSearchText">Search string</param>
        ''' <returns>List of all items that match the search term</returns>
        ''' <remarks>Searches all the subitems</remarks>
        Private Function SearchItems(ByVal vSSSearchText As String) As List(Of ListViewItem)

            ' Matching is a case-insensitive substring test on every cell, with the row text as
            ' subitem 0. A row is added once even when several of its cells match, and rows keep
            ' list order. Example: searching "bolt" matches a row whose second cell reads "M6
            ' BOLT".
            Try

                'List of matched items
                Dim llMatch As New List(Of ListViewItem)

                For I As Integer = 0 To oListView.Items.Count - 1
                    Dim lviItem As ListViewItem = oListView.Items(I)

                    'Searching in the subitems for every item in the ListView
                    For J As Integer = 0 To lviItem.SubItems.Count - 1
                        If lviItem.SubItems(J).Text.ToUpper.Contains(vSSSearchText.ToUpper) Then
                            If llMatch.Contains(lviItem) = False Then
                                llMatch.Add(lviItem)
                            End If
                        End If
                    Next
                Next

                'Returns the list of items matched
                Return llMatch


            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in SearchItems", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                ' On an error the result is Nothing rather than an empty list.
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Calls ExportExcel directly, without the panel, toolbar and progress bar handling done in
        ''' tsmiPrintAll_Click.
        ''' </summary>
        Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
            ExportExcel()
        End Sub

    End Class
End Namespace

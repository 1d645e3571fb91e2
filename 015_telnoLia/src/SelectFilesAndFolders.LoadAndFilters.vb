' Loads, configures and persists a file-and-folder picker user control that hosts a list view of
' documents and talks to a PDM vault through an ePDM connector. On load it builds the shared
' helper objects, finds an enclosing split container, translates the UI and restores view and
' column settings from XML settings, then marks the control as loaded. The flag blFormLoad ties
' these together: settings are written only while it is True, so restoring them during load does
' not write them straight back. Filter changes, list commands from the context menu, thumbnail
' preview and sorting all work on the same swflvFiles list, and changes are reported to the host
' through events.
Imports System.IO
Imports EPDM.Interop.epdm

Partial Public Class SelectFilesAndFolders
    Inherits System.Windows.Forms.UserControl

    Public Event mcFileRemoved As mcFileRemovedEventHandler

    ''' <summary>
    ''' Switches the helper's language and re-runs TranslateForm, so every control and menu caption
    ''' is fetched again in the new language.
    ''' </summary>
    Public Function ChangeLanguage(ByVal intLanguage As Integer) As Boolean
        myCADstandard.SetLanguage(intLanguage)
        TranslateForm()
    End Function

    ''' <summary>
    ''' Toggles the enclosing split container between an expanded and a collapsed layout and tells
    ''' the host which one is active through mcExpanded.
    ''' </summary>
    Private Sub swfcbEnlarge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbEnlarge.CheckedChanged

        Try

            ' Without a parent SplitContainer (found in Load) there is no splitter to resize, so
            ' the toggle does nothing.
            If oParentSplitContainer Is Nothing Then Exit Sub

            ' Expanded: a 150-pixel panel with a movable splitter, clickable headers and
            ' scrolling.
            If swfcbEnlarge.Checked = True Then
                swfcbEnlarge.Text = "�"
                oParentSplitContainer.SplitterDistance = 150
                swflvFiles.HeaderStyle = ColumnHeaderStyle.Clickable
                swflvFiles.Scrollable = True
                oParentSplitContainer.IsSplitterFixed = False
            Else
                ' Collapsed: a fixed 40-pixel strip with no headers, no scrolling, no groups and
                ' Details view.
                swfcbEnlarge.Text = "�"
                oParentSplitContainer.SplitterDistance = 40
                swflvFiles.HeaderStyle = ColumnHeaderStyle.None
                swflvFiles.Scrollable = False
                oParentSplitContainer.IsSplitterFixed = True
                swflvFiles.ShowGroups = False
                swflvFiles.View = View.Details
            End If

            RaiseEvent mcExpanded(Me, swfcbEnlarge.Checked)

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Applies a new type filter: it persists the choices, switches between file and folder
    ''' browsing, re-applies the type selection and then raises mcFilterChanged.
    ''' </summary>
    Public Sub ChangeFilter(ByVal withPart As Boolean, ByVal withAssembly As Boolean, ByVal WithDrawing As Boolean, ByVal withFolder As Boolean, ByVal Other As Boolean, Optional ByVal otherFilter As String = "txt;doc;docx;xls;xlsx;pdf")

        ' Only the part, assembly, drawing and folder flags go into the event args; Other and
        ' otherFilter are only persisted.
        Dim e As New EventArgs_FilterChange()

        e.WithPart = withPart
        e.WithAssembly = withAssembly
        e.WithDrawing = WithDrawing
        e.WithFolder = withFolder

        ' The filter is written to the frmType settings, which are then applied below.
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbPart.Checked", withPart.ToString, "2025", stApplicationName)
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbAssembly.Checked", withAssembly.ToString, "2025", stApplicationName)
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbDrawing.Checked", WithDrawing.ToString, "2025", stApplicationName)
        ' Files and folders are stored as a pair of radio-button states, so the files entry is
        ' always the opposite of withFolder.
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFiles.Checked", (Not withFolder).ToString, "2025", stApplicationName)
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFolders.Checked", withFolder.ToString, "2025", stApplicationName)
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbOther.Checked", Other.ToString, "2025", stApplicationName)
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swftbOther.Text", otherFilter.ToString, "2025", stApplicationName)

        ' In folder mode the file button is disabled, the folder button is enabled, and the list
        ' is refilled with folders at once.
        If e.WithFolder Then
            swfbPathFiles.Enabled = False
            swfbPathFolder.Enabled = True

            mEnableProgressFolders = True
            RefrechListFolder(swflvFiles)
        Else
            swfbPathFiles.Enabled = True

            mEnableProgressFolders = False
        End If
        ' Called after the settings are saved, so it works from the state that was just written.
        InitialyseSelectTypeFiles()

        RaiseEvent mcFilterChanged(Me, e)
    End Sub

    Private Sub SelectFilesAndFolders_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Try
            ' Clearing the flag first stops SaveRegister from writing settings while the control
            ' is torn down.
            blFormLoad = False
            myCADstandard.Close()
            myCADstandard = Nothing
            myCADEpdm = Nothing
            blFormLoad = False

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)

        End Try
    End Sub


    ''' <summary>
    ''' Runs when the control is first shown: it prepares helpers, detects the host layout, restores
    ''' settings and only then marks the control as loaded.
    ''' </summary>
    Public Sub SelectFilesAndFolders_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' An existing helper is kept, so a host that set myCADstandard beforehand keeps its
            ' instance.
            If myCADstandard Is Nothing Then
                myCADstandard = New myPDMStandard2013.Standard("VELNONOR2014")
            End If
            ' Uses the parent's window handle, so the control must already be placed in a parent;
            ' otherwise the exception is logged and the rest of the load is skipped.
            myCADEpdm = New ePDMConnecteur(Parent.Handle.ToInt32)


            ' Loads the translation resource before TranslateForm and GetRegister, both of which
            ' look up text by key.
            myCADstandard.mcmyCAD.LoadXml("telnoLia.NLSSelectFilesAndFolders.xml")

            ' The type name is compared, so only a direct SplitterPanel parent is detected; the
            ' split container is the panel's own parent.
            If (Parent.GetType().Name = "SplitterPanel") Then
                oParentSplitContainer = DirectCast(DirectCast(Parent, SplitterPanel).Parent, SplitContainer)
            End If
            If oParentSplitContainer Is Nothing Then
                swfcbEnlarge.Enabled = False
            Else
                ' Setting Checked to True fires swfcbEnlarge_CheckedChanged when the state
                ' changes, which expands the splitter and raises mcExpanded during load.
                swfcbEnlarge.Checked = True
            End If

            TranslateForm()
            GetRegister()
            ' The thumbnail preview is shown only when the control is taller than 230 pixels; a
            ' shorter control hides it.
            If Me.Height > 230 Then
                swfpbPreview.Visible = True
            Else
                swfpbPreview.Visible = False
            End If

            ' Set only after GetRegister, so controls changed while settings are restored do not
            ' save them back.
            blFormLoad = True

            InitialyseSelectTypeFiles()
            ' The file button follows the folder mode that was restored, matching what
            ' ChangeFilter does.
            If mEnableProgressFolders Then
                swfbPathFiles.Enabled = False
            Else
                swfbPathFiles.Enabled = True
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try


    End Sub

    Private Sub TranslateForm()
        ' Tag is cleared while TraductionsForm runs over the control and set again once the menu
        ' items below are done.
        Tag = ""
        myCADstandard.mcmyCAD.TraductionsForm(Me, Me, swfttToolTips)

        ' Each menu item is translated separately, by a key that follows its path through
        ' tsbShowFiles.
        tsmiListReport.Text = myCADstandard.mcmyCAD.Traduction("SelectFilesAndFolders.tsbShowFiles.tsmiListReport.Text")
        tsmiListLargeIcon.Text = myCADstandard.mcmyCAD.Traduction("SelectFilesAndFolders.tsbShowFiles.tsmiListLargeIcon.Text")
        tsmiListLittleIcon.Text = myCADstandard.mcmyCAD.Traduction("SelectFilesAndFolders.tsbShowFiles.tsmiListLittleIcon.Text")
        tsmiListListIcon.Text = myCADstandard.mcmyCAD.Traduction("SelectFilesAndFolders.tsbShowFiles.tsmiListListIcon.Text")
        tsmiListGroups.Text = myCADstandard.mcmyCAD.Traduction("SelectFilesAndFolders.tsbShowFiles.tsmiListGroups.Text")

        Tag = "No translation"
    End Sub


    ''' <summary>
    ''' Sorts by the clicked column and alternates direction: a list that is ascending becomes
    ''' descending, and any other state, including the first click when Sorting is None, becomes
    ''' ascending.
    ''' </summary>
    Private Sub swflvFiles_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvFiles.ColumnClick
        Try
            ParentForm.Cursor = Cursors.WaitCursor
            ' Lets the wait cursor paint before a long sort starts.
            Application.DoEvents()

            If swflvFiles.Sorting = SortOrder.Ascending Then
                ' The comparer is assigned before Sorting is changed, so the re-sort uses the
                ' comparer for the new direction.
                swflvFiles.ListViewItemSorter = New ListViewItemComparerDown(e.Column)
                swflvFiles.Sorting = SortOrder.Descending
            Else
                swflvFiles.ListViewItemSorter = New ListViewItemComparerUp(e.Column)
                swflvFiles.Sorting = SortOrder.Ascending
            End If

            ParentForm.Cursor = Cursors.Default
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swflvFiles_DragEnter(sender As Object, e As DragEventArgs) Handles swflvFiles.DragEnter
        ' Only file drops are accepted, as a copy; for any other data the effect stays None and
        ' the drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Draws the vault thumbnail of a newly selected file onto the control, but only when exactly
    ''' one item is selected.
    ''' </summary>
    Private Sub swflvFiles_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles swflvFiles.ItemSelectionChanged

        Try

            If e.IsSelected = False Or swflvFiles.SelectedItems.Count > 1 Then Exit Sub

            ' Sub-item 1 holds the full path that is used to look up the file in the vault.
            Dim l_stFullFilePath As String = e.Item.SubItems(1).Text
            Dim l_epdmFile As IEdmFile5 = myCADEpdm.GetVault.GetFileFromPath(l_stFullFilePath, Nothing)
            ' A path that is not in the vault returns Nothing, and nothing is drawn.
            If l_epdmFile IsNot Nothing Then
                Dim l_Variable As IEdmEnumeratorVariable8 = l_epdmFile.GetEnumeratorVariable()
                Dim l_Bitmap As IEdmBitmap5 = l_Variable.GetThumbnail()
                If l_Bitmap Is Nothing Then
                    ' The enumerator variable is closed with False on both paths, so no variable
                    ' values are written back.
                    l_Variable.CloseFile(False)
                    Exit Sub
                End If
                ' Draws straight onto the control's window handle at a fixed point (45, 220), not
                ' into swfpbPreview.
                l_Bitmap.Draw(Handle.ToInt32(), 45, 220)
                l_Variable.CloseFile(False)
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the preview image in a frmPreview window, or reuses one that is already open by
    ''' replacing the image in its swfpbPreview box.
    ''' </summary>
    Private Sub swfpbPreview_DoubleClick(sender As Object, e As EventArgs) Handles swfpbPreview.DoubleClick
        Try
            Dim l_form As Form = Nothing
            ' Forms are matched by Name; if several match, the last one found is used.
            For Each f As Form In Application.OpenForms
                If f.Name = "frmPreview" Then l_form = f
            Next
            Dim SWpbPreview As Image = swfpbPreview.Image
            If SWpbPreview Is Nothing Then
                Exit Sub
            Else
                ' The window gets its own copy, as the list's preview image is disposed when the
                ' selection changes.
                SWpbPreview = CType(SWpbPreview.Clone, Image)
                If l_form Is Nothing Then
                    l_form = New frmPreview(SWpbPreview)
                    l_form.Show(Me)
                Else
                    For Each c As Control In l_form.Controls
                        If c.Name = "swfpbPreview" Then
                            CType(c, PictureBox).Image = SWpbPreview
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ' **** SAVE AND GET REGISTER FUNCTIONS ****
    Private Sub SaveRegister()
        ' Writes only once the control has finished loading, which keeps GetRegister and Dispose
        ' from saving.
        Try
            If blFormLoad Then
                ' Enum values are stored as their integer values, which GetRegister converts back
                ' with CType.
                myCADstandard.mcmyCAD.SaveXMLSetting("SelectFilesAndFolders", "swfcbRecursivity.CheckState", CInt(swfcbRecursivity.CheckState).ToString, "2025", stApplicationName)
                myCADstandard.mcmyCAD.SaveXMLSetting("SelectFilesAndFolders", "swflvFiles.ShowGroups", swflvFiles.ShowGroups.ToString, "2025", stApplicationName)
                myCADstandard.mcmyCAD.SaveXMLSetting("SelectFilesAndFolders", "swflvFiles.View", CInt(swflvFiles.View).ToString, "2025", stApplicationName)
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Restores recursivity, grouping, view and column layout from settings, with the save flag off
    ''' while it runs.
    ''' </summary>
    Private Sub GetRegister()
        Dim myLoad As Boolean = blFormLoad
        Dim nbColumn As Integer
        Try
            ' Disables saving while controls are set; the previous value is put back at the end,
            ' even after a logged exception.
            blFormLoad = False
            swfcbRecursivity.CheckState = CType(CInt(myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbRecursivity.CheckState", CInt(swfcbRecursivity.CheckState).ToString, "2025", stApplicationName)), CheckState)
            swflvFiles.ShowGroups = CBool(myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swflvFiles.ShowGroups", False.ToString, "2025", stApplicationName))
            Try
                ' The default 1 is View.Details; a stored value that cannot be used is ignored
                ' silently and the current view is kept.
                swflvFiles.View = CType(CInt(myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swflvFiles.View", CInt(1).ToString, "2025", stApplicationName)), View)
            Catch ex As Exception

            End Try

            'Default column
            For intColumns As Integer = 0 To 5
                ' The first six columns are fixed: their captions come from translations and their
                ' stored widths default to the current width.
                swflvFiles.Columns(intColumns).Text = myCADstandard.mcmyCAD.Traduction2(String.Format("SelectFilesAndFolders.swflvFiles.{0}.Text", intColumns))
                swflvFiles.Columns(intColumns).Width = CInt(myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders",
                                                                                            "swflvFiles.Columns" & intColumns.ToString & ".Width",
                                                                                            swflvFiles.Columns(intColumns).Width.ToString, "2025",
                                                                                            "SelectFilesAndFolders", ""))
                Select Case intColumns
                    Case 0
                        swflvFiles.Columns(intColumns).TextAlign = HorizontalAlignment.Left
                    Case 1
                        swflvFiles.Columns(intColumns).TextAlign = HorizontalAlignment.Left
                    Case 2
                        swflvFiles.Columns(intColumns).TextAlign = HorizontalAlignment.Left
                    Case 3
                        swflvFiles.Columns(intColumns).TextAlign = HorizontalAlignment.Left
                    Case 4
                        swflvFiles.Columns(intColumns).TextAlign = HorizontalAlignment.Left
                    Case 5
                        swflvFiles.Columns(intColumns).TextAlign = HorizontalAlignment.Left
                End Select
            Next

            ' Column settings are stored under the name SelectFilesAndFolders rather than
            ' stApplicationName, with a default count of 6.
            nbColumn = CInt(myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swflvFiles.Columns.Count", CStr(6), "2025", "SelectFilesAndFolders", ""))
            If nbColumn > 6 Then
                ' Settings numbers 7 to nbColumn map to column indexes 6 to nbColumn-1; for
                ' example, a count of 8 restores columns 6 and 7, adding a "New" column whenever
                ' the list has fewer columns than the number reached.
                For intColumns As Integer = 7 To nbColumn
                    If intColumns > swflvFiles.Columns.Count Then swflvFiles.Columns.Add("New")

                    ' Only extra columns flagged Checked get their stored caption and width (width
                    ' defaults to 100); unchecked ones keep their defaults.
                    If CBool(myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders",
                                                                                       "swflvFiles.Columns" & (intColumns - 1).ToString & ".Checked",
                                                                                       True.ToString, "2025",
                                                                                       "SelectFilesAndFolders", "")) Then
                        swflvFiles.Columns(intColumns - 1).Text = myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders",
                                                                                       "swflvFiles.Columns" & (intColumns - 1).ToString & ".Text", "",
                                                                                       "2025", "SelectFilesAndFolders", "")
                        swflvFiles.Columns(intColumns - 1).Width = CInt(myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders",
                                                                                       "swflvFiles.Columns" & (intColumns - 1).ToString & ".Width", "100",
                                                                                       "2025", "SelectFilesAndFolders", ""))

                    End If
                Next
            End If
            ' Display order is restored for every counted column, using each column's current
            ' DisplayIndex as the default.
            For intColumns As Integer = 1 To nbColumn
                swflvFiles.Columns(intColumns - 1).DisplayIndex = CInt(myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders",
                                                                                       "swflvFiles.Columns" & (intColumns - 1).ToString & ".DisplayIndex",
                                                                                       swflvFiles.Columns(intColumns - 1).DisplayIndex.ToString,
                                                                                       "2025", "SelectFilesAndFolders", ""))
            Next
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        blFormLoad = myLoad
    End Sub

    Private Sub swfcmsDocumentList_Opened(sender As Object, e As EventArgs) Handles swfcmsDocumentList.Opened
        Try
            ' Commands that work on the whole list are enabled only when the list has items.
            If swflvFiles.Items.Count > 0 Then
                miSaveList.Enabled = True
                miCreateFavorite.Enabled = True
                miShowList.Enabled = True
                miDissolve.Enabled = True
                miShowExplorer.Enabled = True
            Else
                miSaveList.Enabled = False
                miCreateFavorite.Enabled = False
                miShowList.Enabled = False
                miDissolve.Enabled = False
                miShowExplorer.Enabled = False
            End If
            ' Commands that work on a selection are enabled only when at least one item is
            ' selected.
            If swflvFiles.SelectedItems.Count > 0 Then
                miDeleteSelection.Enabled = True
                miProperties.Enabled = True
                miOpenInSolidWorks.Enabled = True
            Else
                miDeleteSelection.Enabled = False
                miProperties.Enabled = False
                miOpenInSolidWorks.Enabled = False
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub miSaveList_Click(sender As Object, e As EventArgs) Handles miSaveList.Click
        Try
            myCADstandard.myCAD_WriteInLog("Save files list (SelectFilesAndFolders)")
            ' The dialog filter string comes from the translation key msg08.
            swfsfdSaveFiles.Filter = myCADstandard.mcmyCAD.Traduction("msg08")
            swfsfdSaveFiles.FilterIndex = 0

            If swfsfdSaveFiles.ShowDialog = DialogResult.OK Then
                Dim stFileList As String = swfsfdSaveFiles.FileName
                If stFileList = "" Then Exit Sub
                ' Any existing file is deleted first, so SaveFileList writes a new file rather
                ' than adding to an old one.
                If File.Exists(stFileList) Then File.Delete(stFileList)
                SaveFileList(swflvFiles, stFileList)
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as miSaveList_Click, but with the favorite filter from msg10.
    ''' </summary>
    Private Sub miCreateFavorite_Click(sender As Object, e As EventArgs) Handles miCreateFavorite.Click
        Try
            myCADstandard.myCAD_WriteInLog("Save files favorite (SelectFilesAndFolders)")
            swfsfdSaveFiles.Filter = myCADstandard.mcmyCAD.Traduction("msg10")
            swfsfdSaveFiles.FilterIndex = 0

            If swfsfdSaveFiles.ShowDialog = DialogResult.OK Then
                Dim stFileList As String = swfsfdSaveFiles.FileName
                If stFileList = "" Then Exit Sub
                If File.Exists(stFileList) Then File.Delete(stFileList)
                SaveFileList(swflvFiles, stFileList)
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub miDeleteSelection_Click(sender As Object, e As EventArgs) Handles miDeleteSelection.Click
        Try
            ' The count logged is the total number of items in the list, not the number selected.
            myCADstandard.myCAD_WriteInLog("Suppress files (" & swflvFiles.Items.Count.ToString & " files (SelectFilesAndFolders)")

            For Each lvItem As ListViewItem In swflvFiles.SelectedItems
                lvItem.Remove()
            Next

            ' Passes on the menu item's sender and args, so handlers of mcFileRemoved get no list
            ' of the removed files.
            RaiseEvent mcFileRemoved(sender, e)

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub miShowList_Click(sender As Object, e As EventArgs) Handles miShowList.Click
        ' Listing.txt in the user data folder is overwritten each time as UTF-8.
        Dim l_stFilePath As String = Path.Combine(myCADstandard.mcIO.GetUserDataFolderPath2("", ""), "Listing.txt")
        Dim sw As New StreamWriter(l_stFilePath, False, System.Text.Encoding.UTF8)
        Try
            myCADstandard.myCAD_WriteInLog("Show files list (SelectFilesAndFolders)")

            ' CreateDocumentList is called with the recursivity checkbox state, so the names
            ' written follow that setting.
            For Each lvCurrent As InfoFile In CreateDocumentList(swflvFiles, False, swfcbRecursivity.Checked)
                sw.WriteLine(lvCurrent.stFileName)
            Next

            ' The writer is closed before Notepad opens the file so its contents are flushed; the
            ' Finally block closes it again on the error path.
            sw.Close()
            myCADstandard.mcStandard.ShellExecute("NotePad.exe", l_stFilePath)

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        Finally
            sw.Close()
        End Try
    End Sub


    Private Sub miShowExplorer_Click(sender As Object, e As EventArgs) Handles miShowExplorer.Click
        ' The work is done in GoToExplorer.
        GoToExplorer()
    End Sub

End Class

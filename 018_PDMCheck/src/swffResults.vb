' Shows the results of a vault check as a grouped list, lets the user act on the listed vault
' files and folders, and exports the list to CSV or Excel. The caller passes the per-criterion
' result lists, the check options, extra column headers, the vault and a configuration object to
' the constructor. Load builds the criteria combo, eight fixed groups and the columns; Shown then
' selects the last criterion, whose SelectedIndexChanged handler fills the list. Every row keeps a
' path under the vault root in its Tag, and the open, go-to, check-out, check-in, delete and
' rebuild-list actions read the selection back through that Tag. The exporters walk the rows in
' list order and need each group's rows to be contiguous, which the section-by-section fill
' provides; the Excel exporters also record each row's indent so CreateCollapse can turn parent
' and child rows into outline groups.
Imports EPDM.Interop.epdm
Imports System.Globalization
Imports myPDMStandard2013
Imports System.IO
Imports System.Text
Imports Excel = Microsoft.Office.Interop.Excel
Public Class swffResults

    ''' <summary>
    ''' Shared helper object: translations come from mcmyCAD, local vault copies from mcPdm, the
    ''' Excel process call from mcStandard, and every Catch block writes through its two log
    ''' methods.
    ''' </summary>
    Dim myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Holds one result list per criterion. The fill handler treats a list that is Nothing as
    ''' absent results for that criterion and may warn with msg026 instead of filling its group.
    ''' </summary>
    Dim PDMCheckResult As swffSelection.PDMCheckResult
    ''' <summary>
    ''' Its flags only decide which criterion labels Load offers in the combo. The eight list groups
    ''' are created whether or not a flag is set.
    ''' </summary>
    Dim PDMCheckOptions As swffSelection.PDMCheckOptions
    ''' <summary>
    ''' Extra column headers appended after the five fixed ones. Rows fill their subitems strictly
    ''' by position, so this header order must line up with the record fields that follow the fixed
    ''' columns.
    ''' </summary>
    Dim lstPreview As List(Of String)
    ''' <summary>
    ''' Resolves row paths to vault files and folders and supplies RootFolderPath, the prefix the
    ''' fill handler puts in front of every stored relative path.
    ''' </summary>
    Dim edmVault As EdmVault5
    ''' <summary>
    ''' Holds the configuration whose PDMRebuild_ListFile list AddToPDMRebuild extends with the
    ''' selected files.
    ''' </summary>
    Dim rcmConfigManagement As myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData)
    ''' <summary>
    ''' Set by the Close and Return buttons after their own Yes answer so that FormClosing does not
    ''' ask the same question a second time.
    ''' </summary>
    Dim blQuit As Boolean = False

    ''' <summary>
    ''' The selection form. swfbRetour makes it visible again without checking it, so whoever
    ''' creates this form must assign it before the Return button can be used.
    ''' </summary>
    Public myCaller As swffSelection
    ''' <summary>
    ''' Counts finished fills of the list. While it is 0, which is the automatic fill started from
    ''' Shown, the msg026 warning for a missing result list is suppressed.
    ''' </summary>
    Private iDisplay As Integer = 0

    ''' <summary>
    ''' Only keeps the references it receives; nothing touches the vault or the controls until Load
    ''' runs.
    ''' </summary>
    Public Sub New(_PDMCheckResult As swffSelection.PDMCheckResult, _lstPreview As List(Of String), _PDMCheckOptions As swffSelection.PDMCheckOptions, _
                   _edmVault As EPDM.Interop.epdm.IEdmVault5, _myPDMStandard As myPDMStandard2013.Standard, ByRef _rcmConfigManagement As myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData))

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        PDMCheckResult = _PDMCheckResult
        lstPreview = _lstPreview
        PDMCheckOptions = _PDMCheckOptions
        edmVault = _edmVault
        myPDMStandard = _myPDMStandard
        rcmConfigManagement = _rcmConfigManagement
    End Sub

    ''' <summary>
    ''' Asks with the msg035 prompt. On Yes, blQuit is set before Close() so the FormClosing handler
    ''' raised by that call skips its own prompt, and the form ends with DialogResult OK.
    ''' </summary>
    Private Sub swfbFermer_Click(sender As Object, e As EventArgs) Handles swfbFermer.Click
        If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg035"), "PDMCheck", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            blQuit = True
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub
    ''' <summary>
    ''' Catches every close not started by the two buttons, such as the title bar button. Yes keeps
    ''' DialogResult OK; No sets e.Cancel so the form stays open. When blQuit is set, the
    ''' DialogResult chosen by the button is left as it is.
    ''' </summary>
    Private Sub swffResults_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not blQuit Then
            If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg035"), "PDMCheck", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                DialogResult = Windows.Forms.DialogResult.OK
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the static parts of the form in a fixed order: control translations, context menu
    ''' texts, the criteria combo, then groups and columns. Group and column order is relied on by
    ''' index everywhere else in the class.
    ''' </summary>
    Private Sub swffResults_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Title1.mcParentForm = Me
            Title1.mcTitle = "PDMCheck"


            ' Translates the form's own controls; the context menu items are then given their
            ' texts explicitly, each by its own key.
            myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            OuvrirToolStripMenuItem.Text = myPDMStandard.mcmyCAD.Traduction("swffResults.ContextMenuStrip1.OuvrirToolStripMenuItem.Text")
            AllerAToolStripMenuItem.Text = myPDMStandard.mcmyCAD.Traduction("swffResults.ContextMenuStrip1.AllerAToolStripMenuItem.Text")
            ExtraireToolStripMenuItem.Text = myPDMStandard.mcmyCAD.Traduction("swffResults.ContextMenuStrip1.ExtraireToolStripMenuItem.Text")
            ArchiverToolStripMenuItem.Text = myPDMStandard.mcmyCAD.Traduction("swffResults.ContextMenuStrip1.ArchiverToolStripMenuItem.Text")
            SupprimerToolStripMenuItem.Text = myPDMStandard.mcmyCAD.Traduction("swffResults.ContextMenuStrip1.SupprimerToolStripMenuItem.Text")
            AddPDMRebuildToolStripMenuItem.Text = myPDMStandard.mcmyCAD.Traduction("swffResults.ContextMenuStrip1.AddPDMRebuildToolStripMenuItem.Text")

            ' Only criteria switched on in the options get a combo label. The fill handler finds
            ' its sections by the "1-" to "9-" substrings in the selected label, never by its
            ' position, so gaps left by disabled criteria do not shift anything.
            If PDMCheckOptions.blBomBadStatus = True Then
                swfcbCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg008"))
            End If
            If PDMCheckOptions.blBomDelete = True Then
                swfcbCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg009"))
            End If
            If PDMCheckOptions.blVerifyNames = True Then
                swfcbCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg010"))
            End If
            If PDMCheckOptions.blVerifyChars = True Then
                swfcbCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg011"))
            End If
            If PDMCheckOptions.blDrw3D = True Then
                swfcbCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg012"))
            End If
            If PDMCheckOptions.blBomLatest = True Then
                swfcbCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg013"))
            End If
            If PDMCheckOptions.blEmptyFolders = True Then
                swfcbCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg039"))
            End If
            If PDMCheckOptions.blAsm3D = True Then
                swfcbCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg044"))
            End If
            ' This label is always added, and always last; swffResults_Shown selects the last
            ' entry, so this is the criterion shown on first display.
            swfcbCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg014"))

            TreeListView1.mcListTreeView.MultiSelect = True
            TreeListView1.mcListTreeView.FullRowSelect = True
            TreeListView1.mcListTreeView.SmallImageList = ImageList2


            '----------------> Gestion des groups
            TreeListView1.mcListTreeView.Clear()
            ' All eight groups are added whatever the options say, so group index 0 always belongs
            ' to the "1-" section and index 7 to the "8-" section. The fill handler and AddItem
            ' hard-code these indices.
            TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg008"), HorizontalAlignment.Left))
            TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg009"), HorizontalAlignment.Left))
            TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg010"), HorizontalAlignment.Left))
            TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg011"), HorizontalAlignment.Left))
            TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg012"), HorizontalAlignment.Left))
            TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg013"), HorizontalAlignment.Left))
            TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg039"), HorizontalAlignment.Left))
            TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg044"), HorizontalAlignment.Left))

            '---------------------------------------------------------------
            TreeListView1.mcListTreeView.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg015"))
            TreeListView1.mcListTreeView.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg016"))
            TreeListView1.mcListTreeView.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg017"))
            TreeListView1.mcListTreeView.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg018"))
            TreeListView1.mcListTreeView.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg038"))
            ' The preview headers follow the fixed columns; a row only fills them if its record
            ' carries enough fields.
            For Each sCol In lstPreview

                TreeListView1.mcListTreeView.Columns.Add(sCol)

            Next

            ' Forces a repaint before the form is shown, with the empty list and its headers in
            ' place.
            Me.Refresh()
        Catch ex As Exception
            ' On failure the message is shown and logged, and the form still opens with whatever
            ' was built before the exception.
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swffResults_Load")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one child row from a "§"-separated record: field 1 is the file name, field 2 the folder
    ''' path relative to the vault root, and fields 2 onward become subitems. For example,
    ''' "k§a.sldprt§\Proj\§X" gives text "a.sldprt", Tag RootFolderPath &amp; "\Proj\a.sldprt" and
    ''' subitems "\Proj\" and "X". A record with fewer than three fields throws at sTab(2).
    ''' </summary>
    Public Sub AddItem(ByRef oListView As ListView, ByRef File As String, ByRef inLevel As Integer, iGroup As Integer, iCriteria As Integer)
        Dim sTab As List(Of String)
        Dim EntityIcon As Icon = Nothing

        sTab = File.Split("§").ToList
        ' The second constructor argument sets an initial image index; the ImageKey assigned below
        ' replaces it.
        Dim item As New ListViewItem(sTab(1), 1)

        ' Stored in Tag so that every action handler can resolve the row back to a vault file
        ' through GetFileFromPath.
        Dim PDMfileFullPath = edmVault.RootFolderPath & sTab(2) & sTab(1)
        item.Tag = PDMfileFullPath

        ' ImageList2 serves as a per-extension icon cache. Only the first row with a new extension
        ' pays for fetching a local copy from the vault and reading its associated shell icon;
        ' every later row reuses the cached image by key.
        If ImageList2.Images.ContainsKey(IO.Path.GetExtension(item.Text).ToLower) = False Then
            ' ExtractAssociatedIcon needs a file on disk, so a missing local copy is first fetched
            ' from the vault.
            If IO.File.Exists(PDMfileFullPath) = False Then
                myPDMStandard.mcPdm.GetCopyFileFromVault(edmVault, PDMfileFullPath, 0)
            End If
            ' If the fetch fails the cache stays without that extension, the row still gets the
            ' extension as its ImageKey, and the next row with that extension tries the fetch
            ' again.
            If IO.File.Exists(PDMfileFullPath) = True Then
                EntityIcon = Icon.ExtractAssociatedIcon(PDMfileFullPath)
                ImageList2.Images.Add(IO.Path.GetExtension(item.Text).ToLower, EntityIcon)
            End If
        End If
        item.ImageKey = IO.Path.GetExtension(item.Text).ToLower
        oListView.Items.Add(item)
        ' The group is set by index into the groups Load created, so iGroup must be 0 to 7.
        item.Group = oListView.Groups(iGroup)

        ' Indent 1 marks a child row. The exporters read IndentCount to write the Parent and
        ' Enfant markers and to build the Excel outline levels.
        item.IndentCount = inLevel
        ' Only children of the "2-" section take this path. For .sldprt and .sldasm files, setting
        ' ImageIndex replaces the extension icon with entry 1 or 2 of ImageList2 (in WinForms,
        ' setting ImageIndex clears ImageKey); other extensions keep their cached icon.
        If iCriteria = 2 Then
            Select Case item.ImageKey
                Case ".sldprt"
                    item.ImageIndex = 1
                Case ".sldasm"
                    item.ImageIndex = 2
            End Select
        End If

        ' Starts at index 2 so the relative folder path lands in the first subitem, the same
        ' layout the fill handler gives parent rows. A record "k§a.sldprt§\P\§X§Y" gives three
        ' subitems.
        For iCount As Integer = 2 To sTab.Count - 1
            item.SubItems.Add(sTab(iCount).ToString)
        Next


    End Sub
    ''' <summary>
    ''' Rebuilds the whole list for the selected criterion. A label containing "9-" runs all eight
    ''' sections one after another; any other label runs only the section whose digit it contains.
    ''' Each section shows a label and a progress bar, builds rows from its result list into its
    ''' fixed group, and then hands control back.
    ''' </summary>
    Private Sub swfcbCriteres_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbCriteres.SelectedIndexChanged

        Try

            ' The loops below call DoEvents, which lets clicks through while the list is being
            ' built. Disabling the combo, the panel and both buttons stops a second fill from
            ' clearing the list halfway, and stops the form from being closed during the fill.
            swfcbCriteres.Enabled = False
            UserPanel1.Enabled = False
            swfbRetour.Enabled = False
            swfbFermer.Enabled = False

            Dim SpeLv As ListView = TreeListView1.mcListTreeView
            Dim iTotLst As Integer = 0

            ' Suppresses redrawing until EndUpdate, so thousands of added rows do not each repaint
            ' the list.
            SpeLv.BeginUpdate()
            SpeLv.Items.Clear()

            Dim EntityIcon As Icon
            Dim lstProgress As List(Of String)
            Dim sPartPath As String
            Dim lvhItem As ListViewItem

            ' The labels come from translations, so the digit and dash in the text are the only
            ' link between the combo entry and the section code.
            If swfcbCriteres.SelectedItem.ToString.Contains("9-") Or swfcbCriteres.SelectedItem.ToString.Contains("1-") Then

                '---------------------- State issue
                If PDMCheckResult.lstResult_BomBadStatus IsNot Nothing Then
                    iTotLst = PDMCheckResult.lstResult_BomBadStatus.Count
                    Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg029")
                    Label1.Visible = True
                    ' The bar is reset for each section, so it shows progress through the current
                    ' result list, not through the whole fill.
                    swfpbProgressBar.Minimum = 0
                    swfpbProgressBar.Maximum = iTotLst
                    swfpbProgressBar.Value = 0
                    swfpbProgressBar.Visible = True
                    swfpbProgressBar.Refresh()

                    ' Each result carries lstFile: its first entry is the parent record, and any
                    ' further entries are child records shown one level deeper.
                    For Each ResBad In PDMCheckResult.lstResult_BomBadStatus
                        System.Windows.Forms.Application.DoEvents()
                        swfpbProgressBar.Value += 1
                        swfpbProgressBar.Refresh()

                        EntityIcon = Nothing
                        ' The parent row is built inline in the same way as AddItem, but at indent
                        ' 0 and without the per-criterion icon override.
                        lvhItem = New ListViewItem(ResBad.lstFile.First.Split("§")(1), 1)
                        lstProgress = ResBad.lstFile.First.Split("§").ToList
                        sPartPath = edmVault.RootFolderPath & lstProgress.Item(2) & lstProgress.Item(1)
                        ' Same per-extension icon cache as in AddItem: fetch a local copy if
                        ' needed, read its shell icon once, and store it under the lower-case
                        ' extension.
                        If ImageList2.Images.ContainsKey(IO.Path.GetExtension(lvhItem.Text)) = False Then
                            If IO.File.Exists(sPartPath) = False Then
                                myPDMStandard.mcPdm.GetCopyFileFromVault(edmVault, sPartPath, 0)
                            End If

                            If IO.File.Exists(sPartPath) = True Then
                                EntityIcon = Icon.ExtractAssociatedIcon(sPartPath)
                                ImageList2.Images.Add(IO.Path.GetExtension(lvhItem.Text).ToLower, EntityIcon)
                            End If
                        End If
                        lvhItem.ImageKey = IO.Path.GetExtension(lvhItem.Text).ToLower
                        SpeLv.Items.Add(lvhItem)
                        ' Group 0 is the "1-" section's group as created in Load.
                        lvhItem.Group = SpeLv.Groups.Item(0)
                        lvhItem.Tag = sPartPath
                        ' Dropping field 0 and the file name leaves the folder path and later
                        ' fields, which is the same subitem layout AddItem produces for children,
                        ' so parent and child columns line up.
                        lstProgress.RemoveRange(0, 2)
                        For Each strProgress In lstProgress
                            lvhItem.SubItems.Add(strProgress)
                        Next
                        ' The child records are copied before the parent entry is removed, because
                        ' the result list itself must stay whole: it is read again on every later
                        ' change of criterion.
                        Dim tmpList As New List(Of String)(ResBad.lstFile)
                        tmpList.RemoveAt(0)

                        For Each strProgress In tmpList
                            System.Windows.Forms.Application.DoEvents()
                            ' Children go to the same group (0) at indent 1; criterion 1 does not
                            ' trigger the icon override in AddItem.
                            AddItem(SpeLv, strProgress, 1, 0, 1)
                        Next
                    Next

                Else
                    ' The warning is only shown for a single-criterion view selected by the user,
                    ' never on the first automatic fill.
                    If iDisplay > 0 Then
                        If Not swfcbCriteres.SelectedItem.ToString.Contains("9-") Then
                            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg026"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                End If
            End If

            '---------------------- Bom delete
            If swfcbCriteres.SelectedItem.ToString.Contains("9-") Or swfcbCriteres.SelectedItem.ToString.Contains("2-") Then

                ' "2-" section: same parent and children pattern into group 1. Its children are
                ' added with criterion 2, so part and assembly children get the fixed images from
                ' ImageList2.
                If PDMCheckResult.lstResult_BomDelete IsNot Nothing Then
                    iTotLst = PDMCheckResult.lstResult_BomDelete.Count

                    Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg030")
                    Label1.Visible = True
                    swfpbProgressBar.Minimum = 0
                    swfpbProgressBar.Maximum = iTotLst
                    swfpbProgressBar.Value = 0
                    swfpbProgressBar.Visible = True
                    swfpbProgressBar.Refresh()

                    For Each ResBomDelete In PDMCheckResult.lstResult_BomDelete
                        System.Windows.Forms.Application.DoEvents()
                        swfpbProgressBar.Value += 1
                        swfpbProgressBar.Refresh()
                        EntityIcon = Nothing
                        lvhItem = New ListViewItem(ResBomDelete.lstFile.First.Split("§")(1), 1)
                        lstProgress = ResBomDelete.lstFile.First.Split("§").ToList
                        sPartPath = edmVault.RootFolderPath & lstProgress.Item(2) & lstProgress.Item(1)
                        If ImageList2.Images.ContainsKey(IO.Path.GetExtension(lvhItem.Text)) = False Then
                            If IO.File.Exists(sPartPath) = False Then
                                myPDMStandard.mcPdm.GetCopyFileFromVault(edmVault, sPartPath, 0)
                            End If

                            If IO.File.Exists(sPartPath) = True Then
                                EntityIcon = Icon.ExtractAssociatedIcon(sPartPath)
                                ImageList2.Images.Add(IO.Path.GetExtension(lvhItem.Text).ToLower, EntityIcon)
                            End If
                        End If
                        lvhItem.ImageKey = IO.Path.GetExtension(lvhItem.Text).ToLower
                        SpeLv.Items.Add(lvhItem)
                        lvhItem.Group = SpeLv.Groups.Item(1)
                        lvhItem.Tag = sPartPath
                        lstProgress.RemoveRange(0, 2)
                        For Each strProgress In lstProgress
                            lvhItem.SubItems.Add(strProgress)
                        Next

                        Dim tmpList2 As New List(Of String)(ResBomDelete.lstFile)
                        tmpList2.RemoveAt(0)
                        For Each strProgress In tmpList2
                            System.Windows.Forms.Application.DoEvents()
                            AddItem(SpeLv, strProgress, 1, 1, 2)
                        Next
                    Next
                Else
                    If iDisplay > 0 Then
                        If Not swfcbCriteres.SelectedItem.ToString.Contains("9-") Then
                            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg026"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                End If
            End If
            '---------------------- Verify names
            If swfcbCriteres.SelectedItem.ToString.Contains("9-") Or swfcbCriteres.SelectedItem.ToString.Contains("3-") Then

                ' "3-" section: each result is a plain "§" record with no children, shown as one
                ' top-level row in group 2.
                If PDMCheckResult.lstResult_VerifyNames IsNot Nothing Then
                    iTotLst = PDMCheckResult.lstResult_VerifyNames.Count

                    Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg031")
                    Label1.Visible = True
                    swfpbProgressBar.Minimum = 0
                    swfpbProgressBar.Maximum = iTotLst
                    swfpbProgressBar.Value = 0
                    swfpbProgressBar.Visible = True
                    swfpbProgressBar.Refresh()

                    For Each ResVerifyNames In PDMCheckResult.lstResult_VerifyNames
                        System.Windows.Forms.Application.DoEvents()
                        swfpbProgressBar.Value += 1
                        swfpbProgressBar.Refresh()
                        EntityIcon = Nothing

                        lvhItem = New ListViewItem(ResVerifyNames.Split("§")(1), 1)
                        lstProgress = ResVerifyNames.Split("§").ToList
                        sPartPath = edmVault.RootFolderPath & lstProgress.Item(2) & lstProgress.Item(1)
                        If ImageList2.Images.ContainsKey(IO.Path.GetExtension(lvhItem.Text)) = False Then
                            If IO.File.Exists(sPartPath) = False Then
                                myPDMStandard.mcPdm.GetCopyFileFromVault(edmVault, sPartPath, 0)
                            End If

                            If IO.File.Exists(sPartPath) = True Then
                                EntityIcon = Icon.ExtractAssociatedIcon(sPartPath)
                                ImageList2.Images.Add(IO.Path.GetExtension(lvhItem.Text).ToLower, EntityIcon)
                            End If
                        End If
                        lvhItem.ImageKey = IO.Path.GetExtension(lvhItem.Text).ToLower
                        SpeLv.Items.Add(lvhItem)
                        lvhItem.Group = SpeLv.Groups.Item(2)
                        lvhItem.Tag = sPartPath
                        lstProgress.RemoveRange(0, 2)
                        For Each strProgress In lstProgress
                            lvhItem.SubItems.Add(strProgress)
                        Next
                    Next
                Else
                    If iDisplay > 0 Then
                        If Not swfcbCriteres.SelectedItem.ToString.Contains("9-") Then
                            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg026"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                End If
            End If

            '---------------------- Verify chars
            If swfcbCriteres.SelectedItem.ToString.Contains("9-") Or swfcbCriteres.SelectedItem.ToString.Contains("4-") Then


                ' "4-" section: plain "§" records into group 3, but only rows whose file name ends
                ' in .SLDASM, .SLDPRT or .SLDDRW (compared in upper case). Other records are
                ' skipped, yet they still advance the progress bar.
                If PDMCheckResult.lstResult_VerifyChars IsNot Nothing Then
                    iTotLst = PDMCheckResult.lstResult_VerifyChars.Count

                    Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg032")
                    Label1.Visible = True
                    swfpbProgressBar.Minimum = 0
                    swfpbProgressBar.Maximum = iTotLst
                    swfpbProgressBar.Value = 0
                    swfpbProgressBar.Visible = True
                    swfpbProgressBar.Refresh()

                    For Each ResVerifyChars In PDMCheckResult.lstResult_VerifyChars
                        System.Windows.Forms.Application.DoEvents()
                        swfpbProgressBar.Value += 1
                        swfpbProgressBar.Refresh()
                        lstProgress = ResVerifyChars.Split("§").ToList
                        Select Case IO.Path.GetExtension(lstProgress.Item(1)).ToUpper
                            Case ".SLDASM", ".SLDPRT", ".SLDDRW"
                                EntityIcon = Nothing

                                lvhItem = New ListViewItem(lstProgress.Item(1), 1)
                                sPartPath = edmVault.RootFolderPath & lstProgress.Item(2) & lstProgress.Item(1)
                                If ImageList2.Images.ContainsKey(IO.Path.GetExtension(lvhItem.Text)) = False Then
                                    If IO.File.Exists(sPartPath) = False Then
                                        myPDMStandard.mcPdm.GetCopyFileFromVault(edmVault, sPartPath, 0)
                                    End If

                                    If IO.File.Exists(sPartPath) = True Then
                                        EntityIcon = Icon.ExtractAssociatedIcon(sPartPath)
                                        ImageList2.Images.Add(IO.Path.GetExtension(lvhItem.Text).ToLower, EntityIcon)
                                    End If
                                End If
                                lvhItem.ImageKey = IO.Path.GetExtension(lvhItem.Text).ToLower
                                SpeLv.Items.Add(lvhItem)
                                lvhItem.Group = SpeLv.Groups.Item(3)
                                lvhItem.Tag = sPartPath
                                lstProgress.RemoveRange(0, 2)
                                For Each strProgress In lstProgress
                                    lvhItem.SubItems.Add(strProgress)
                                Next
                        End Select
                    Next
                Else
                    If iDisplay > 0 Then
                        If Not swfcbCriteres.SelectedItem.ToString.Contains("9-") Then
                            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg026"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                End If
            End If

            '---------------------- Drw 3D
            If swfcbCriteres.SelectedItem.ToString.Contains("9-") Or swfcbCriteres.SelectedItem.ToString.Contains("5-") Then

                ' "5-" section: only the first record of each result's lstFile becomes a row in
                ' group 4; any further entries are not shown.
                If PDMCheckResult.lstResult_Drw3D IsNot Nothing Then
                    iTotLst = PDMCheckResult.lstResult_Drw3D.Count

                    Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg033")
                    Label1.Visible = True
                    swfpbProgressBar.Minimum = 0
                    swfpbProgressBar.Maximum = iTotLst
                    swfpbProgressBar.Value = 0
                    swfpbProgressBar.Visible = True
                    swfpbProgressBar.Refresh()

                    For Each ResDrw3D In PDMCheckResult.lstResult_Drw3D
                        System.Windows.Forms.Application.DoEvents()
                        swfpbProgressBar.Value += 1
                        swfpbProgressBar.Refresh()
                        EntityIcon = Nothing
                        lvhItem = New ListViewItem(ResDrw3D.lstFile.First.Split("§")(1), 1)
                        lstProgress = ResDrw3D.lstFile.First.Split("§").ToList
                        sPartPath = edmVault.RootFolderPath & lstProgress.Item(2) & lstProgress.Item(1)
                        If ImageList2.Images.ContainsKey(IO.Path.GetExtension(lvhItem.Text)) = False Then
                            If IO.File.Exists(sPartPath) = False Then
                                myPDMStandard.mcPdm.GetCopyFileFromVault(edmVault, sPartPath, 0)
                            End If

                            If IO.File.Exists(sPartPath) = True Then
                                EntityIcon = Icon.ExtractAssociatedIcon(sPartPath)
                                ImageList2.Images.Add(IO.Path.GetExtension(lvhItem.Text).ToLower, EntityIcon)
                            End If
                        End If
                        lvhItem.ImageKey = IO.Path.GetExtension(lvhItem.Text).ToLower
                        SpeLv.Items.Add(lvhItem)
                        lvhItem.Tag = sPartPath
                        lvhItem.Group = SpeLv.Groups.Item(4)
                        lstProgress.RemoveRange(0, 2)

                        For Each strProgress In lstProgress
                            lvhItem.SubItems.Add(strProgress)
                        Next
                    Next
                Else
                    If iDisplay > 0 Then
                        If Not swfcbCriteres.SelectedItem.ToString.Contains("9-") Then
                            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg026"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                End If
            End If

            '---------------------- Bom latest
            If swfcbCriteres.SelectedItem.ToString.Contains("9-") Or swfcbCriteres.SelectedItem.ToString.Contains("6-") Then


                ' "6-" section: parent and children into group 5. Children are added with
                ' criterion 6, so they keep their per-extension icons.
                If PDMCheckResult.lstResult_BomLatest IsNot Nothing Then
                    iTotLst = PDMCheckResult.lstResult_BomLatest.Count

                    Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg034")
                    Label1.Visible = True
                    swfpbProgressBar.Minimum = 0
                    swfpbProgressBar.Maximum = iTotLst
                    swfpbProgressBar.Value = 0
                    swfpbProgressBar.Visible = True
                    swfpbProgressBar.Refresh()

                    For Each ResBomLatest In PDMCheckResult.lstResult_BomLatest
                        System.Windows.Forms.Application.DoEvents()
                        swfpbProgressBar.Value += 1
                        swfpbProgressBar.Refresh()
                        EntityIcon = Nothing
                        lvhItem = New ListViewItem(ResBomLatest.lstFile.First.Split("§")(1), 1)
                        lstProgress = ResBomLatest.lstFile.First.Split("§").ToList
                        sPartPath = edmVault.RootFolderPath & lstProgress.Item(2) & lstProgress.Item(1)
                        If ImageList2.Images.ContainsKey(IO.Path.GetExtension(lvhItem.Text)) = False Then
                            If IO.File.Exists(sPartPath) = False Then
                                myPDMStandard.mcPdm.GetCopyFileFromVault(edmVault, sPartPath, 0)
                            End If

                            If IO.File.Exists(sPartPath) = True Then
                                EntityIcon = Icon.ExtractAssociatedIcon(sPartPath)
                                ImageList2.Images.Add(IO.Path.GetExtension(lvhItem.Text).ToLower, EntityIcon)
                            End If
                        End If
                        lvhItem.ImageKey = IO.Path.GetExtension(lvhItem.Text).ToLower
                        SpeLv.Items.Add(lvhItem)
                        lvhItem.Group = SpeLv.Groups.Item(5)
                        lvhItem.Tag = sPartPath
                        lstProgress.RemoveRange(0, 2)
                        For Each strProgress In lstProgress
                            lvhItem.SubItems.Add(strProgress)
                        Next

                        Dim tmpLstCopye As New List(Of String)(ResBomLatest.lstFile)
                        tmpLstCopye.RemoveAt(0)

                        For Each strProgress In tmpLstCopye
                            System.Windows.Forms.Application.DoEvents()
                            AddItem(SpeLv, strProgress, 1, 5, 6)
                        Next
                    Next
                Else
                    If iDisplay > 0 Then
                        If Not swfcbCriteres.SelectedItem.ToString.Contains("9-") Then
                            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg026"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                End If
            End If

            '---------------------- Empty folders
            If swfcbCriteres.SelectedItem.ToString.Contains("9-") Or swfcbCriteres.SelectedItem.ToString.Contains("7-") Then

                ' "7-" section: records are ";"-separated. Field 1 is the row text, Tag is
                ' RootFolderPath & field 2, and fields 2 onward become subitems. For example,
                ' "k;Old;\Proj\Old" gives text "Old" and Tag ending in "\Proj\Old". Because that
                ' Tag has no extension, the action handlers treat these rows as folders.
                If PDMCheckResult.lstResult_EmptyFolders IsNot Nothing Then
                    iTotLst = PDMCheckResult.lstResult_EmptyFolders.Count

                    Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg041")
                    Label1.Visible = True
                    swfpbProgressBar.Minimum = 0
                    swfpbProgressBar.Maximum = iTotLst
                    swfpbProgressBar.Value = 0
                    swfpbProgressBar.Visible = True
                    swfpbProgressBar.Refresh()

                    For Each resEmp In PDMCheckResult.lstResult_EmptyFolders
                        System.Windows.Forms.Application.DoEvents()
                        swfpbProgressBar.Value += 1
                        swfpbProgressBar.Refresh()
                        lstProgress = New List(Of String)
                        lstProgress = resEmp.Split(";").ToList
                        sPartPath = lstProgress.Item(1)


                        Dim lvItem As ListViewItem = SpeLv.Items.Add(resEmp.Split(";")(1))
                        lvItem.Group = SpeLv.Groups.Item(6)
                        lvItem.Tag = edmVault.RootFolderPath & lstProgress.Item(2)
                        lstProgress.RemoveRange(0, 2)
                        For Each strProgress In lstProgress
                            lvItem.SubItems.Add(strProgress)
                        Next
                        ' Every empty-folder row uses entry 3 of ImageList2 instead of an icon
                        ' read from disk.
                        lvItem.ImageIndex = 3
                    Next

                Else
                    If iDisplay > 0 Then
                        If Not swfcbCriteres.SelectedItem.ToString.Contains("9-") Then
                            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg026"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                End If
            End If

            '---------------------- sans 3D
            If swfcbCriteres.SelectedItem.ToString.Contains("9-") Or swfcbCriteres.SelectedItem.ToString.Contains("8-") Then

                ' "8-" section: only the first record of each result becomes a row in group 7,
                ' with no children.
                If PDMCheckResult.lstResult_Asm3D IsNot Nothing Then
                    iTotLst = PDMCheckResult.lstResult_Asm3D.Count

                    Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg045")
                    Label1.Visible = True
                    swfpbProgressBar.Minimum = 0
                    swfpbProgressBar.Maximum = iTotLst
                    swfpbProgressBar.Value = 0
                    swfpbProgressBar.Visible = True
                    swfpbProgressBar.Refresh()

                    For Each Res3D In PDMCheckResult.lstResult_Asm3D
                        System.Windows.Forms.Application.DoEvents()
                        swfpbProgressBar.Value += 1
                        swfpbProgressBar.Refresh()
                        EntityIcon = Nothing

                        lvhItem = New ListViewItem(Res3D.lstFile.First.Split("§")(1), 1)
                        lstProgress = Res3D.lstFile.First.Split("§").ToList
                        sPartPath = edmVault.RootFolderPath & lstProgress.Item(2) & lstProgress.Item(1)
                        If ImageList2.Images.ContainsKey(IO.Path.GetExtension(lvhItem.Text)) = False Then
                            If IO.File.Exists(sPartPath) = False Then
                                myPDMStandard.mcPdm.GetCopyFileFromVault(edmVault, sPartPath, 0)
                            End If

                            If IO.File.Exists(sPartPath) = True Then
                                EntityIcon = Icon.ExtractAssociatedIcon(sPartPath)
                                ImageList2.Images.Add(IO.Path.GetExtension(lvhItem.Text).ToLower, EntityIcon)
                            End If
                        End If
                        lvhItem.ImageKey = IO.Path.GetExtension(lvhItem.Text).ToLower
                        SpeLv.Items.Add(lvhItem)
                        lvhItem.Group = SpeLv.Groups.Item(7)
                        lvhItem.Tag = sPartPath
                        lstProgress.RemoveRange(0, 2)
                        For Each strProgress In lstProgress
                            lvhItem.SubItems.Add(strProgress)
                        Next
                    Next

                Else
                    If iDisplay > 0 Then
                        If Not swfcbCriteres.SelectedItem.ToString.Contains("9-") Then
                            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg026"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                End If
            End If


            ' Columns are sized to content while redraw is still suspended, then one EndUpdate
            ' repaints everything.
            SpeLv.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            SpeLv.Refresh()
            SpeLv.EndUpdate()

            Label1.Visible = True
            swfpbProgressBar.Visible = True
            swfpbProgressBar.Refresh()

            ' The fill is complete, so the controls disabled at the start can be used again.
            swfcbCriteres.Enabled = True
            UserPanel1.Enabled = True
            swfbRetour.Enabled = True
            swfbFermer.Enabled = True

            swfpbProgressBar.Visible = False
            Label1.Visible = False

            ' Counted only after a fill completes without error, so the first fill's warnings stay
            ' suppressed even if it failed.
            iDisplay += 1
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swfcbCriteres_SelectedIndexChanged")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Bound to both the context menu item and the toolbar button. Each selected row whose Tag
    ''' resolves to a vault file is opened with its shell association; rows that do not resolve
    ''' report msg024 with the path, and the loop goes on.
    ''' </summary>
    Private Sub OuvrirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OuvrirToolStripMenuItem.Click, swftsbOpen.Click
        ' One Process object is reused: each Start call launches a new process with the StartInfo
        ' set just before it.
        Dim myProcess As New Process
        Dim lstSelectedFiles As New List(Of String)
        Dim edmfile As IEdmFile5
        Dim edmfold As IEdmFolder5

        Try
            lstSelectedFiles = GetSelectedePdmFiles()
            If lstSelectedFiles.Count = 0 Then Exit Sub

            Dim sFileName As String
            For iCount As Integer = 0 To lstSelectedFiles.Count - 1
                edmfile = Nothing
                edmfold = Nothing
                ' GetFileFromPath also returns the containing folder through its ByRef argument;
                ' here only the file result is tested.
                edmfile = edmVault.GetFileFromPath(lstSelectedFiles.Item(iCount), edmfold)
                If edmfile Is Nothing Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024") & " " & lstSelectedFiles.Item(iCount), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    sFileName = lstSelectedFiles.Item(iCount)
                    myProcess.StartInfo.FileName = sFileName
                    myProcess.StartInfo.Verb = "open"
                    myProcess.Start()
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans OuvrirToolStripMenuItem_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the Tag paths of the selected rows in SelectedItems order; an empty selection gives
    ''' an empty list. The open, go-to and rebuild actions work from these paths rather than from
    ''' the rows.
    ''' </summary>
    Private Function GetSelectedePdmFiles() As List(Of String)
        Try
            Dim lstFileSelectedListe As New List(Of String)
            Dim sWorkFile As String

            If TreeListView1.mcListTreeView.SelectedItems.Count = 0 Then Return lstFileSelectedListe
            For i As Integer = 0 To TreeListView1.mcListTreeView.SelectedItems.Count - 1

                sWorkFile = TreeListView1.mcListTreeView.SelectedItems(i).Tag
                lstFileSelectedListe.Add(sWorkFile)

            Next


            Return lstFileSelectedListe
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans GetSelectedePdmFiles")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function
    ''' <summary>
    ''' Returns the selected ListViewItem objects themselves, so that check-out, check-in and delete
    ''' can edit their subitems or remove them from the list.
    ''' </summary>
    Private Function GetSelectedeLVitemFiles(swflv As ListView) As List(Of ListViewItem)
        Try

            Dim lstFileSelectedList As New List(Of ListViewItem)
            If swflv.SelectedItems.Count = 0 Then Return lstFileSelectedList
            For i As Integer = 0 To swflv.SelectedItems.Count - 1
                lstFileSelectedList.Add(swflv.SelectedItems.Item(i))

            Next

            Return lstFileSelectedList
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans GetSelectedLVitemFiles")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Bound to the context menu item and the toolbar button. Each selected path is checked against
    ''' the vault first, then its location is opened through the vault's OpenContainingFolder.
    ''' </summary>
    Private Sub AllerÀToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllerAToolStripMenuItem.Click, swftsbGoTo.Click
        Dim lstSelectedFile As New List(Of String)
        Dim getFolder As IEdmFolder5
        Dim bIsFolder As Boolean

        Try
            lstSelectedFile = GetSelectedePdmFiles()
            If lstSelectedFile.Count = 0 Then Exit Sub

            Dim sWorkFolder As String
            For i As Integer = 0 To lstSelectedFile.Count - 1
                getFolder = Nothing
                bIsFolder = False
                '----------------------
                '---> Check if it's a file or a folder

                If IO.Path.GetExtension(lstSelectedFile.Item(i)) <> "" Then
                    Dim edmfile As IEdmFile5
                    Dim edmfold As IEdmFolder5
                    edmfile = Nothing
                    edmfold = Nothing
                    edmfile = edmVault.GetFileFromPath(lstSelectedFile.Item(i), edmfold)
                    If edmfile Is Nothing Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024") & " " & lstSelectedFile.Item(i), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Continue For
                    End If
                Else
                    bIsFolder = True
                    getFolder = edmVault.GetFolderFromPath(lstSelectedFile.Item(i))
                    If getFolder Is Nothing Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg042") & " " & lstSelectedFile.Item(i), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Continue For
                    End If
                End If
                '----------------------
                sWorkFolder = Nothing
                sWorkFolder = lstSelectedFile.Item(i)

                If sWorkFolder IsNot Nothing Then

                    If bIsFolder = False Then
                        ' Files are located by path; folders are opened by their vault ID, with 0
                        ' as the first argument.
                        edmVault.OpenContainingFolder(sWorkFolder)
                    Else
                        edmVault.OpenContainingFolder(0, getFolder.ID)
                    End If
                    ' The thread waits one second after each opened location before handling the
                    ' next selected row, and the form does not respond during that time.
                    Threading.Thread.Sleep(1000)
                End If

            Next


        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans AllerÀToolStripMenuItem_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub
    ''' <summary>
    ''' Checks out the selected vault files. Rows without an extension (folders) are skipped without
    ''' a message, and already locked files are left untouched. After a successful lock, the lock
    ''' details are written into any lock columns the list shows.
    ''' </summary>
    Private Sub ExtraireToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExtraireToolStripMenuItem.Click, swftsbCheckout.Click
        Try


            Dim lstSelectedeLVitem As New List(Of ListViewItem)
            Dim edmfile As IEdmFile5
            Dim edmfold As IEdmFolder5
            Dim bIn As Boolean

            lstSelectedeLVitem = GetSelectedeLVitemFiles(TreeListView1.mcListTreeView)
            If lstSelectedeLVitem.Count <> 0 Then

                TreeListView1.mcListTreeView.BeginUpdate()

                For iCount As Integer = 0 To lstSelectedeLVitem.Count - 1
                    edmfile = Nothing
                    edmfold = Nothing
                    bIn = False
                    ' Tag is typed Object, so the path is passed through late binding.
                    If IO.Path.GetExtension(lstSelectedeLVitem.Item(iCount).Tag) <> "" Then
                        edmfile = edmVault.GetFileFromPath(lstSelectedeLVitem.Item(iCount).Tag, edmfold)
                        If edmfile Is Nothing Then
                            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else

                            ' bIn marks rows that must not get their columns updated: a file that
                            ' was already locked, or a lock call that threw.
                            If Not edmfile.IsLocked Then
                                Try
                                    ' The form's window handle is passed as the parent window for
                                    ' anything the vault shows during the lock.
                                    edmfile.LockFile(edmfold.ID, Me.Handle.ToInt32)
                                Catch ex As Exception
                                    MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    bIn = True
                                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                                End Try

                            Else
                                bIn = True
                            End If

                            If Not bIn Then
                                ' The lock columns are found by header text, so they only exist
                                ' when the preview headers contain the PDMSearch msg034 to msg036
                                ' translations. They receive the locking user's name, the local
                                ' path of the folder it is locked in, and the computer name.
                                For Each oCol As ColumnHeader In TreeListView1.mcListTreeView.Columns
                                    Dim oUser As IEdmUser5
                                    Dim oFolder As IEdmFolder5
                                    oUser = edmfile.LockedByUser
                                    oFolder = edmfile.LockedInFolder
                                    If oCol.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034") Then
                                        lstSelectedeLVitem(iCount).SubItems(oCol.Index).Text = oUser.Name
                                    End If
                                    If oCol.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035") Then
                                        lstSelectedeLVitem(iCount).SubItems(oCol.Index).Text = oFolder.LocalPath
                                    End If
                                    If oCol.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036") Then
                                        lstSelectedeLVitem(iCount).SubItems(oCol.Index).Text = edmfile.LockedOnComputer
                                    End If
                                Next
                            End If

                        End If
                    End If
                Next

                TreeListView1.mcListTreeView.Refresh()
                TreeListView1.mcListTreeView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                TreeListView1.mcListTreeView.EndUpdate()
            End If

            ' The toolbar state is set whatever the outcome was for each row; the next click on
            ' the list recomputes it from the vault.
            swftsbCheckin.Enabled = True
            swftsbCheckout.Enabled = False
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans ExtraireToolStripMenuItem")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Checks in the selected vault files that are locked, and blanks the lock columns (found by
    ''' the same header texts as in check-out) on each file that unlocks successfully. Unlocked
    ''' files and folder rows are skipped.
    ''' </summary>
    Private Sub ArchiverToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchiverToolStripMenuItem.Click, swftsbCheckin.Click
        Try

            Dim lstSelectedeLVitem As New List(Of ListViewItem)
            Dim edmfile As IEdmFile5
            Dim bIn As Boolean
            lstSelectedeLVitem = GetSelectedeLVitemFiles(TreeListView1.mcListTreeView)
            If lstSelectedeLVitem.Count = 0 Then Exit Sub

            TreeListView1.mcListTreeView.BeginUpdate()

            For iCount As Integer = 0 To lstSelectedeLVitem.Count - 1
                edmfile = Nothing
                bIn = False
                If IO.Path.GetExtension(lstSelectedeLVitem.Item(iCount).Tag) <> "" Then
                    Dim edmfold As IEdmFolder5 = Nothing
                    edmfile = edmVault.GetFileFromPath(lstSelectedeLVitem.Item(iCount).Tag, edmfold)
                    If edmfile Is Nothing Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        If edmfile.IsLocked Then
                            Try
                                ' The window handle is passed as the parent window for anything
                                ' the vault shows during the check-in.
                                edmfile.UnlockFile(Me.Handle.ToInt32)
                            Catch ex As Exception
                                MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                bIn = True
                                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                            End Try
                        Else
                            bIn = True
                        End If

                        If Not bIn Then
                            For Each oCol As ColumnHeader In TreeListView1.mcListTreeView.Columns
                                If oCol.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034") Then
                                    lstSelectedeLVitem(iCount).SubItems(oCol.Index).Text = ""
                                End If
                                If oCol.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035") Then
                                    lstSelectedeLVitem(iCount).SubItems(oCol.Index).Text = ""
                                End If
                                If oCol.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036") Then
                                    lstSelectedeLVitem(iCount).SubItems(oCol.Index).Text = ""
                                End If
                            Next
                        End If


                    End If
                End If
            Next

            TreeListView1.mcListTreeView.Refresh()
            TreeListView1.mcListTreeView.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans ArchiverToolStripMenuItem_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the menu and toolbar states each time the context menu opens. No selection disables the
    ''' whole menu. Several selected rows get check-out and check-in without any vault lookup. A
    ''' single row is resolved against the vault first.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opened(sender As Object, e As EventArgs) Handles ContextMenuStrip1.Opened
        Dim edmFile As IEdmFile5
        Dim edmFolder As IEdmFolder5 = Nothing
        Dim edmFold As IEdmFolder5

        Try
            If TreeListView1.mcListTreeView.SelectedItems.Count = 0 Then
                ContextMenuStrip1.Enabled = False
                Exit Sub
            End If
            ContextMenuStrip1.Enabled = True

            ' In the multi-selection case the open, delete and rebuild entries are not touched, so
            ' they keep the state left by the previous opening or click.
            If TreeListView1.mcListTreeView.SelectedItems.Count > 1 Then
                AllerAToolStripMenuItem.Enabled = False
                swftsbGoTo.Enabled = False
                ExtraireToolStripMenuItem.Enabled = True
                ArchiverToolStripMenuItem.Enabled = True
                swftsbCheckin.Enabled = True
                swftsbCheckout.Enabled = True
            Else
                ' No extension means a folder row (as built by the "7-" section); only delete and
                ' go-to apply to a folder that resolves in the vault.
                If IO.Path.GetExtension(TreeListView1.mcListTreeView.SelectedItems(0).Tag) = "" Then
                    edmFold = edmVault.GetFolderFromPath(TreeListView1.mcListTreeView.SelectedItems(0).Tag)
                    If edmFold IsNot Nothing Then
                        SupprimerToolStripMenuItem.Enabled = True
                        AllerAToolStripMenuItem.Enabled = True
                        ExtraireToolStripMenuItem.Enabled = False
                        ArchiverToolStripMenuItem.Enabled = False
                        OuvrirToolStripMenuItem.Enabled = False
                        swftsbOpen.Enabled = False
                        swftsbCheckin.Enabled = False
                        swftsbCheckout.Enabled = False
                        AddPDMRebuildToolStripMenuItem.Enabled = False
                        swftsbGoTo.Enabled = True
                    Else
                        SupprimerToolStripMenuItem.Enabled = False
                        AllerAToolStripMenuItem.Enabled = False
                        ExtraireToolStripMenuItem.Enabled = False
                        ArchiverToolStripMenuItem.Enabled = False
                        OuvrirToolStripMenuItem.Enabled = False
                        swftsbOpen.Enabled = False
                        swftsbCheckin.Enabled = False
                        swftsbCheckout.Enabled = False
                        AddPDMRebuildToolStripMenuItem.Enabled = False
                        swftsbGoTo.Enabled = False
                    End If
                Else
                    ' edmFolder receives the file's containing folder, and the rights checks below
                    ' ask that folder.
                    edmFile = edmVault.GetFileFromPath(TreeListView1.mcListTreeView.SelectedItems(0).Tag, edmFolder)
                    If edmFile Is Nothing Then
                        ExtraireToolStripMenuItem.Enabled = False
                        ArchiverToolStripMenuItem.Enabled = False
                        AllerAToolStripMenuItem.Enabled = False
                        OuvrirToolStripMenuItem.Enabled = False
                        swftsbOpen.Enabled = False
                        swftsbCheckin.Enabled = False
                        swftsbCheckout.Enabled = False
                        AddPDMRebuildToolStripMenuItem.Enabled = False
                        SupprimerToolStripMenuItem.Enabled = False
                        ' Leaves before ContextMenuStrip1.Refresh, so the disabled states show
                        ' with the menu's normal painting.
                        Exit Sub
                    Else
                        AllerAToolStripMenuItem.Enabled = True
                        OuvrirToolStripMenuItem.Enabled = True
                        ' Delete is offered only when HasRightsEx(4, 0) on the containing folder
                        ' returns True.
                        If Not edmFolder.HasRightsEx(4, 0) Then
                            SupprimerToolStripMenuItem.Enabled = False
                        Else
                            SupprimerToolStripMenuItem.Enabled = True
                        End If
                        ' An unlocked file can only be checked out, and only when HasRightsEx(2,
                        ' 0) returns True. A locked file can only be checked in, whoever holds the
                        ' lock.
                        If edmFile.IsLocked = False Then
                            ArchiverToolStripMenuItem.Enabled = False
                            swftsbCheckin.Enabled = False
                            If Not edmFolder.HasRightsEx(2, 0) Then
                                ExtraireToolStripMenuItem.Enabled = False
                                swftsbCheckout.Enabled = False
                            Else
                                ExtraireToolStripMenuItem.Enabled = True
                                swftsbCheckout.Enabled = True
                            End If
                        Else
                            ExtraireToolStripMenuItem.Enabled = False
                            swftsbCheckout.Enabled = False
                            ArchiverToolStripMenuItem.Enabled = True
                            swftsbCheckin.Enabled = True
                        End If
                    End If
                End If
                ContextMenuStrip1.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans ContextMenuStrip1_Opened")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swfbRetour_Click(sender As Object, e As EventArgs) Handles swfbRetour.Click
        ' Set once the user answers Yes so that the Close below skips the FormClosing prompt. The window
        ' closes with Cancel and shows the caller again.
        If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg036"), "PDMCheck", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            blQuit = True
            DialogResult = Windows.Forms.DialogResult.Cancel
            myCaller.Visible = True
            Close()

        End If

    End Sub

    ''' <summary>
    ''' The Excel export runs with blWithoutTab False, so child rows keep their five-space prefix in
    ''' the first column.
    ''' </summary>
    Private Sub swfsbAllExportExcel_Click(sender As Object, e As EventArgs) Handles swfsbAllExportExcel.Click
        ExportExcelRangeByPageGarnora(False)

    End Sub

    ''' <summary>
    ''' Despite the button's name, this runs the CSV export, which writes one file per group.
    ''' </summary>
    Private Sub swfsbAllExportExcelWithoutTab_Click(sender As Object, e As EventArgs) Handles swfsbAllExportExcelWithoutTab.Click
        ExportCSV()

    End Sub

    ''' <summary>
    ''' Writes the list to CSV files, one per group. Each file is named after the chosen file plus
    ''' the group's short name, starts with the column headers plus "Niveau" and "Nom du parent",
    ''' and gets one ";"-separated line per row. The folder of the chosen file is saved as the next
    ''' starting folder.
    ''' </summary>
    Private Sub ExportCSV()
        Try
            'Declaration Variables
            System.Windows.Forms.Application.DoEvents()
            '----------------------------
            Dim lstColumns As List(Of String)
            'VARIABLES UTILISEES POUR EXPORT CSV
            Dim strHeaders As String
            Dim strGroupInit As String
            Dim sRow As String
            Dim strGroupsPlan As String
            Dim swUnifileCsv As StreamWriter
            Dim swPlanCsv As StreamWriter
            Dim strNomAssemblage As String = ""

            TreeListView1.Enabled = False
            swfcbCriteres.Enabled = False

            '---------------------
            SaveFileDialog1.Filter = "Csv files (*.csv)|*.csv"
            ' The starting folder comes from the saved CSVPath setting, with the vault root as the
            ' default.
            SaveFileDialog1.InitialDirectory = myPDMStandard.mcmyCAD.GetXMLSetting("PDMCheck", "CSVPath", edmVault.RootFolderPath, "", "PDMCheck", "")
            ' The name is preset to ".csv"; if the user keeps it, the name without extension is
            ' empty and the msg048 check below stops the export.
            SaveFileDialog1.FileName = ".csv"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName) = "" Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg048"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TreeListView1.Enabled = True
                    swfcbCriteres.Enabled = True
                    Exit Sub
                End If
                swfpbProgressBar.Minimum = 0
                ' Maximum is the row count over all groups, so the bar tracks the export of the
                ' whole list.
                swfpbProgressBar.Maximum = TreeListView1.mcListTreeView.Items.Count
                swfpbProgressBar.Value = 0
                swfpbProgressBar.Visible = True
                Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg023")
                Label1.Visible = True
                swfpbProgressBar.Refresh()


                lstColumns = New List(Of String)
                For iCount As Integer = 0 To (TreeListView1.mcListTreeView.Columns.Count - 1)
                    lstColumns.Add(TreeListView1.mcListTreeView.Columns.Item(iCount).Text)
                Next
                ' Two extra header columns for the parent/child level and the parent's name,
                ' filled only for the "1-", "2-" and "6-" groups.
                lstColumns.Add("Niveau")
                lstColumns.Add("Nom du parent")

                strHeaders = ""
                ' Rows are grouped contiguously, so the first row's group opens the first file.
                ' With an empty list, Items(0) throws, and the Catch shows the error and
                ' re-enables the controls.
                strGroupInit = TreeListView1.mcListTreeView.Items(0).Group.ToString
                strGroupsPlan = ""
                swUnifileCsv = Nothing
                swPlanCsv = Nothing
                strNomAssemblage = ""


                For Each cols In lstColumns
                    strHeaders = strHeaders & cols & ";"
                Next
                ' Removes the trailing separator, so headers A, B plus the two extras give
                ' "A;B;Niveau;Nom du parent".
                strHeaders = strHeaders.Remove(strHeaders.Length - 1, 1)
                strGroupsPlan = ConvertSmallNameGroup(strGroupInit)
                ' For example, a chosen "C:\out\report.csv" whose first group label contains "1-"
                ' gives "C:\out\report-1-IncoEtat.csv".
                SaveFileDialog1.FileName = SaveFileDialog1.FileName.Replace(".csv", "-") & strGroupsPlan & ".csv"
                ' False overwrites an existing file; Encoding.Default writes in the system ANSI
                ' code page.
                swUnifileCsv = New StreamWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.Default)
                swUnifileCsv.AutoFlush = True
                swUnifileCsv.WriteLine(strHeaders)


                For Each LvHitem As ListViewItem In TreeListView1.mcListTreeView.Items
                    System.Windows.Forms.Application.DoEvents()
                    ' Keeps the value inside the bar's range; Index + 1 can never exceed the item
                    ' count.
                    If LvHitem.Index + 1 <= swfpbProgressBar.Maximum Then
                        swfpbProgressBar.Value = LvHitem.Index + 1
                    Else
                        swfpbProgressBar.Value = swfpbProgressBar.Maximum
                    End If

                    swfpbProgressBar.Refresh()

                    ' Rows of the group currently open go to the open file; the first row of a new
                    ' group closes that file and opens the next one.
                    If LvHitem.Group.ToString = strGroupInit Then

                        sRow = ""
                        For i = 0 To LvHitem.SubItems.Count - 1
                            sRow = sRow & LvHitem.SubItems(i).Text & ";"
                        Next
                        ' Groups "1-", "2-" and "6-" hold parents with children. A parent (indent
                        ' 0) is marked "Parent" and its name, SubItems(0), is remembered; each
                        ' child (indent 1) is marked "Enfant" followed by that name. Rows of other
                        ' groups just get one more separator.
                        If strGroupInit.Contains("1-") Or strGroupInit.Contains("2-") Or strGroupInit.Contains("6-") Then
                            If LvHitem.IndentCount = 0 Then
                                sRow = sRow & "Parent;"
                                strNomAssemblage = LvHitem.SubItems(0).Text
                            End If
                            If LvHitem.IndentCount = 1 Then
                                sRow = sRow & "Enfant;" & strNomAssemblage
                            End If
                        Else
                            sRow = sRow & ";"
                        End If
                        sRow.Remove(sRow.Length - 1, 1)

                        ' The first group writes through swUnifileCsv. After the first group
                        ' change it is set to Nothing and stays so, and every later group writes
                        ' through swPlanCsv.
                        If swUnifileCsv IsNot Nothing Then
                            swUnifileCsv.WriteLine(sRow)
                        Else
                            swPlanCsv.WriteLine(sRow)
                        End If

                        '------------------> Check if it's the last row
                        If LvHitem.Index = TreeListView1.mcListTreeView.Items.Count - 1 Then
                            If swUnifileCsv IsNot Nothing Then
                                swUnifileCsv.Flush()
                                swUnifileCsv.Close()
                            Else
                                swPlanCsv.Flush()
                                swPlanCsv.Close()
                            End If

                        End If
                    Else

                        '-----------------------> New group => end of file and next file
                        If swUnifileCsv IsNot Nothing Then
                            swUnifileCsv.Flush()
                            swUnifileCsv.Close()
                            swUnifileCsv = Nothing
                        Else
                            swPlanCsv.Flush()
                            swPlanCsv.Close()
                            swPlanCsv = Nothing
                        End If


                        ' The current short name is swapped for "§" and then for the new one. For
                        ' example, "C:\out\report-1-IncoEtat.csv" becomes
                        ' "C:\out\report-2-DocSup.csv" when the next group label contains "2-".
                        SaveFileDialog1.FileName = SaveFileDialog1.FileName.Replace(strGroupsPlan, "§")
                        strGroupInit = LvHitem.Group.ToString
                        strGroupsPlan = ConvertSmallNameGroup(strGroupInit)
                        SaveFileDialog1.FileName = SaveFileDialog1.FileName.Replace("§", strGroupsPlan)

                        '-----------------------> Create new file and header
                        swPlanCsv = New StreamWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.Default)
                        swPlanCsv.AutoFlush = True
                        swPlanCsv.WriteLine(strHeaders)

                        sRow = ""

                        For i = 0 To LvHitem.SubItems.Count - 1
                            sRow = sRow & LvHitem.SubItems(i).Text & ";"
                        Next
                        If strGroupInit.Contains("1-") Or strGroupInit.Contains("2-") Or strGroupInit.Contains("6-") Then
                            If LvHitem.IndentCount = 0 Then
                                sRow = sRow & "Parent;"
                                strNomAssemblage = LvHitem.SubItems(0).Text
                            End If
                            If LvHitem.IndentCount = 1 Then
                                sRow = sRow & "Enfant;" & strNomAssemblage
                            End If
                        Else
                            sRow = sRow & ";"
                        End If
                        sRow.Remove(sRow.Length - 1, 1)

                        swPlanCsv.WriteLine(sRow)

                        '------------------> Check if it's the last row
                        If LvHitem.Index = TreeListView1.mcListTreeView.Items.Count - 1 Then
                            swPlanCsv.Flush()
                            swPlanCsv.Close()
                        End If


                    End If

                Next

                ' Stores the folder of the last file written, that is, its path with the file name
                ' removed, for the next CSV export.
                myPDMStandard.mcmyCAD.SaveXMLSetting("PDMCheck", "CSVPath", SaveFileDialog1.FileName.Replace(IO.Path.GetFileName(SaveFileDialog1.FileName), ""), "", "PDMCheck", "", "")
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg028"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Label1.Visible = False
                swfpbProgressBar.Visible = False
            End If
            TreeListView1.Enabled = True
            swfcbCriteres.Enabled = True

        Catch ex As Exception
            ' Any failure shows the error text, re-enables the list and combo, and is logged.
            MsgBox(Err.Description)
            TreeListView1.Enabled = True
            swfcbCriteres.Enabled = True
            myPDMStandard.myCAD_WriteInLog("Error in ExportCSV")

            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Maps a group label to the short name used in CSV file names and Excel sheet names by testing
    ''' the substrings "1-" to "8-" in order. The first match wins, and a label with none of them
    ''' gives an empty string.
    ''' </summary>
    Private Function ConvertSmallNameGroup(ByVal sGroup As String) As String
        Dim strGroupSmall As String = ""

        Select Case True
            Case sGroup.Contains("1-")
                strGroupSmall = "1-IncoEtat"
            Case sGroup.Contains("2-")
                strGroupSmall = "2-DocSup"
            Case sGroup.Contains("3-")
                strGroupSmall = "3-CtrlNom"
            Case sGroup.Contains("4-")
                strGroupSmall = "4-CarctInter"
            Case sGroup.Contains("5-")
                strGroupSmall = "5-SansPlan"
            Case sGroup.Contains("6-")
                strGroupSmall = "6-CtrlVers"
            Case sGroup.Contains("7-")
                strGroupSmall = "7-EmptyFolders"
            Case sGroup.Contains("8-")
                strGroupSmall = "8-Sans3D"
        End Select
        Return strGroupSmall
    End Function

    ''' <summary>
    ''' Writes the whole list into the first sheet of a new workbook, cell by cell. A bold group
    ''' label row is written before the first row of each group, child rows get five spaces before
    ''' their first column, and the rows are then grouped into an Excel outline by indent.
    ''' </summary>
    Private Sub ExportToExcel()
        Try
            System.Windows.Forms.Application.DoEvents()
            Dim oCult As System.Globalization.CultureInfo = Nothing

            Dim lstColumns As List(Of String)

            Dim intIndent As Integer


            TreeListView1.Enabled = False
            swfcbCriteres.Enabled = False
            '----------------------
            SaveFileDialog1.Filter = "Excel files (*.xls)|*.xls|Excel Files (*.xlsx)|*.xslx"
            SaveFileDialog1.InitialDirectory = edmVault.RootFolderPath
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                swfpbProgressBar.Minimum = 0
                swfpbProgressBar.Maximum = TreeListView1.mcListTreeView.Items.Count
                swfpbProgressBar.Value = 0
                swfpbProgressBar.Visible = True

                Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg023")
                Label1.Visible = True
                swfpbProgressBar.Refresh()

                Dim xlexcel As Excel.Application
                Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet

                Dim iBeginLine As Integer = 2

                xlexcel = New Excel.Application()

                ' The thread culture is switched to en-US while the workbook is built and saved,
                ' and the saved culture is put back after Quit.
                oCult = System.Threading.Thread.CurrentThread.CurrentCulture
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                xlexcel.Workbooks.Add()
                Dim xlWorkBook As Excel.Workbook
                xlWorkBook = xlexcel.ActiveWorkbook
                xlWorkSheet = xlWorkBook.ActiveSheet

                Dim iCol As Integer = 1
                Dim CurrentGroup As String = ""

                lstColumns = New List(Of String)
                For iCount As Integer = 0 To (TreeListView1.mcListTreeView.Columns.Count - 1)
                    lstColumns.Add(TreeListView1.mcListTreeView.Columns.Item(iCount).Text)
                Next
                '---------------------------------------------------------------
                Dim iColHeader As Integer = 1
                For Each scol In lstColumns
                    ' Each cell is given text format ("@") before it is written, so Excel keeps
                    ' names and codes as text instead of converting values that look like numbers
                    ' or dates.
                    xlWorkSheet.Cells(1, iColHeader).NumberFormat = "@"
                    xlWorkSheet.Cells(1, iColHeader) = scol
                    xlWorkSheet.Cells(1, iColHeader).font.bold = True
                    iColHeader = iColHeader + 1
                Next
                '---------------------------------------------------------------
                Dim iNbrRow As Integer = 0
                Dim listCollapseExcel As New List(Of CollapseExcel)
                For Each lvxItem As ListViewItem In TreeListView1.mcListTreeView.Items

                    System.Windows.Forms.Application.DoEvents()
                    If lvxItem.Index + 1 <= swfpbProgressBar.Maximum Then
                        swfpbProgressBar.Value = lvxItem.Index + 1
                    Else
                        swfpbProgressBar.Value = swfpbProgressBar.Maximum
                    End If
                    swfpbProgressBar.Refresh()

                    intIndent = lvxItem.IndentCount
                    ' Every row gets an outline record with its indent and the worksheet row
                    ' number, for CreateCollapse to read after all rows are written.
                    Dim oCollap As New CollapseExcel
                    oCollap.IntIndent = intIndent
                    oCollap.intLigne = iBeginLine
                    oCollap.Entype = lvxItem.ImageIndex
                    listCollapseExcel.Add(oCollap)
                    ' The very first row always writes a group label; later rows write one only
                    ' when their group differs from the previous row's group.
                    If iNbrRow = 0 Then

                        xlWorkSheet.Cells(iBeginLine, 1).NumberFormat = "@"
                        xlWorkSheet.Cells(iBeginLine, 1) = lvxItem.Group.ToString
                        xlWorkSheet.Cells(iBeginLine, 1).font.bold = True
                        CurrentGroup = lvxItem.Group.ToString
                        iBeginLine = iBeginLine + 1
                    End If
                    If iNbrRow > 0 Then
                        If lvxItem.Group.ToString <> CurrentGroup Then
                            xlWorkSheet.Cells(iBeginLine, 1).NumberFormat = "@"
                            xlWorkSheet.Cells(iBeginLine, 1) = lvxItem.Group.ToString
                            xlWorkSheet.Cells(iBeginLine, 1).font.bold = True
                            CurrentGroup = lvxItem.Group.ToString
                            iBeginLine = iBeginLine + 1
                        End If
                    End If
                    ' The values are written cell by cell. Only the first column of an indented
                    ' row gets the five-space prefix.
                    For i As Integer = 0 To lvxItem.SubItems.Count - 1
                        xlWorkSheet.Cells(iBeginLine, iCol).NumberFormat = "@"
                        If lvxItem.IndentCount = 0 Then
                            xlWorkSheet.Cells(iBeginLine, iCol) = lvxItem.SubItems.Item(i).Text
                        Else
                            If iCol = 1 Then
                                xlWorkSheet.Cells(iBeginLine, iCol) = "     " & lvxItem.SubItems.Item(i).Text
                            Else
                                xlWorkSheet.Cells(iBeginLine, iCol) = lvxItem.SubItems.Item(i).Text
                            End If
                        End If
                        iCol = iCol + 1
                    Next
                    iBeginLine = iBeginLine + 1
                    iCol = 1
                    iNbrRow = iNbrRow + 1
                Next


                ' Outline groups are built only after every row is in place, because
                ' CollapseByLevel needs the complete list of row numbers.
                CreateCollapse(xlWorkSheet, listCollapseExcel)

                xlWorkSheet.Cells.EntireColumn.AutoFit()
                xlWorkBook.SaveAs(SaveFileDialog1.FileName)
                xlexcel.Workbooks.Close()
                xlexcel.Quit()

                System.Threading.Thread.CurrentThread.CurrentCulture = oCult

                ' Releases the COM references so that the Excel instance can end after Quit.
                releaseObject(xlWorkSheet)
                releaseObject(xlWorkBook)
                releaseObject(xlexcel)
                Label1.Visible = False
                swfpbProgressBar.Visible = False
                TreeListView1.Enabled = True
                swfcbCriteres.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("Error in ExportToExcel")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Exports each group to its own worksheet. Rows are buffered as "§"-joined strings and written
    ''' to the sheet in one range assignment when the group ends or the list ends, and each sheet is
    ''' then autofitted and outlined.
    ''' </summary>
    Private Sub ExportExcelRangeByPage()
        Try
            System.Windows.Forms.Application.DoEvents()
            Dim oCult As System.Globalization.CultureInfo = Nothing

            Dim lstColumns As List(Of String)


            TreeListView1.Enabled = False
            swfcbCriteres.Enabled = False
            '----------------------
            SaveFileDialog1.Filter = "Excel files (*.xls)|*.xls|Excel Files (*.xlsx)|*.xslx"
            SaveFileDialog1.InitialDirectory = edmVault.RootFolderPath
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                swfpbProgressBar.Minimum = 0
                swfpbProgressBar.Maximum = TreeListView1.mcListTreeView.Items.Count
                swfpbProgressBar.Value = 0
                swfpbProgressBar.Visible = True

                Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg023")
                Label1.Visible = True
                swfpbProgressBar.Refresh()

                Dim xlexcel As Excel.Application
                Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet

                Dim iBeginLine As Integer = 2

                xlexcel = New Excel.Application()

                oCult = System.Threading.Thread.CurrentThread.CurrentCulture
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                xlexcel.Workbooks.Add()
                Dim xlWorkBook As Excel.Workbook
                xlWorkBook = xlexcel.ActiveWorkbook
                ' Three sheets are added to those the new workbook starts with, to receive the
                ' groups after the first.
                For i As Integer = 0 To 2
                    xlWorkBook.Sheets.Add()
                Next
                xlWorkSheet = xlWorkBook.ActiveSheet


                Dim iCol As Integer = 1
                Dim CurrentGroup As String = ""

                lstColumns = New List(Of String)
                For iCount As Integer = 0 To (TreeListView1.mcListTreeView.Columns.Count - 1)
                    lstColumns.Add(TreeListView1.mcListTreeView.Columns.Item(iCount).Text)
                Next
                '---------------------------------------------------------------
                iCol = 1
                For Each scol In lstColumns
                    CType(xlWorkSheet.Cells(1, iCol), Excel.Range).NumberFormat = "@"
                    xlWorkSheet.Cells(1, iCol) = scol
                    CType(xlWorkSheet.Cells(1, iCol), Excel.Range).Font.Bold = True
                    iCol = iCol + 1
                Next
                '---------------------------------------------------------------
                Dim iNbrRow As Integer = 0
                Dim listCollapseExcel As New List(Of CollapseExcel)
                Dim lstExcelRow As New List(Of String)
                For Each lvxItem As ListViewItem In TreeListView1.mcListTreeView.Items

                    System.Windows.Forms.Application.DoEvents()
                    If lvxItem.Index + 1 <= swfpbProgressBar.Maximum Then
                        swfpbProgressBar.Value = lvxItem.Index + 1
                    Else
                        swfpbProgressBar.Value = swfpbProgressBar.Maximum
                    End If
                    swfpbProgressBar.Refresh()

                    Dim oCollap As New CollapseExcel
                    oCollap.IntIndent = lvxItem.IndentCount
                    oCollap.intLigne = iBeginLine
                    oCollap.Entype = lvxItem.ImageIndex
                    listCollapseExcel.Add(oCollap)
                    If iNbrRow = 0 Then
                        ' Sheet names are cut to 31 characters, the longest name an Excel
                        ' worksheet accepts.
                        xlWorkSheet.Name = Strings.Left(lvxItem.Group.ToString, 31)
                        ' The buffer starts with the group label, so the label lands in row 2 and
                        ' the group's rows follow from row 3.
                        lstExcelRow.Add(lvxItem.Group.ToString)
                        CurrentGroup = lvxItem.Group.ToString
                        iBeginLine = iBeginLine + 1
                    End If
                    If iNbrRow > 0 Then
                        If lvxItem.Group.ToString <> CurrentGroup Then
                            '''''''''''
                            'insert old
                            Dim tabrow(lstExcelRow.Count - 1, TreeListView1.mcListTreeView.Columns.Count) As String
                            Dim indLine As Integer = 0
                            For Each slstRow In lstExcelRow
                                ' A row with more fields than the array is wide throws inside this
                                ' Try; the empty Catch keeps the fields already copied and drops
                                ' the rest.
                                Try
                                    Dim oRow As String() = slstRow.Split("§")

                                    For i As Integer = 0 To oRow.Count - 1
                                        tabrow(indLine, i) = oRow(i)
                                    Next
                                Catch ex As Exception

                                End Try

                                indLine += 1
                            Next

                            ' A single range assignment writes the whole group at once, instead of
                            ' one interop call per cell.
                            xlWorkSheet.Range(xlWorkSheet.Cells(2, 1), xlWorkSheet.Cells(lstExcelRow.Count + 1, TreeListView1.mcListTreeView.Columns.Count)).Value = tabrow
                            xlWorkSheet.Cells.EntireColumn.AutoFit()
                            CreateCollapse(xlWorkSheet, listCollapseExcel)
                            listCollapseExcel.Clear()
                            '''''''''''
                            'Store in excel
                            xlWorkBook.Worksheets(xlWorkBook.ActiveSheet.Index + 1).Select()
                            xlWorkSheet = xlWorkBook.ActiveSheet
                            Dim icolHeader As Integer = 1

                            For Each scol In lstColumns
                                CType(xlWorkSheet.Cells(1, icolHeader), Excel.Range).NumberFormat = "@"
                                xlWorkSheet.Cells(1, icolHeader) = scol
                                CType(xlWorkSheet.Cells(1, icolHeader), Excel.Range).Font.Bold = True
                                icolHeader = icolHeader + 1
                            Next
                            lstExcelRow.Clear()
                            lstExcelRow.Add(lvxItem.Group.ToString)
                            CurrentGroup = lvxItem.Group.ToString
                            ' Row 3, because row 2 of the new sheet receives the group label that
                            ' starts the buffer.
                            iBeginLine = 3

                            xlWorkSheet.Name = Strings.Left(lvxItem.Group.ToString, 31)
                        End If
                    End If
                    Dim sRow As String = ""
                    For i As Integer = 0 To lvxItem.SubItems.Count - 1
                        If lvxItem.IndentCount = 0 Then
                            sRow = sRow & lvxItem.SubItems.Item(i).Text & "§"
                        Else
                            If iCol = 1 Then
                                sRow = sRow & "     " & lvxItem.SubItems.Item(i).Text & "§"
                            Else
                                sRow = sRow & lvxItem.SubItems.Item(i).Text & "§"
                            End If
                        End If
                        iCol = iCol + 1
                    Next
                    lstExcelRow.Add(sRow)
                    ' The last row of the list flushes the buffer of the final group, since no
                    ' group change will follow it.
                    If lvxItem.Index = TreeListView1.mcListTreeView.Items.Count - 1 Then
                        '''''''''''
                        'insert old
                        Dim tabrow(lstExcelRow.Count - 1, TreeListView1.mcListTreeView.Columns.Count) As String
                        Dim indLine As Integer = 0
                        For Each slstRow In lstExcelRow
                            Try
                                Dim oRow As String() = slstRow.Split("§")

                                For i As Integer = 0 To oRow.Count - 1
                                    tabrow(indLine, i) = oRow(i)
                                Next
                            Catch ex As Exception

                            End Try

                            indLine += 1
                        Next

                        xlWorkSheet.Range(xlWorkSheet.Cells(2, 1), xlWorkSheet.Cells(lstExcelRow.Count + 1, TreeListView1.mcListTreeView.Columns.Count)).Value = tabrow
                        xlWorkSheet.Cells.EntireColumn.AutoFit()
                        CreateCollapse(xlWorkSheet, listCollapseExcel)
                        listCollapseExcel.Clear()
                    End If

                    iBeginLine = iBeginLine + 1
                    iCol = 1
                    iNbrRow = iNbrRow + 1
                Next
                ' The first sheet is selected before saving, so the workbook opens on the first
                ' group.
                xlWorkBook.Worksheets(1).Select()
                xlWorkBook.SaveAs(SaveFileDialog1.FileName)
                xlexcel.Workbooks.Close()
                xlexcel.Quit()

                System.Threading.Thread.CurrentThread.CurrentCulture = oCult

                releaseObject(xlWorkSheet)
                releaseObject(xlWorkBook)
                releaseObject(xlexcel)
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg027"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Label1.Visible = False
                swfpbProgressBar.Visible = False
                TreeListView1.Enabled = True
                swfcbCriteres.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("Error in ExportToExcel")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' The export used by the Excel button. Each group goes to its own sheet named by
    ''' ConvertSmallNameGroup. Every row is buffered as "§"-joined fields plus two extra level and
    ''' parent columns, then written with one range assignment per group. Sheets are autofitted and
    ''' outlined, and the chosen folder is saved for the next export.
    ''' </summary>
    Private Sub ExportExcelRangeByPageGarnora(ByVal blWithoutTab As Boolean)
        Try
            System.Windows.Forms.Application.DoEvents()

            Dim iNbrSheets As Integer
            Dim oCult As System.Globalization.CultureInfo = Nothing

            Dim lstColumns As List(Of String)


            TreeListView1.Enabled = False
            swfcbCriteres.Enabled = False
            '----------------------
            SaveFileDialog1.Filter = "Excel files (*.xls)|*.xls|Excel Files (*.xlsx)|*.xlsx"
            SaveFileDialog1.InitialDirectory = myPDMStandard.mcmyCAD.GetXMLSetting("PDMCheck", "ExcelPath", edmVault.RootFolderPath, "", "PDMCheck", "")
            If SaveFileDialog1.FilterIndex = 1 Then
                SaveFileDialog1.FileName = ".xls"
            Else
                SaveFileDialog1.FileName = ".xlsx"
            End If

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                If IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName) = "" Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg048"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TreeListView1.Enabled = True
                    swfcbCriteres.Enabled = True
                    Exit Sub
                End If

                swfpbProgressBar.Minimum = 0
                swfpbProgressBar.Maximum = TreeListView1.mcListTreeView.Items.Count
                swfpbProgressBar.Value = 0
                swfpbProgressBar.Visible = True

                Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg023")
                Label1.Visible = True
                swfpbProgressBar.Refresh()


                Dim xlexcel As Excel.Application = Nothing
                ' If Excel cannot be started, the msg023 text is shown, the error is logged and
                ' the export stops.
                Try
                    xlexcel = New Excel.Application()
                Catch ex As Exception
                    MsgBox(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg023"))
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg023"))
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                    Exit Sub
                End Try


                oCult = System.Threading.Thread.CurrentThread.CurrentCulture
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                If xlexcel Is Nothing Then
                    MsgBox(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg023"))
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg023"))
                    Exit Sub
                End If
                xlexcel.Workbooks.Add()
                Dim xlWorkBook As Excel.Workbook
                xlWorkBook = xlexcel.ActiveWorkbook

                iNbrSheets = xlWorkBook.Sheets.Count

                ' Pads the workbook to seven sheets. A new workbook with 1 sheet gets 6 more, one
                ' with 3 gets 4, and one that already has 7 or more gets none.
                For i As Integer = 1 To (7 - iNbrSheets)
                    xlWorkBook.Sheets.Add()
                Next
                ' Writing starts on the first sheet, and each group change moves one sheet to the
                ' right.
                xlWorkBook.Worksheets(1).Select()

                Dim xlWorkSheet As Excel.Worksheet
                xlWorkSheet = xlWorkBook.ActiveSheet

                Dim iLine As Integer = 2
                Dim iCol As Integer = 1


                lstColumns = New List(Of String)
                For iCount As Integer = 0 To (TreeListView1.mcListTreeView.Columns.Count - 1)
                    lstColumns.Add(TreeListView1.mcListTreeView.Columns.Item(iCount).Text)
                Next

                ' Two extra headers for the level marker and the parent name, matching the two
                ' extra fields every buffered row receives.
                lstColumns.Add("Niveau")
                lstColumns.Add("Nom du parent")
                '---------------------------------------------------------------
                iCol = 1
                For Each scol In lstColumns
                    CType(xlWorkSheet.Cells(1, iCol), Excel.Range).NumberFormat = "@"
                    xlWorkSheet.Cells(1, iCol) = scol
                    CType(xlWorkSheet.Cells(1, iCol), Excel.Range).Font.Bold = True
                    iCol = iCol + 1
                Next
                '---------------------------------------------------------------
                Dim iNbrRow As Integer = 0
                Dim strNomAssemblage As String = ""
                Dim strGroupInit As String = ""
                Dim listCollapseExcel As New List(Of CollapseExcel)
                Dim lstExcelBadStatus As New List(Of String)
                For Each lvxItem As ListViewItem In TreeListView1.mcListTreeView.Items
                    System.Windows.Forms.Application.DoEvents()
                    If lvxItem.Index + 1 <= swfpbProgressBar.Maximum Then
                        swfpbProgressBar.Value = lvxItem.Index + 1
                    Else
                        swfpbProgressBar.Value = swfpbProgressBar.Maximum
                    End If
                    swfpbProgressBar.Refresh()

                    Dim oCollap As New CollapseExcel
                    oCollap.IntIndent = lvxItem.IndentCount
                    oCollap.intLigne = iLine
                    oCollap.Entype = lvxItem.ImageIndex
                    listCollapseExcel.Add(oCollap)
                    ' The group label itself is not written to the sheet here; it only names the
                    ' sheet through its short form.
                    If iNbrRow = 0 Then
                        xlWorkSheet.Name = ConvertSmallNameGroup(lvxItem.Group.ToString)
                        strGroupInit = lvxItem.Group.ToString
                    End If
                    If iNbrRow > 0 Then
                        If lvxItem.Group.ToString <> strGroupInit Then
                            '''''''''''
                            'insert old
                            Dim tabrow(lstExcelBadStatus.Count - 1, TreeListView1.mcListTreeView.Columns.Count + 2) As String
                            Dim indLine As Integer = 0
                            For Each slstRow In lstExcelBadStatus
                                ' A row with more fields than the array is wide throws here; the
                                ' empty Catch keeps the fields already copied.
                                Try
                                    Dim sOneRow As String() = slstRow.Split("§")

                                    For i As Integer = 0 To sOneRow.Count - 1
                                        tabrow(indLine, i) = sOneRow(i)
                                    Next
                                Catch ex As Exception

                                End Try

                                indLine += 1
                            Next

                            ' A single range assignment writes the whole group starting at row 2,
                            ' under the header row.
                            xlWorkSheet.Range(xlWorkSheet.Cells(2, 1), xlWorkSheet.Cells(lstExcelBadStatus.Count + 1, TreeListView1.mcListTreeView.Columns.Count + 2)).Value = tabrow
                            xlWorkSheet.Cells.EntireColumn.AutoFit()
                            CreateCollapse(xlWorkSheet, listCollapseExcel)
                            listCollapseExcel.Clear()
                            '''''''''''
                            'Store in excel
                            xlWorkBook.Worksheets(xlWorkBook.ActiveSheet.Index + 1).Select()
                            xlWorkSheet = xlWorkBook.ActiveSheet
                            Dim icolHeader As Integer = 1

                            For Each scol In lstColumns
                                CType(xlWorkSheet.Cells(1, icolHeader), Excel.Range).NumberFormat = "@"
                                xlWorkSheet.Cells(1, icolHeader) = scol
                                CType(xlWorkSheet.Cells(1, icolHeader), Excel.Range).Font.Bold = True
                                icolHeader = icolHeader + 1
                            Next
                            lstExcelBadStatus.Clear()
                            strGroupInit = lvxItem.Group.ToString
                            iLine = 2

                            xlWorkSheet.Name = ConvertSmallNameGroup(lvxItem.Group.ToString)
                        End If
                    End If
                    Dim sRow As String = ""
                    For i As Integer = 0 To lvxItem.SubItems.Count - 1
                        If lvxItem.IndentCount = 0 Then
                            sRow = sRow & lvxItem.SubItems.Item(i).Text & "§"
                        Else
                            ' blWithoutTab False adds five spaces before the first column of
                            ' indented rows; True writes child names unchanged.
                            If iCol = 1 And Not blWithoutTab Then
                                sRow = sRow & "     " & lvxItem.SubItems.Item(i).Text & "§"
                            Else
                                sRow = sRow & lvxItem.SubItems.Item(i).Text & "§"
                            End If
                        End If
                        iCol = iCol + 1
                    Next

                    ' For the "1-", "2-" and "6-" groups, a parent row with fields A, B becomes
                    ' "A§B§Parent§§", giving A, B, Parent and two empty cells. Its children become
                    ' "A§B§Enfant§" followed by the parent's name, giving A, B, Enfant and the
                    ' name. Other groups get one more empty field.
                    If strGroupInit.Contains("1-") Or strGroupInit.Contains("2-") Or strGroupInit.Contains("6-") Then
                        If lvxItem.IndentCount = 0 Then
                            sRow = sRow & "Parent§§"
                            strNomAssemblage = lvxItem.SubItems.Item(0).Text
                        End If
                        If lvxItem.IndentCount = 1 Then
                            sRow = sRow & "Enfant§" & strNomAssemblage
                        End If
                    Else
                        sRow = sRow & "§"
                    End If

                    lstExcelBadStatus.Add(sRow)
                    ' The last row of the list flushes the final group's buffer, which no group
                    ' change would otherwise write.
                    If lvxItem.Index = TreeListView1.mcListTreeView.Items.Count - 1 Then
                        '''''''''''
                        'insert old
                        Dim tabrow(lstExcelBadStatus.Count - 1, TreeListView1.mcListTreeView.Columns.Count + 2) As String
                        Dim indLine As Integer = 0
                        For Each slstRow In lstExcelBadStatus
                            Try
                                Dim orow As String() = slstRow.Split("§")

                                For i As Integer = 0 To orow.Count - 1
                                    tabrow(indLine, i) = orow(i)
                                Next
                            Catch ex As Exception

                            End Try

                            indLine += 1
                        Next

                        xlWorkSheet.Range(xlWorkSheet.Cells(2, 1), xlWorkSheet.Cells(lstExcelBadStatus.Count + 1, TreeListView1.mcListTreeView.Columns.Count + 2)).Value = tabrow
                        xlWorkSheet.Cells.EntireColumn.AutoFit()
                        CreateCollapse(xlWorkSheet, listCollapseExcel)
                        listCollapseExcel.Clear()
                    End If

                    iLine = iLine + 1
                    iCol = 1
                    iNbrRow = iNbrRow + 1
                Next
                xlWorkBook.Worksheets(1).Select()
                xlWorkBook.SaveAs(SaveFileDialog1.FileName)

                xlexcel.Workbooks.Close()
                xlexcel.Quit()
                ' After Quit, KillProcess is called for the Excel entry; the Catch path makes the
                ' same call.
                myPDMStandard.mcStandard.KillProcess(clStandard.e_Process.Excel, True, False, 0)
                ' Stores the folder of the saved workbook as the starting folder for the next
                ' Excel export.
                myPDMStandard.mcmyCAD.SaveXMLSetting("PDMCheck", "ExcelPath", SaveFileDialog1.FileName.Replace(IO.Path.GetFileName(SaveFileDialog1.FileName), ""), "", "PDMCheck", "", "")

                System.Threading.Thread.CurrentThread.CurrentCulture = oCult

                releaseObject(xlWorkSheet)
                releaseObject(xlWorkBook)
                releaseObject(xlexcel)
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg027"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Label1.Visible = False
                swfpbProgressBar.Visible = False
            End If
            TreeListView1.Enabled = True
            swfcbCriteres.Enabled = True
        Catch ex As Exception
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("Error in ExportToExcel")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            myPDMStandard.mcStandard.KillProcess(clStandard.e_Process.Excel, True, False, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Buffers every row of the list, group labels included, into a single "§"-joined list, writes
    ''' it to the first sheet in one range assignment, builds the outline, and then bolds the group
    ''' label rows.
    ''' </summary>
    Private Sub ExportToExcelRange()
        Try
            System.Windows.Forms.Application.DoEvents()
            Dim oCult As System.Globalization.CultureInfo = Nothing

            Dim lstColumns As List(Of String)

            Dim intIndent As Integer


            TreeListView1.Enabled = False
            swfcbCriteres.Enabled = False
            '----------------------
            SaveFileDialog1.Filter = "Excel files (*.xls)|*.xls|Excel Files (*.xlsx)|*.xslx"
            SaveFileDialog1.InitialDirectory = edmVault.RootFolderPath
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                swfpbProgressBar.Minimum = 0
                swfpbProgressBar.Maximum = TreeListView1.mcListTreeView.Items.Count
                swfpbProgressBar.Value = 0
                swfpbProgressBar.Visible = True

                Label1.Text = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg023")
                Label1.Visible = True
                swfpbProgressBar.Refresh()

                Dim xlexcel As Excel.Application
                Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet

                Dim iBeginLine As Integer = 2

                xlexcel = New Excel.Application()

                oCult = System.Threading.Thread.CurrentThread.CurrentCulture
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                xlexcel.Workbooks.Add()
                Dim xlWorkBook As Excel.Workbook
                xlWorkBook = xlexcel.ActiveWorkbook
                xlWorkSheet = xlWorkBook.ActiveSheet

                Dim iCol As Integer = 1
                Dim CurrentGroup As String = ""

                lstColumns = New List(Of String)
                For iCount As Integer = 0 To (TreeListView1.mcListTreeView.Columns.Count - 1)
                    lstColumns.Add(TreeListView1.mcListTreeView.Columns.Item(iCount).Text)
                Next
                '---------------------------------------------------------------
                iCol = 1
                For Each scol In lstColumns
                    CType(xlWorkSheet.Cells(1, iCol), Excel.Range).NumberFormat = "@"
                    xlWorkSheet.Cells(1, iCol) = scol
                    CType(xlWorkSheet.Cells(1, iCol), Excel.Range).Font.Bold = True
                    iCol = iCol + 1
                Next
                '---------------------------------------------------------------
                Dim iNbrRow As Integer = 0
                Dim listCollapseExcel As New List(Of CollapseExcel)
                Dim lstExcelRow As New List(Of String)
                For Each lvxItem As ListViewItem In TreeListView1.mcListTreeView.Items
                    System.Windows.Forms.Application.DoEvents()
                    If lvxItem.Index + 1 <= swfpbProgressBar.Maximum Then
                        swfpbProgressBar.Value = lvxItem.Index + 1
                    Else
                        swfpbProgressBar.Value = swfpbProgressBar.Maximum
                    End If
                    swfpbProgressBar.Refresh()

                    intIndent = lvxItem.IndentCount

                    Dim oCollap As New CollapseExcel
                    oCollap.IntIndent = intIndent
                    oCollap.intLigne = iBeginLine
                    oCollap.Entype = lvxItem.ImageIndex
                    listCollapseExcel.Add(oCollap)

                    If iNbrRow = 0 Then


                        ' Group labels are buffered as rows of their own, between the rows of
                        ' consecutive groups.
                        lstExcelRow.Add(lvxItem.Group.ToString)
                        CurrentGroup = lvxItem.Group.ToString
                        iBeginLine = iBeginLine + 1
                    End If
                    If iNbrRow > 0 Then
                        If lvxItem.Group.ToString <> CurrentGroup Then

                            lstExcelRow.Add(lvxItem.Group.ToString)
                            CurrentGroup = lvxItem.Group.ToString
                            iBeginLine = iBeginLine + 1
                        End If
                    End If

                    Dim sRow As String = ""
                    For i As Integer = 0 To lvxItem.SubItems.Count - 1
                        If lvxItem.IndentCount = 0 Then
                            sRow = sRow & lvxItem.SubItems.Item(i).Text & "§"

                        Else
                            If iCol = 1 Then
                                sRow = sRow & "     " & lvxItem.SubItems.Item(i).Text & "§"
                            Else
                                sRow = sRow & lvxItem.SubItems.Item(i).Text & "§"

                            End If

                        End If
                        iCol = iCol + 1
                    Next
                    lstExcelRow.Add(sRow)

                    iBeginLine = iBeginLine + 1
                    iCol = 1
                    iNbrRow = iNbrRow + 1
                Next

                ' The array has one line per buffered string, labels included, and one column more
                ' than the list; only the list's column count is written.
                Dim tabrow(lstExcelRow.Count - 1, TreeListView1.mcListTreeView.Columns.Count) As String
                Dim indLine As Integer = 0
                For Each sRow In lstExcelRow
                    Try
                        Dim oRow As String() = sRow.Split("§")

                        For i As Integer = 0 To oRow.Count - 1
                            tabrow(indLine, i) = oRow(i)
                        Next
                    Catch ex As Exception

                    End Try

                    indLine += 1
                Next

                ' A single range assignment from row 2 writes the labels and the data together.
                xlWorkSheet.Range(xlWorkSheet.Cells(2, 1), xlWorkSheet.Cells(lstExcelRow.Count + 1, TreeListView1.mcListTreeView.Columns.Count)).Value = tabrow
                CreateCollapse(xlWorkSheet, listCollapseExcel)
                xlWorkSheet.Cells.EntireColumn.AutoFit()
                ' A row with nothing in column 2 is taken to be a group label row and gets a bold
                ' first cell; label rows carry only one field.
                For i As Integer = 2 To lstExcelRow.Count
                    System.Windows.Forms.Application.DoEvents()
                    If xlWorkSheet.Cells(i, 2).value Is Nothing Then
                        xlWorkSheet.Cells(i, 1).font.bold = True
                    End If
                Next


                xlWorkBook.SaveAs(SaveFileDialog1.FileName)
                xlexcel.Workbooks.Close()
                xlexcel.Quit()

                System.Threading.Thread.CurrentThread.CurrentCulture = oCult

                releaseObject(xlWorkSheet)
                releaseObject(xlWorkBook)
                releaseObject(xlexcel)
                Label1.Visible = False
                swfpbProgressBar.Visible = False
                TreeListView1.Enabled = True
                swfcbCriteres.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("Error in ExportToExcel")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Releases the interop reference held for a worksheet, workbook or application, so that Excel
    ''' can end. Errors from the release are swallowed.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try

            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Builds the Excel outline from the row records. It finds the deepest indent, groups level by
    ''' level from that depth down to 1, and places each summary row above its group. Errors are
    ''' logged and the workbook is still saved by the caller.
    ''' </summary>
    Private Sub CreateCollapse(ByVal exWorkSheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal oCollapse As List(Of CollapseExcel))
        Try
            Dim iMaxLevel As Integer = 0


            For Each oCollap As CollapseExcel In oCollapse
                If iMaxLevel < oCollap.IntIndent Then
                    iMaxLevel = oCollap.IntIndent
                End If
            Next

            ' Going from the deepest level upward makes each deeper group sit inside the group of
            ' the level above it.
            For i As Integer = iMaxLevel To 1 Step -1
                CollapseByLevel(exWorkSheet, oCollapse, i)
            Next
            ' xlSummaryAbove puts the expand and collapse control on the parent row above each
            ' group instead of below it.
            exWorkSheet.Outline.SummaryRow = Microsoft.Office.Interop.Excel.XlSummaryRow.xlSummaryAbove

        Catch ex As Exception

            myPDMStandard.myCAD_WriteInLog("Error in CreateCollapse")

            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Groups every contiguous run of rows whose indent is at least intLevel and which starts with
    ''' a row at exactly intLevel. The run ends at the row before the next shallower record. For
    ''' example, indents 0,1,1,0,1 on rows 2 to 6 at level 1 give Rows("3:4") and then Rows("6:6").
    ''' </summary>
    Public Sub CollapseByLevel(exWorkSheet As Microsoft.Office.Interop.Excel.Worksheet, oCollapse As List(Of CollapseExcel), intLevel As Integer)

        Dim intBeginLIgne As Integer = -1
        Dim intendLIgne As Integer
        Try

            For Each oCollap As CollapseExcel In oCollapse
                If oCollap.IntIndent = intLevel Then

                    If intBeginLIgne = -1 Then
                        intBeginLIgne = oCollap.intLigne
                    End If
                End If
                ' A record shallower than the level closes the open run just above its own row.
                ' Deeper records leave the run open, so they end up inside it.
                If intBeginLIgne <> -1 Then
                    If oCollap.IntIndent < intLevel Then

                        CType(exWorkSheet.Rows(intBeginLIgne & ":" & (oCollap.intLigne - 1)), Microsoft.Office.Interop.Excel.Range).Group()
                        intBeginLIgne = -1
                    End If
                End If
                ' Remembers the last row seen, so a run still open at the end of the list can be
                ' closed there.
                intendLIgne = oCollap.intLigne
            Next

            ' A run reaching the end of the list is grouped through the last recorded row.
            If intBeginLIgne <> -1 Then
                CType(exWorkSheet.Rows(intBeginLIgne & ":" & (intendLIgne)), Microsoft.Office.Interop.Excel.Range).Group()
            End If
        Catch ex As Exception

            myPDMStandard.myCAD_WriteInLog("Error in CollapseByLevel")

            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Draws a table frame on a cell range. The outer edges end up medium and the inner lines thin,
    ''' and the diagonals are cleared. Then each column of the range is autofitted, together with
    ''' the rows.
    ''' </summary>
    Public Sub TableXLS(ByRef exSheet As Microsoft.Office.Interop.Excel.Worksheet, lgStartLigne As Integer,
                        lgStartColunm As Integer, lgEndLigne As Integer, lgEndColunm As Integer)
        Try
            Dim xlRange As Microsoft.Office.Interop.Excel.Range
            xlRange = exSheet.Range(exSheet.Cells(lgStartLigne, lgStartColunm), exSheet.Cells(lgEndLigne, lgEndColunm))
            ' First pass: thin lines on every edge and inner line, with no diagonals.
            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown)
                .LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp)
                .LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            ' Second pass: the diagonals are cleared again and the four outer edges are redrawn
            ' medium, while the inner lines stay thin.
            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown)
                .LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp)
                .LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            With xlRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            ' Each column from the first to the last is autofitted; EntireRow taken from a whole
            ' column reaches every row, so the row heights are refitted on each pass too.
            For i As Integer = lgStartColunm To lgEndColunm

                Dim xlColume As Microsoft.Office.Interop.Excel.Range
                xlColume = CType(exSheet.Columns(i), Microsoft.Office.Interop.Excel.Range)
                xlColume.EntireColumn.AutoFit()
                xlColume.EntireRow.AutoFit()

            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans TableXLS")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub


    ''' <summary>
    ''' Updates only the toolbar buttons after a click in the list; the context menu entries are set
    ''' separately when the menu opens. A single row is resolved against the vault; several rows
    ''' enable check-out and check-in without a lookup.
    ''' </summary>
    Private Sub TreeListView1_mcListView_Click(sender As Object, e As EventArgs) Handles TreeListView1.mcListView_Click
        Dim edmfold As IEdmFolder5 = Nothing
        Dim edmFile2 As IEdmFile5

        Try

            If TreeListView1.mcListTreeView.SelectedItems.Count = 0 Then
                swftsbGoTo.Enabled = False
                swftsbOpen.Enabled = False
                swftsbCheckin.Enabled = False
                swftsbCheckout.Enabled = False
                Exit Sub
            End If

            If TreeListView1.mcListTreeView.SelectedItems.Count > 1 Then
                swftsbGoTo.Enabled = False
                swftsbCheckin.Enabled = True
                swftsbCheckout.Enabled = True
            Else
                ' edmfold receives the containing folder, which the rights check below asks.
                edmFile2 = edmVault.GetFileFromPath(TreeListView1.mcListTreeView.SelectedItems(0).Tag, edmfold)
                If edmFile2 Is Nothing Then
                    swftsbGoTo.Enabled = False
                    swftsbOpen.Enabled = False
                    swftsbCheckin.Enabled = False
                    swftsbCheckout.Enabled = False
                    Exit Sub
                Else
                    swftsbGoTo.Enabled = True
                    swftsbOpen.Enabled = True

                    ' Same rule as the context menu. An unlocked file allows check-out only when
                    ' HasRightsEx(2, 0) returns True on its folder, and a locked file allows
                    ' check-in only.
                    If Not edmFile2.IsLocked Then
                        If edmfold.HasRightsEx(2, 0) Then
                            swftsbCheckout.Enabled = True
                            swftsbCheckin.Enabled = False
                        Else
                            swftsbCheckout.Enabled = False
                            swftsbCheckin.Enabled = False
                        End If

                    Else
                        swftsbCheckout.Enabled = False
                        swftsbCheckin.Enabled = True
                    End If

                    ContextMenuStrip1.Refresh()
                End If
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans TreeListView1_mcListView_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting the last entry, always the msg014 label, raises SelectedIndexChanged, which
    ''' performs the first fill while iDisplay is still 0.
    ''' </summary>
    Private Sub swffResults_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        swfcbCriteres.SelectedIndex = swfcbCriteres.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Menu entry for adding the selected files to the rebuild list kept in the configuration.
    ''' </summary>
    Private Sub AjouterÀLaListePDMRebuildToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddPDMRebuildToolStripMenuItem.Click
        AddToPDMRebuild()
    End Sub
    ''' <summary>
    ''' Appends one entry to the configuration's rebuild list for each selected row that resolves to
    ''' a vault file. Each entry carries the file name, the file and folder IDs and the logged-in
    ''' user's name. Rows without an extension are skipped.
    ''' </summary>
    Private Sub AddToPDMRebuild()
        Dim lstSelectedFile As New List(Of String)
        Dim vUser As IEdmUser5

        ' The vault object also serves as the user manager; the logged-in user's name goes into
        ' every entry added below.
        vUser = CType(edmVault, IEdmUserMgr5).GetLoggedInUser

        Dim oListFile As List(Of myPDMtools.TaskConfigData.EPMRebuildFileList)

        oListFile = rcmConfigManagement.Configuration.PDMRebuild_ListFile
        Try

            lstSelectedFile = GetSelectedePdmFiles()

            If lstSelectedFile.Count <> 0 Then

                For i As Integer = 0 To lstSelectedFile.Count - 1
                    '----------------------
                    '---> Check if it's a file or a folder

                    If IO.Path.GetExtension(lstSelectedFile.Item(i)) <> "" Then
                        Dim edmfile As IEdmFile5
                        Dim edmfold As IEdmFolder5 = Nothing
                        edmfile = Nothing
                        edmfile = edmVault.GetFileFromPath(lstSelectedFile.Item(i), edmfold)
                        ' Unlike the other actions, a path that does not resolve is skipped
                        ' without any message.
                        If edmfile Is Nothing Then Continue For

                        ' The configuration may have no list yet; a new one is created here and
                        ' stored back after the loop.
                        If oListFile Is Nothing Then
                            oListFile = New List(Of myPDMtools.TaskConfigData.EPMRebuildFileList)
                        End If

                        ' Nothing checks the list for the file, so selecting the same file twice,
                        ' or in two calls, gives two entries. The last argument is always an empty
                        ' string.
                        oListFile.Add(New myPDMtools.TaskConfigData.EPMRebuildFileList(edmfile.Name, edmfile.ID, edmfold.ID, vUser.Name, ""))

                    End If
                Next
            End If

            ' The write-back is needed when the list was created above; it also runs when nothing
            ' was added. Only the in-memory configuration is changed here.
            rcmConfigManagement.Configuration.PDMRebuild_ListFile = oListFile

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans AddToPDMRebuild")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected files and folders from the vault after the msg046 confirmation, and
    ''' removes from the list each row whose deletion succeeded. A failed deletion shows the error,
    ''' is logged, and keeps its row.
    ''' </summary>
    Private Sub SupprimerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerToolStripMenuItem.Click

        If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg046"), "PDMCheck", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try


            Dim lstSelectedeLVitem As New List(Of ListViewItem)
            Dim edmfold As IEdmFolder5
            Dim bIn As Boolean
            Dim bError As Boolean = False

            lstSelectedeLVitem = GetSelectedeLVitemFiles(TreeListView1.mcListTreeView)
            If lstSelectedeLVitem.Count = 0 Then Exit Sub

            TreeListView1.mcListTreeView.BeginUpdate()

            For iCount As Integer = 0 To lstSelectedeLVitem.Count - 1
                edmfold = Nothing
                bIn = False
                bError = False
                Dim edmfile2 As IEdmFile5 = Nothing
                If IO.Path.GetExtension(lstSelectedeLVitem.Item(iCount).Tag) <> "" Then
                    ' Here bIn marks a file row, as opposed to a folder row, decided by whether
                    ' the Tag has an extension.
                    bIn = True
                    edmfile2 = edmVault.GetFileFromPath(lstSelectedeLVitem.Item(iCount).Tag, edmfold)
                    If edmfile2 Is Nothing Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024") & " -> " & lstSelectedeLVitem.Item(iCount).Tag)
                        Continue For
                    End If
                Else
                    edmfold = edmVault.GetFolderFromPath(lstSelectedeLVitem.Item(iCount).Tag)
                    If edmfold Is Nothing Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg047"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg047") & " -> " & lstSelectedeLVitem.Item(iCount).Tag)
                        Continue For
                    End If
                End If
                If bIn = False Then
                    Dim ofold As IEdmFolder5
                    ' A folder is deleted through its parent folder, by the folder's ID.
                    ofold = edmfold.ParentFolder
                    Try
                        ofold.DeleteFolder(Me.Handle.ToInt32, edmfold.ID, True)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        bError = True
                        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                    End Try
                Else
                    Try
                        ' A file is deleted through the folder GetFileFromPath returned, by the
                        ' file's ID.
                        edmfold.DeleteFile(Me.Handle.ToInt32, edmfile2.ID, True)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        bError = True
                        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                    End Try
                End If

                If bError = False Then
                    ' The row leaves the list only when no exception was raised, so the list keeps
                    ' showing whatever still exists in the vault.
                    lstSelectedeLVitem(iCount).Remove()
                End If
            Next

            TreeListView1.mcListTreeView.Refresh()
            TreeListView1.mcListTreeView.EndUpdate()
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("Erreur dans SupprimerToolStripMenu")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' One outline record per exported row: intLigne is the worksheet row, IntIndent is the row's
    ''' IndentCount, and Entype is a copy of the row's ImageIndex.
    ''' </summary>
    Public Structure CollapseExcel
        Dim intLigne As Integer
        Dim IntIndent As Integer
        Dim Entype As Integer
    End Structure

End Class

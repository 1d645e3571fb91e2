' A WinForms dialog that lists the files recorded in a named document-publication list held in a
' PDM vault. On load it translates the form and builds the list view columns from the task
' configuration. It then fills the combo box with the available list names and calls
' AddFileInListView, which rebuilds one row per stored file through AddFileInList and AddItem.
' Choosing another list in the combo reloads the view. Vault, myPDMstandard, r_rtcmTaskGeneral and
' _rdmDictionaryManagement must be set before the form loads, because the Load handler uses
' myPDMstandard and r_rtcmTaskGeneral outside any Try. The Delete key and menu remove selected
' entries from the stored list, and the copy commands put tab-separated text on the clipboard.
Imports System.Windows.Forms
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools

Public Class swfShowList
    ''' <summary>
    ''' ImageFile returns these members as integers that become each row's ImageIndex, so the member
    ''' order decides which image each file type shows.
    ''' </summary>
    Public Enum eIcons
        Part
        Assembly
        Drawing
        Office
        DWG
        DXF
        Other
    End Enum

    ''' <summary>
    ''' Name of the list that AddFileInListView loads; the combo handler rewrites it on every
    ''' selection change.
    ''' </summary>
    Private _ListName As String

    Public Property ListName() As String
        Get
            Return _ListName
        End Get
        Set(ByVal value As String)
            _ListName = value
        End Set
    End Property

    Private _Vault As EPDM.Interop.epdm.IEdmVault10

    Public Property Vault() As EPDM.Interop.epdm.IEdmVault10
        Get
            Return _Vault
        End Get
        Set(ByVal value As EPDM.Interop.epdm.IEdmVault10)
            _Vault = value
        End Set
    End Property

    Private _myPDMstandard As myPDMStandard2013.Standard

    Public Property myPDMstandard() As myPDMStandard2013.Standard
        Get
            Return _myPDMstandard
        End Get
        Set(ByVal value As myPDMStandard2013.Standard)
            _myPDMstandard = value
        End Set
    End Property

    Private __rdmDictionaryManagement As Talsaro.ePDMCore.Library.DictionaryManagement = Nothing

    Public Property _rdmDictionaryManagement() As Talsaro.ePDMCore.Library.DictionaryManagement
        Get
            Return __rdmDictionaryManagement
        End Get
        Set(value As Talsaro.ePDMCore.Library.DictionaryManagement)
            __rdmDictionaryManagement = value
        End Set
    End Property

    Private _r_rtcmTaskGeneral As myPDMtools_SaveLoadOptions(Of TaskConfigData)

    Public Property r_rtcmTaskGeneral() As myPDMtools_SaveLoadOptions(Of TaskConfigData)
        Get
            Return _r_rtcmTaskGeneral
        End Get
        Set(ByVal value As myPDMtools_SaveLoadOptions(Of TaskConfigData))
            _r_rtcmTaskGeneral = value
        End Set
    End Property

    ''' <summary>
    ''' When True, DeleteItems also requires the configuration's AllowDelete flag; when False,
    ''' deletion goes straight to the confirmation prompt.
    ''' </summary>
    Private _AllowDeletebyOption As Boolean

    Public Property AllowDeletebyOption() As Boolean
        Get
            Return _AllowDeletebyOption
        End Get
        Set(ByVal value As Boolean)
            _AllowDeletebyOption = value
        End Set
    End Property

    Private Sub swfbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub swfbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Columns are created once here, in configuration order, and AddFileInList relies on walking
    ''' that same order so each value lands under its header.
    ''' </summary>
    Private Sub swfVarExportSolidWorksASM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        myPDMstandard.mcmyCAD.TraductionsForm(Me, Me)

        For Each colum As ColunmInfo In r_rtcmTaskGeneral.Configuration.GetTaskList_CustomizeColunm()
            ' Columns without a tag use their Name directly; tagged columns use the translation of
            ' the tag as the header.
            If String.IsNullOrEmpty(colum.Tag) Then
                swflvList.Columns.Add(colum.Name, colum.Size)
            Else
                swflvList.Columns.Add(myPDMstandard.mcmyCAD.Traduction(colum.Tag), colum.Size)
            End If


        Next

        ' Any failure while reading the list names is swallowed, leaving the combo empty, and the
        ' view is still filled for the current ListName below.
        Try
            Dim oListLibrary As Dictionary(Of String, String) = myPDMstandard.mcPdm.GetAllListDocPublication(Me.Vault, _rdmDictionaryManagement)
            swfbList.Items.Clear()
            For Each list As KeyValuePair(Of String, String) In oListLibrary
                swfbList.Items.Add(list.Key)
            Next

            ' Changing the selection here raises swfbList_SelectedIndexChanged, which overwrites
            ' ListName and loads the view; the call after the Try loads it again, which is
            ' harmless because AddFileInListView clears first. With no list names, SelectedIndex =
            ' 0 throws and the empty Catch absorbs it.
            If String.IsNullOrEmpty(Me.ListName) Then
                swfbList.SelectedIndex = 0
            Else
                swfbList.Text = Me.ListName
            End If

        Catch ex As Exception

        End Try
        AddFileInListView()
    End Sub


    ''' <summary>
    ''' Clears the view, loads the stored list for ListName, and adds one row per file entry; errors
    ''' are logged and not rethrown, so the dialog stays open with whatever rows were added.
    ''' </summary>
    Public Sub AddFileInListView()
        Try
            swflvList.Items.Clear()

            Dim oListMgrDocPublication As ListDocPublication_SaveLoadOptions(Of TaskListDocPublication) = myPDMstandard.mcPdm.LoadListDocPublication(Vault, ListName, _rdmDictionaryManagement)

            ' A list with no file collection leaves the view empty.
            If oListMgrDocPublication.Configuration.DocPublication_ListFile Is Nothing Then Exit Sub

            ' The lambda's Boolean result is discarded; a failing entry is logged inside
            ' AddFileInList and the remaining entries are still added.
            oListMgrDocPublication.Configuration.DocPublication_ListFile.ForEach(Function(oFile) AddFileInList(oFile, swflvList))
        Catch ex As Exception
            myPDMstandard.myCAD_WriteInLog("Error in AddFileInListView")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one row for a stored entry. Each configured column adds exactly one cell, the first
    ''' creating the item and the rest becoming subitems. Returns False after logging if anything
    ''' throws, including the case of no columns, where oLViItem is still Nothing when Tag is set.
    ''' </summary>
    Private Function AddFileInList(ByVal PDMFIle As TaskListDocPublication.FileList, ByVal oListView As ListView) As Boolean
        Try
            Dim oFileDoc As EPDM.Interop.epdm.IEdmFile5 = Vault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, CInt(PDMFIle.EpdmFileID))
            Dim LocalFilePath As String = ""
            Dim oLViItem As ListViewItem = Nothing
            Dim FileChekout As Boolean = False

            ' FileChekout is True only when the file ID resolved to a vault object; its local path
            ' is taken relative to the stored parent folder.
            If Not oFileDoc Is Nothing Then
                LocalFilePath = oFileDoc.GetLocalPath(CInt(PDMFIle.ParentFolderID))
                FileChekout = True

            End If

            Dim oParentFolder As EPDM.Interop.epdm.IEdmFolder5 = Vault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, CInt(PDMFIle.ParentFolderID))
            ' The converter receives the file and folder, even when the file is Nothing, and is
            ' used below to expand placeholders in untagged columns.
            Dim FieldX As New Talsaro.ePDMCore.Library.FieldConverter2(oFileDoc, oParentFolder)

            For Each colum As ColunmInfo In r_rtcmTaskGeneral.Configuration.GetTaskList_CustomizeColunm()
                If Not String.IsNullOrEmpty(colum.Tag) Then
                    Select Case colum.Tag
                        Case "IDColunmName"
                            oLViItem = AddItem(PDMFIle.name, oListView, oLViItem)
                        Case "IDColunmPath"
                            oLViItem = AddItem(LocalFilePath, oListView, oLViItem)
                        Case "IDColunmUser"
                            oLViItem = AddItem(PDMFIle.UserToAdd, oListView, oLViItem)
                        Case "IDColunmAddDate"
                            oLViItem = AddItem(PDMFIle.DateToAdd, oListView, oLViItem)
                        Case "IDColunmAddVersion"
                            ' A version of -1 is shown as a dash instead of the number.
                            If PDMFIle.version <> -1I Then
                                oLViItem = AddItem(PDMFIle.version, oListView, oLViItem)
                            Else
                                oLViItem = AddItem("-", oListView, oLViItem)
                            End If
                    End Select
                Else
                    ' Untagged columns hold a template in which each |text| segment, a pipe, any
                    ' non-pipe characters and a pipe, is replaced by the converter's result. For
                    ' "Ref |Number| rev |Revision|" the evaluator is called twice, and "Ref " and
                    ' " rev " are kept as written.
                    oLViItem = AddItem(System.Text.RegularExpressions.Regex.Replace(colum.Value, "[|]{1}([^|]*)[|]{1}", AddressOf FieldX.matchEvaluatorFunction), oListView, oLViItem)
                End If
            Next

            ' The stored entry travels with the row so DeleteItems can recover exactly which
            ' entries to remove.
            oLViItem.Tag = PDMFIle

            oLViItem.Checked = False

            oLViItem.ImageIndex = ImageFile(PDMFIle.name)
            ' Entries whose file ID no longer resolves in the vault are drawn in italics.
            If Not FileChekout Then
                Dim oldStyle As Drawing.Font = oLViItem.Font
                Dim newStyle As New Drawing.Font(oldStyle.Name, oldStyle.Size, Drawing.FontStyle.Italic)
                oLViItem.Font = newStyle
            End If

            Return True
        Catch ex As Exception
            myPDMstandard.myCAD_WriteInLog("Error in AddFileInList")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The first call creates the row with value as its main text; later calls append subitems, so
    ''' the order of calls is the column order.
    ''' </summary>
    Private Shared Function AddItem(ByVal value As String, oViewPDM As System.Windows.Forms.ListView, lsvItem As ListViewItem) As ListViewItem
        If lsvItem Is Nothing Then
            lsvItem = oViewPDM.Items.Add(value)
        Else
            lsvItem.SubItems.Add(value)
        End If
        Return lsvItem
    End Function

    ''' <summary>
    ''' The extension is lowercased first, so "Bracket.SLDPRT" gives ".sldprt" and returns Part; a
    ''' name with no extension gives an empty string and falls to Other.
    ''' </summary>
    Function ImageFile(ByVal stpath As String) As Integer
        Dim ext As String = LCase(System.IO.Path.GetExtension(stpath))

        Select Case ext
            Case ".sldprt", ".prtdot", ".prt" 'pièce
                Return eIcons.Part
            Case ".sldasm", ".asmdot" 'ASM
                Return eIcons.Assembly
            Case ".slddrw", ".drwdot" 'DRW
                Return eIcons.Drawing
            Case ".pps", ".ppt", ".pptx", ".potx", ".pot", ".ppsx" 'power point
                Return eIcons.Office
            Case ".doc", ".rtf", ".docx", ".dotx", ".dot", ".wps" 'word
                Return eIcons.Office
            Case ".xls", ".xlsx", ".xltx", ".xlt", ".xltm", ".xlc", ".xlam" 'Excel
                Return eIcons.Office

            Case ".dwg"
                Return eIcons.DWG
            Case ".dxf"
                Return eIcons.DXF
            Case Else
                Return eIcons.Other
        End Select

    End Function

    Private Sub swflvList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvList.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Delete removes the selected rows, Ctrl+A selects every row, and Ctrl+C copies the header and
    ''' the selected rows as tab-separated text.
    ''' </summary>
    Private Sub swflvList_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvList.KeyDown
        If e.KeyCode = Keys.Delete Then
            If swflvList.SelectedItems.Count <> 0 Then
                Me.DeleteItems()
            End If
        ElseIf e.KeyCode = Keys.A AndAlso e.Control Then

            For Each ItemSelect As ListViewItem In swflvList.Items
                ItemSelect.Selected = True
            Next
        ElseIf e.KeyCode = Keys.C AndAlso (e.Control) Then
            ' Columns of width 0 are left out. For columns Name (100), Path (0) and User (80), the
            ' header becomes "Name", then a tab since index 0 is not last, Path is skipped, then
            ' "User" with no tab because index 2 is last.
            Dim sCopy As String = ""
            For i = 0 To swflvList.Columns.Count - 1
                If swflvList.Columns(i).Width <> 0 Then
                    sCopy = sCopy & swflvList.Columns(i).Text
                    If i <> swflvList.Columns.Count - 1 Then
                        sCopy = sCopy & vbTab
                    End If
                End If
            Next
            sCopy = sCopy & Environment.NewLine

            For Each ItemSelect As ListViewItem In swflvList.SelectedItems
                For i = 0 To swflvList.Columns.Count - 1
                    If swflvList.Columns(i).Width <> 0 Then
                        ' Reading SubItems by column index works because AddFileInList adds one
                        ' cell per configured column.
                        sCopy = sCopy & ItemSelect.SubItems.Item(i).Text
                        If i <> swflvList.Columns.Count - 1 Then
                            sCopy = sCopy & vbTab
                        End If
                    End If
                Next
                sCopy = sCopy & Environment.NewLine
            Next
            Clipboard.Clear()
            Clipboard.SetText(sCopy)

        End If
    End Sub

    ''' <summary>
    ''' Checks the delete option, asks for confirmation, then removes the selected entries from the
    ''' stored list through the vault and rebuilds the view from the stored state.
    ''' </summary>
    Private Sub DeleteItems()
        If Me.AllowDeletebyOption AndAlso Not r_rtcmTaskGeneral.Configuration.TaskList_ContextMenu.AllowDelete Then
            MessageBox.Show(Me, myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg076-2"), "myPDMtools", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If MessageBox.Show(Me, myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg076-1"), "myPDMtools", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Exclamation) <> System.Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Dim oListMgrDocPublication As New List(Of TaskListDocPublication.FileList)
        For Each ItemSelected In swflvList.SelectedItems
            oListMgrDocPublication.Add(CType(ItemSelected.Tag, TaskListDocPublication.FileList))
        Next
        ' Unlike the load calls, this passes Nothing instead of _rdmDictionaryManagement as the
        ' last argument.
        myPDMstandard.mcPdm.DeleteFileToListDocPublication(Vault, ListName, oListMgrDocPublication, Nothing)
        AddFileInListView()
    End Sub

    ''' <summary>
    ''' A single Sorting state is shared by all columns, so each click flips the direction. After an
    ''' ascending sort, clicking any column sorts it descending. Assigning a new comparer makes the
    ''' list view re-sort.
    ''' </summary>
    Private Sub swflvList_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles swflvList.ColumnClick

        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before a long sort blocks the UI thread.
        System.Windows.Forms.Application.DoEvents()
        If swflvList.Sorting = SortOrder.Ascending Then
            swflvList.ListViewItemSorter = New ListViewItemComparerDown(e.Column)
            swflvList.Sorting = SortOrder.Descending
        Else
            swflvList.ListViewItemSorter = New ListViewItemComparerUp(e.Column)
            swflvList.Sorting = SortOrder.Ascending
        End If
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub swftsDelete_Click(sender As Object, e As EventArgs) Handles swftsDelete.Click
        If swflvList.SelectedItems.Count <> 0 Then
            Me.DeleteItems()
        End If
    End Sub

    ''' <summary>
    ''' Keeps ListName in step with the combo so later reloads and deletions target the list shown.
    ''' </summary>
    Private Sub swfbList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfbList.SelectedIndexChanged
        ListName = swfbList.Text
        AddFileInListView()
    End Sub

    ''' <summary>
    ''' Same tab-separated format as Ctrl+C, but over every row in the view, not just the selected
    ''' ones.
    ''' </summary>
    Private Sub CopierLensembleDesDonnéesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles swftsCopyAll.Click

        Dim sCopy As String = ""
        For i = 0 To swflvList.Columns.Count - 1
            If swflvList.Columns(i).Width <> 0 Then
                sCopy = sCopy & swflvList.Columns(i).Text
                If i <> swflvList.Columns.Count - 1 Then
                    sCopy = sCopy & vbTab
                End If
            End If

        Next
        sCopy = sCopy & Environment.NewLine

        For Each ItemSelected As ListViewItem In swflvList.Items

            For i = 0 To swflvList.Columns.Count - 1
                If swflvList.Columns(i).Width <> 0 Then
                    sCopy = sCopy & ItemSelected.SubItems.Item(i).Text
                    If i <> swflvList.Columns.Count - 1 Then
                        sCopy = sCopy & vbTab
                    End If
                End If
            Next
            sCopy = sCopy & Environment.NewLine
        Next
        Clipboard.Clear()
        Clipboard.SetText(sCopy)
    End Sub

End Class

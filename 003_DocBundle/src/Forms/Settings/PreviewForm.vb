' A settings dialog that previews a bundle's separator page and edits its options, exposing them
' through IPreviewView. The separator is either HTML, shown in a WebBrowser, or a Word document
' whose vault-relative path sits in the path box's Tag while its Text shows the full local path.
' Variables are kept as ListView rows of name and value and cross the view boundary as
' "name;value" strings. Load restores form state, fills the shared add-variable dialog with the
' vault's variable names, then creates a PreviewPresenter with the form. The Define, Apply and
' Cancel buttons only raise events, leaving the decisions to whoever listens.
Imports System.IO
Imports DocBundle.View
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMPanel

Namespace Forms.Settings
Public Class PreviewForm
    Inherits Form
    Implements IPreviewView

    ''' <summary>
    ''' Add-variable dialog built once in Load and reused by both adding and editing, so each use
    ''' resets or overwrites its fields first.
    ''' </summary>
    Private oFormVar As swffAddVar2

    Public Property EdmVault As EPDM.Interop.epdm.EdmVault5 Implements IPreviewView.EdmVault

    Public Property EdmFolderId As Integer Implements IPreviewView.EdmFolderId

    Public Property EdmFileId As Integer Implements IPreviewView.EdmFileId

    Public Property IsTaskMode As Boolean Implements IPreviewView.IsTaskMode

    Public Property PreviwMode As PreviwMode Implements IPreviewView.PreviwMode

    ''' <summary>
    ''' The form caption doubles as the main heading.
    ''' </summary>
    Public Property H1 As String Implements IPreviewView.H1
        Get
            H1 = Me.Text
        End Get
        Set(value As String)
            Me.Text = value
        End Set
    End Property

    Private _H2 As String
    Public Property H2 As String Implements IPreviewView.H2
        Get
            H2 = _H2
        End Get
        Set(value As String)
            _H2 = value
        End Set
    End Property

    ''' <summary>
    ''' Setting DocumentText makes the WebBrowser render the given HTML.
    ''' </summary>
    Public Property HtmlContent As String Implements IPreviewView.HtmlContent
        Get
            HtmlContent = WebBrowser.DocumentText
        End Get
        Set(value As String)
            WebBrowser.DocumentText = value
        End Set
    End Property

    ''' <summary>
    ''' Maps the two radio buttons to an Integer. The getter converts the Word button's Boolean, so
    ''' Word gives -1 and HTML gives 0. The setter treats any nonzero value as Word: 1 checks Word
    ''' and unchecks HTML, and 0 does the reverse.
    ''' </summary>
    Public Property IntercalaireType As Integer Implements IPreviewView.IntercalaireType
        Get
            IntercalaireType = swfrbWord.Checked
        End Get
        Set(value As Integer)
            swfrbWord.Checked = value
            swfrbHTML.Checked = Not CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' The Tag keeps the vault-relative path given here, and the Text shows the absolute path.
    ''' Leading slashes are trimmed because Path.Combine would otherwise discard the root. For
    ''' example, "\Docs\sep.docx" becomes RootFolderPath plus "Docs\sep.docx". A Nothing value
    ''' leaves both fields unchanged.
    ''' </summary>
    Public Property IntercalaireWord As String Implements IPreviewView.IntercalaireWord
        Get
            IntercalaireWord = CType(swftxtWordDoc.Tag, String)
        End Get
        Set(value As String)
            If Not value Is Nothing Then
                swftxtWordDoc.Tag = value
                swftxtWordDoc.Text = Path.Combine(EdmVault.RootFolderPath, value.TrimStart("\"c, "/"c))
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter emits one "name;value" string per row, taking the value from the second column.
    ''' </summary>
    Public Property IntercalaireVars As List(Of String) Implements IPreviewView.IntercalaireVars
        Get
            Dim res As New List(Of String)
            For Each Item As ListViewItem In ListViewVar.Items
                res.Add(Item.Text & ";" & Item.SubItems(1).Text)
            Next
            IntercalaireVars = res
        End Get
        Set(value As List(Of String))
            ' The setter appends rows without clearing existing ones. Entries without a semicolon
            ' are skipped, and Nothing adds no rows.
            If Not value Is Nothing Then
                Dim currentItem As ListViewItem
                For Each item In value
                    ' Only the first semicolon separates the name from the value, so a value
                    ' containing ';' is kept whole.
                    Dim kvp() As String = item.Split(New Char() {";"c}, 2)
                    If kvp.Count = 2 Then
                        currentItem = ListViewVar.Items.Add(kvp(0), 0)
                        currentItem.SubItems.Add(kvp(1))
                    End If
                Next
            End If
        End Set
    End Property

    Public Event DefineContent As EventHandler Implements IPreviewView.DefineContent

    Public Event Apply As EventHandler Implements IPreviewView.Apply

    Public Event Cancel As EventHandler Implements IPreviewView.Cancel

    Public Sub CloseView() Implements IPreviewView.CloseView
        Me.Close()
    End Sub

    Public Property ParentView As IView Implements IPreviewView.ParentView

    ''' <summary>
    ''' Opens the editor modally with a copy of the current HTML and the vault, then disposes it
    ''' once it closes.
    ''' </summary>
    Public Sub ShowEditor(pdmVar As Boolean, redirect As Boolean) Implements IPreviewView.ShowEditor
        Dim editor = New EditorForm With {
            .StartPosition = FormStartPosition.CenterParent,
            .ParentView = Me,
            .HtmlContent = HtmlContent,
            .PdmVars = pdmVar,
            .Redirect = redirect,
            .Vault = EdmVault
        }
        editor.ShowDialog(Me)
        editor.Dispose()
    End Sub

    ' Evènement - Modifier le contenu
    Private Sub DefineButton_Click(sender As Object, e As EventArgs) Handles DefineButton.Click
        RaiseEvent DefineContent(Me, EventArgs.Empty)
    End Sub

    ' Evènement - Appliquer
    Private Sub ApplyButton_Click(sender As Object, e As EventArgs) Handles ApplyButton.Click
        ' In Word mode a document must be chosen before Apply is raised, and otherwise a
        ' translated warning is shown instead. HTML mode is never blocked here.
        If swfrbWord.Checked AndAlso swftxtWordDoc.Text = "" Then
            MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg150", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            RaiseEvent Apply(Me, EventArgs.Empty)
        End If
    End Sub

    ' Evènement - Annuler
    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        RaiseEvent Cancel(Me, EventArgs.Empty)
    End Sub

    ' Chargement
    Private Sub PreviewForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Translates the form, restores its saved size and position, and saves them again when it
        ' closes.
        _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
        _Shared.Standard.mcControl.GetFormState3(Me, False, "", "", "", "", True)
        AddHandler Me.FormClosed, Sub() _Shared.Standard.mcControl.SaveFormState2(Me, False, "", "", "", "")

        'Variables à mettre à jour dans la carte de données.
        Me.oFormVar = New swffAddVar2
        _Shared.Standard.mcmyCAD.TraductionsForm(Me.oFormVar, Me.oFormVar, Nothing)

        Dim oIdmVar As EPDM.Interop.epdm.IEdmVariable5
        Dim oIdmMgr As EPDM.Interop.epdm.IEdmVariableMgr5
        Dim oEdmPos As EPDM.Interop.epdm.IEdmPos5
        Dim tmp As New List(Of String)

        ' Walks the vault's variables by position until the position is null, collecting every
        ' name for the source combo.
        oIdmMgr = CType(EdmVault, EPDM.Interop.epdm.IEdmVariableMgr5)
        oEdmPos = oIdmMgr.GetFirstVariablePosition
        While oEdmPos.IsNull = False
            oIdmVar = oIdmMgr.GetNextVariable(oEdmPos)
            tmp.Add(oIdmVar.Name)
        End While
        oFormVar.cbSource.Items.AddRange(tmp.ToArray)
        ' An empty entry is appended so that no source can be shown. Selecting index 0 and then
        ' clearing Text leaves the combo blank.
        oFormVar.cbSource.Items.Add("")
        oFormVar.cbSource.SelectedIndex = 0
        oFormVar.cbSource.Text = ""

        'Charger les variables EPDM Vault => CB Source
        Call oFormVar.ucfVarInfo.loadData(CType(Me.EdmVault, EPDM.Interop.epdm.IEdmVault11), _Shared.Standard.iLanguage)
        ' View mode collapses the options panel, leaving only the preview.
        If Me.PreviwMode = DocBundle.View.PreviwMode.View Then spOptions.Panel1Collapsed = True
        ' Runs last so that every property and control is ready when the presenter receives the
        ' form.
        Call LoadPresenter()
    End Sub

    ' Charger le presenter
    Private Sub LoadPresenter()
        ' Passes the form and False to the presenter's constructor; no reference to it is kept on
        ' the form.
        Dim tmp = New DocBundle.Presenter.PreviewPresenter(Me, False)
    End Sub

    ' Si radio changed
    Private Sub swfrbWord_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbHTML.CheckedChanged, swfrbWord.CheckedChanged
        If sender.checked AndAlso sender.name = "swfrbWord" Then
            swfrbHTML.Checked = False
            spOptions.SplitterDistance = spOptions.Height - 25
            UserPanelH2.Dock = DockStyle.Top
            UserPanelH2.Expand = False
        ElseIf sender.checked AndAlso sender.name = "swfrbHTML" Then
            swfrbWord.Checked = False
            spOptions.SplitterDistance = 25
            UserPanelH2.Dock = DockStyle.Fill
            UserPanelH2.Expand = False
        End If
    End Sub

    ' Ajouter une variable
    Private Sub swftsbAddVar_Click(sender As Object, e As EventArgs) Handles swftsbAddVar.Click
        ' Clears the dialog before showing it so that a previous add or edit does not carry over.
        oFormVar.cbSource.SelectedIndex = -1
        oFormVar.ucfVarInfo.TextValueWithIDCounter = ""
        If oFormVar.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not oFormVar.cbSource.Text = "" Then
                Dim it As ListViewItem
                it = ListViewVar.Items.Add(oFormVar.cbSource.Text, 0)
                ' A value that already contains "|" is stored as is. Plain text is wrapped, so
                ' "abc" is stored as "|String#abc|".
                If oFormVar.ucfVarInfo.TextValueWithIDCounter.Contains("|") Then
                    it.SubItems.Add(oFormVar.ucfVarInfo.TextValueWithIDCounter)
                Else
                    it.SubItems.Add("|String#" & oFormVar.ucfVarInfo.TextValueWithIDCounter & "|")
                End If
            End If
        End If
    End Sub

    Private Sub swfbBrowse_Click(sender As Object, e As EventArgs) Handles swfbBrowse.Click
        ' The starting folder for the vault file browser comes from the last folder selected, or
        ' is empty when none is set.
        Dim ofd As FolderSelect.FolderSelectDialog = _Shared.Standard.mcControl.OpenFolderDialog
        ofd.InitialDirectory = EdmVault.RootFolder.LocalPath
        ofd.Title = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg111", "", "", "", "", "", "")

        Dim sFilter = Core.Extension.FileExtensionBuilder.FilterWord(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg021", "", "", "", "", "", ""), False)
        Dim bPickWord = EdmVault.BrowseForFile(Handle.ToInt32, 8, CStr(sFilter), "", "", If(String.IsNullOrEmpty(_Shared.LastFolderSelect), "", _Shared.LastFolderSelect), "")
        If Not bPickWord Is Nothing Then
            Try
                Dim pos As EPDM.Interop.epdm.IEdmPos5 = Nothing
                pos = bPickWord.GetHeadPosition()

                Dim sPath As String = Nothing
                ' Only the first picked file is used. The Tag keeps the path with the vault root
                ' text removed, which is the relative form IntercalaireWord returns.
                sPath = bPickWord.GetNext(pos)

                swftxtWordDoc.Text = sPath
                swftxtWordDoc.Tag = sPath.Replace(EdmVault.RootFolderPath, "")
            Catch ex As Exception
                ' Any failure while reading the picked file is logged against this form rather
                ' than raised.
                FormLogger.Instance(Me.IsTaskMode, _Shared.Standard, CType(EdmVault, EPDM.Interop.epdm.IEdmVault11)).Log(Me, ex)
            End Try
        End If
    End Sub

    Private Sub swftsbDeleteVar_Click(sender As Object, e As EventArgs) Handles swftsbDeleteVar.Click
        For Each Item As ListViewItem In ListViewVar.SelectedItems
            Item.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the variable list: Ctrl+A selects all rows, Delete removes the
    ''' selection, and Ctrl+C and Ctrl+V copy and paste rows.
    ''' </summary>
    Private Sub ListViewVar_KeyDown(sender As Object, e As KeyEventArgs) Handles ListViewVar.KeyDown
        Select Case e.KeyCode
            Case Keys.A
                If e.Control Then
                    For Each Item As ListViewItem In ListViewVar.Items
                        Item.Selected = True
                    Next
                End If
            Case Keys.Delete
                swftsbDeleteVar_Click(Nothing, Nothing)

            Case Keys.C
                ' Copier
                If e.Control Then
                    Call CopyVar()
                End If
            Case Keys.V
                ' Coller
                If e.Control Then
                    Call PasteVar()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Places the selected rows on the clipboard. Any exception is swallowed, so a failed copy
    ''' shows nothing to the user.
    ''' </summary>
    Private Sub CopyVar()
        'Array list containing ListViewItems to be copied.
        Dim copy_items(Me.ListViewVar.SelectedItems.Count - 1) As ListViewItem

        Try
            Dim frmt As DataFormats.Format = DataFormats.GetFormat("System.Windows.Forms.ListViewItem[]")

            'Store the Listview items to be copied.
            For i As Integer = 0 To Me.ListViewVar.SelectedItems.Count - 1
                copy_items(i) = Me.ListViewVar.SelectedItems(i)
            Next

            'Create a system DataObject and store copy_items array to its parent.
            Dim items As New DataObject(frmt.Name, copy_items)

            'Copy items to clipboard.
            Clipboard.SetDataObject(copy_items)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub PasteVar()
        Try
            ' Rows are read back only when the clipboard holds data in the ListViewItem[] format.
            Dim receiver As IDataObject = Clipboard.GetDataObject
            Dim copied() As ListViewItem = Nothing

            'Check if the format to be retrieved is available in the clipboard.
            If (receiver.GetDataPresent("System.Windows.Forms.ListViewItem[]")) Then

                'Get the format which is passed with the DataObject.
                Dim fmt As DataFormats.Format = DataFormats.GetFormat("System.Windows.Forms.ListViewItem[]")
                copied = CType(receiver.GetData(fmt.Name), ListViewItem())

            End If

            If Not copied Is Nothing Then
                For Each itm As ListViewItem In copied
                    Dim bExiste As Boolean = False
                    ' Each row is cloned before it is added, and it is skipped when a row with the
                    ' same name already exists, ignoring case. Pasting "TITLE" over an existing
                    ' "Title" therefore adds nothing.
                    Dim copiedItem As ListViewItem = CType(itm.Clone, ListViewItem)
                    For Each itm2 As ListViewItem In Me.ListViewVar.Items
                        If itm2.Text.ToLower = copiedItem.Text.ToLower Then bExiste = True
                    Next
                    If bExiste = False Then
                        Me.ListViewVar.Items.Add(copiedItem)
                        Me.ListViewVar.Refresh()
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Edits the first selected row in the shared dialog and writes the result back with the same
    ''' storage rules as adding.
    ''' </summary>
    Private Sub ModifyVar()
        If Not Me.ListViewVar.SelectedItems.Count = 0 Then
            Dim Item = ListViewVar.SelectedItems(0)
            oFormVar.cbSource.Text = Item.Text
            oFormVar.ucfVarInfo.TextValueWithIDCounter = Item.SubItems(1).Text
            ' A value that equals the name once its pipes are removed, such as name "Title" with
            ' value "|Title|", counts as a plain variable reference. Anything else ticks the
            ' custom-value box.
            If Not Item.Text = Item.SubItems(1).Text.Replace("|", "") Then
                oFormVar.swfcbCustomVal.Checked = True
                Dim Res = Item.SubItems(1).Text.Split(CType("|", Char()))
                ' Splitting "|String#abc|" on "|" gives "", "String#abc" and "", and Substring(7)
                ' skips "String#", so the dialog shows "abc".
                If Res.Count = 3 AndAlso Res(0) = "" AndAlso Res(1).ToLower.StartsWith("String#".ToLower) AndAlso Res(2) = "" Then
                    oFormVar.ucfVarInfo.TextValueWithIDCounter = Res(1).Substring(7)
                End If
            End If

            If oFormVar.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' An empty source name on OK leaves the row unchanged.
                If Not oFormVar.cbSource.Text = "" Then
                    Item.Text = oFormVar.cbSource.Text
                    If oFormVar.ucfVarInfo.TextValueWithIDCounter.Contains("|") Then
                        Item.SubItems(1).Text = oFormVar.ucfVarInfo.TextValueWithIDCounter
                    Else
                        Item.SubItems(1).Text = "|String#" & oFormVar.ucfVarInfo.TextValueWithIDCounter & "|"
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The delete button is enabled only while at least one row is selected.
    ''' </summary>
    Private Sub ListViewVar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewVar.SelectedIndexChanged
        If Me.ListViewVar.SelectedItems.Count > 0 Then
            Me.swftsbDeleteVar.Enabled = True
        Else
            Me.swftsbDeleteVar.Enabled = False
        End If
    End Sub

    Private Sub ListViewVar_DoubleClick(sender As Object, e As EventArgs) Handles ListViewVar.DoubleClick
        Call ModifyVar()
    End Sub

    Private Sub ListViewVar_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListViewVar.ItemSelectionChanged
    End Sub

    ''' <summary>
    ''' SplitterDistance is an absolute pixel value, so it is reapplied on every resize to keep the
    ''' 25-pixel panel at that size for the current mode.
    ''' </summary>
    Private Sub PreviewForm_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        If swfrbWord.Checked Then
            spOptions.SplitterDistance = spOptions.Height - 25
        Else
            spOptions.SplitterDistance = 25
        End If
    End Sub
End Class
End Namespace

' Keeps a TreeView in step with a model of Section and Document nodes, and handles the form's
' startup and toolbar actions by raising presenter events. For each model node it sets the tree
' node's text, icon, position, colour and expansion state, and stores the model object in the tree
' node's Tag. Toolbar clicks log their exceptions instead of letting them escape. Bundle
' generation saves first, then runs on a separate STA thread that reaches the UI only through
' Invoke. That thread retries generation according to the DocBundleException code and the user's
' answers, and it always re-enables the form at the end.
Imports System.IO
Imports System.Threading
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.Data
Imports DocBundle.Presenter
Imports DocBundle.Tools
Imports DocBundle.Tools.PDM
Imports DocBundle.Tools.Wrapper.PDM
Imports DocBundle.View
Imports EPDM.Interop.epdfv
Imports Microsoft.Win32
Imports myPDMSWManager
Imports myPDMStandard

Namespace Forms
Partial Public Class MainFrm
    Inherits Form
    Implements IMainView

    ''' <summary>
    ''' Picks the update by model type; a node that is neither a Section nor a Document leaves the
    ''' tree node unchanged.
    ''' </summary>
    Private Sub UpdateTreeNode(treeNode As TreeNode, node As Node, context As Context)
        If TypeOf node Is Section Then
            UpdateSectionTreeNode(treeNode, CType(node, Section), context)
        ElseIf TypeOf node Is Document Then
            UpdateDocumentTreeNode(treeNode, CType(node, Document), context)
        End If
    End Sub

    ''' <summary>
    ''' Icon rule: if the parent is not generated, the document's state image is used (SOURCE
    ''' becomes the file's own icon through SetImageIndex). If the parent is generated without
    ''' advanced add settings, the extracted file icon is used; otherwise ADVANCED_ADD_ITEM is used.
    ''' </summary>
    Private Sub UpdateDocumentTreeNode(treeNode As TreeNode, document As Document, context As Context)
        treeNode.Text = document.GetName(context, True, False)
        Dim index As Integer = document.GetIndex(context)
        ' SetViewIndex decides the position offset from the Tag already on the tree node, so the
        ' node must carry its Document Tag from CreateTreeNode before it is updated.
        SetViewIndex(treeNode, index)
        If Not document.GetParent(context).IsGenerated Then
            SetImageIndex(treeNode, document.GetImageIndexState(context), document.GetPath(context))
        Else
            If Not document.GetParent(context).IsAdvancedAddSettings Then
                AddExtractedIcone(treeNode, document.GetPath(context))
            Else
                SetImageIndex(treeNode, ImageIndex.ADVANCED_ADD_ITEM, "")
            End If
        End If
        ColorNode(treeNode, document)
        treeNode.Tag = document

    End Sub

    ''' <summary>
    ''' The section's position comes from its index among its sibling sections and is used without
    ''' an offset, whereas documents are shifted past the sections in SetViewIndex.
    ''' </summary>
    Private Sub UpdateSectionTreeNode(treeNode As TreeNode, section As Section, context As Context)
        treeNode.Text = section.GetName(context, False)
        SetImageIndex(treeNode, section.GetImageIndex(context), "")
        Dim index As Integer = section.GetIndexBetweenBorthers(context)
        SetViewIndex(treeNode, index)
        ' ExpandOrCollapse also walks up and reapplies the Expended state of every ancestor, so a
        ' change here can expand or collapse the parents too.
        ExpandOrCollapse(treeNode)
        treeNode.Tag = section
    End Sub

    ''' <summary>
    ''' Moves the node only when its position differs, using Remove followed by Insert. Root nodes
    ''' use the index as given. A Document under a section is placed after the parent's child
    ''' sections: if GetIndexOfLastChildSectionTreeNode returns 1, a document with index 0 goes to
    ''' position 2.
    ''' </summary>
    Private Sub SetViewIndex(node As TreeNode, index As Integer)
        Dim sectionNode As TreeNode = node.Parent
        If sectionNode Is Nothing Then
            If node.Index <> index Then
                node.Remove()
                TreeView1.Nodes.Insert(index, node)
            End If
        Else
            If TypeOf node.Tag Is Document Then
                index += GetIndexOfLastChildSectionTreeNode(sectionNode) + 1
            End If
            If node.Index <> index Then
                node.Remove()
                sectionNode.Nodes.Insert(index, node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Documents whose model Name is not Nothing are drawn royal blue in an explicit 8.25 pt font.
    ''' Every other node is black, and NodeFont is set to Nothing so it falls back to the TreeView
    ''' font. That reset matters when a node that was coloured before is updated again.
    ''' </summary>
    Private Sub ColorNode(treeNode As TreeNode, node As Node)
        If TypeOf node Is Document AndAlso Node.Name IsNot Nothing Then
            treeNode.ForeColor = Color.RoyalBlue
            treeNode.NodeFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Else
            treeNode.ForeColor = Color.Black
            treeNode.NodeFont = Nothing
        End If
    End Sub

    Private Function CreateTreeNode(node As Node, context As Context) As TreeNode
        ' The Tag is set in the initializer because ExpandOrCollapse below casts Tag to Node. A
        ' missing Tag would make reading Expended fail with a NullReferenceException.
        Dim treeNode As New TreeNode(GetName(node, context)) With {
        .Tag = node
    }
        If TypeOf node Is Section Then
            Dim imageIndex As ImageIndex = GetImageIndex(node, context)
            SetImageIndex(treeNode, imageIndex, "")
        End If
        ExpandOrCollapse(treeNode)
        ColorNode(treeNode, node)
        Dim document As Document = TryCast(node, Document)
        If document IsNot Nothing Then
            ' Only documents with AdvancedAddSettings zero or below get a child node that shows
            ' the file path with its file icon. That child has no Tag.
            If document.AdvancedAddSettings <= 0 Then
                'Document
                Dim path As String = document.GetPath(context)
                Dim itemPath As New TreeNode(path)
                AddExtractedIcone(itemPath, path)
                treeNode.Nodes.Add(itemPath)
            End If
            ' Same icon choice as UpdateDocumentTreeNode, so creating and updating a document give
            ' it the same image.
            If Not document.GetParent(context).IsGenerated Then
                Dim imageIndex As ImageIndex = document.GetImageIndexState(context)
                SetImageIndex(treeNode, imageIndex, document.GetPath(context))
            Else
                If Not document.GetParent(context).IsAdvancedAddSettings Then
                    AddExtractedIcone(treeNode, document.GetPath(context))
                Else
                    SetImageIndex(treeNode, ImageIndex.ADVANCED_ADD_ITEM, "")
                End If
            End If
        End If
        Return treeNode
    End Function

    ''' <summary>
    ''' Applies this node's Expended flag, then recurses to its parent up to the root. Every node on
    ''' that chain must have a Node in its Tag, or the cast or the property read fails.
    ''' </summary>
    Private Sub ExpandOrCollapse(treeNode As TreeNode)
        If CType(treeNode.Tag, Node).Expended Then
            treeNode.Expand()
        Else
            treeNode.Collapse()
        End If

        If treeNode.Parent IsNot Nothing Then
            ExpandOrCollapse(treeNode.Parent)
        End If

    End Sub

    ''' <summary>
    ''' Unlike GetName, which returns an empty string for other node kinds, this throws
    ''' NotSupportedException.
    ''' </summary>
    Private Function GetImageIndex(node As Node, context As Context) As ImageIndex
        If TypeOf node Is Section Then
            Return CType(node, Section).GetImageIndex(context)
        ElseIf TypeOf node Is Document Then
            Return CType(node, Document).GetImageIndex(context)
        Else
            Throw New NotSupportedException()
        End If
    End Function

    Private Function GetName(node As Node, context As Context) As String
        If TypeOf node Is Section Then
            Return CType(node, Section).GetName(context, False)
        ElseIf TypeOf node Is Document Then
            Return CType(node, Document).GetName(context, True, False)
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' SOURCE means "use the file's associated icon", which is looked up by extension from the
    ''' path. That is why path is only needed for that value. Any other value is used directly as an
    ''' ImageList index for both the normal and the selected image.
    ''' </summary>
    Private Sub SetImageIndex(treeNode As TreeNode, imageIndex As ImageIndex, path As String)
        If imageIndex = ImageIndex.SOURCE Then
            AddExtractedIcone(treeNode, path)
            Return
        End If
        treeNode.ImageIndex = imageIndex
        treeNode.SelectedImageIndex = imageIndex
        ' The four "generation impossible" states get the translated msg046 tooltip. Every other
        ' state clears the tooltip, so a node that leaves one of those states does not keep the
        ' stale text.
        Select Case imageIndex
            Case ImageIndex.PDF_GENERATION_IMPOSSIBLE, ImageIndex.OTHER_FORMAT_GENERATION_IMPOSSIBLE, ImageIndex.PDF_GENERATION_IMPOSSIBLE_ADV, ImageIndex.OTHER_FORMAT_GENERATION_IMPOSSIBLE_ADV
                treeNode.ToolTipText = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg046", "", "", "", "", "", "")
            Case Else
                treeNode.ToolTipText = String.Empty
        End Select
    End Sub

    ''' <summary>
    ''' Icons are cached in ImageList1 under the upper-cased extension, so each extension is
    ''' extracted once: "a.pdf" and "b.PDF" share the key ".PDF". An empty path or a path with no
    ''' extension changes nothing.
    ''' </summary>
    Private Sub AddExtractedIcone(subTreeNode As TreeNode, path As String)
        If Not String.IsNullOrEmpty(path) Then
            Dim extension As String = System.IO.Path.GetExtension(path)
            If Not String.IsNullOrEmpty(extension) Then
                extension = extension.ToUpper()
                Dim fileExists As Boolean = True
                ' On a cache miss, a file that the PDM check reports as missing returns early and
                ' leaves the node's current image unchanged.
                If Not ImageList1.Images.Keys.Contains(extension) Then
                    'On extrait le logo si le fichier existe
                    If Not PdmMgr.Instance.FileExists(EdmVault, path, True) Then
                        Return
                    End If
                    Try
                        Dim icon As Icon = icon.ExtractAssociatedIcon(path)
                        ImageList1.Images.Add(extension, icon)
                    Catch ex As FileNotFoundException
                        ' FileNotFoundException during extraction falls back to fixed index 20
                        ' instead of an extension key, and nothing is added to the cache.
                        fileExists = False
                    End Try
                End If
                If fileExists Then
                    subTreeNode.ImageKey = extension
                    subTreeNode.SelectedImageKey = extension
                Else

                    subTreeNode.ImageIndex = 20
                    subTreeNode.SelectedImageIndex = 20
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the current context in the TreeView's Tag, then recomputes which controls are enabled
    ''' for the current selection.
    ''' </summary>
    Private Sub RefreshView(context As Context)
        TreeView1.Tag = context
        EnableDisableControls(TreeView1.SelectedNode)
    End Sub

    ''' <summary>
    ''' Read by MainFrm_Shown when it builds the MainPresenter, so it must be set before the form is
    ''' shown to have any effect.
    ''' </summary>
    Public Property ForceLoadContext As Boolean
        Get
            Return _ForceLoadContext
        End Get
        Set(value As Boolean)
            _ForceLoadContext = value
        End Set
    End Property

#Region "Event"
    ''' <summary>
    ''' Any exception is logged and not rethrown, so the form still opens if translation, the
    ''' caption or the form-state restore fails. The caption suffix uses the first Settings entry's
    ''' BundleName.
    ''' </summary>
    Private Sub MainFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ucTitle.mcShowmyCAD = False
            ucTitle.mcShowHelp = True
            ucTitle.mcTitle = "DocBundle"
            ucTitle.mcVersion = "2025 SP1.1"
            _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            _Shared.Standard.mcmyCAD.TraductionsForm(ContextMenuStrip1, Me, Nothing)
            Text &= "-" & G_context.Data.Settings(0).BundleName
            _Shared.Standard.mcControl.GetFormState3(Me, False, "", "", "", "", False)
            AddHandler FormClosed, AddressOf SaveFormStateOnClose
            TreeView1.Nodes.Clear()
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The presenter is created here, after Load, and Displayed is raised before the presenter
    ''' delegates are wired. EnableDisableToolStripBar runs after EnableDisableControls so that its
    ''' NoSave restrictions override the general enabled state.
    ''' </summary>
    Private Sub MainFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If reloadTranslate Then
            _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            _Shared.Standard.mcmyCAD.TraductionsForm(ContextMenuStrip1, Me, Nothing)
            ' When reloadTranslate is set, translation is applied again and the bundle name is
            ' appended to the caption a second time.
            Me.Text += "-" & G_context.Data.Settings(0).BundleName
        End If
        presenter = New MainPresenter(Me, _ForceLoadContext)
        Refresh()
        RaiseEvent Displayed(True)
        DefinePrensterDelegates()
        EnableDisableControls(Nothing)
        EnableDisableToolStripBar()
        SetFavorite()
    End Sub

    ''' <summary>
    ''' Runs only when SetFav is True. An empty FavName starts adding a section; otherwise the
    ''' load-favorite flag is switched on before Favorite is assigned.
    ''' </summary>
    Private Sub SetFavorite()
        If SetFav = True Then
            If FavName = "" Then
                AddSection()
            Else
                SetExecuteLoadFavorite(True)
                Favorite = FavName
            End If
        End If
    End Sub

    ''' <summary>
    ''' No save , on desactive l'ab de sauvegarde, il doit ya avoir quqe chose que je n'ai pas compris
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EnableDisableToolStripBar()
        ' Changes controls only when NoSave is True and leaves them as EnableDisableControls set
        ' them otherwise. In NoSave mode it keeps Explore, Collapse, Expand, the settings button
        ' and the generate button enabled, and disables the tree and every editing button.
        If NoSave = True Then
            TreeView1.Enabled = False
            ToolStripButton2.Enabled = False
            ToolStripButton1.Enabled = False
            swftsbExplore.Enabled = True
            ToolStripButton4.Enabled = False
            ToolStripButton6.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton11.Enabled = False
            ToolStripButton8.Enabled = False
            swftsbCollapse.Enabled = True
            swftsbExpand.Enabled = True
            ToolStripLabel1.Enabled = False
            swftscbFavoritesStep.Enabled = False
            swftsbAddFavorite.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton3.Enabled = True
            ToolStripButton7.Enabled = False
            ToolStripButton9.Enabled = True
        End If
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            ' Clearing the selection first means AddSection runs with no selected tree node.
            TreeView1.SelectedNode = Nothing
            AddSection()
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            ShowSectionSettingsFrm(False)
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Try
            AddFiles()
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Try
            ShowAdvancedAddForm()
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Try
            AddParentReferences()
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Try
            ' Passes the button's current Checked state as the new numbering value.
            RaiseEvent NumberingChanged(ToolStripButton8.Checked)
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub swftsbAddFavorite_Click(sender As Object, e As EventArgs) Handles swftsbAddFavorite.Click
        Try
            ' An empty or cancelled prompt stops here before any flag is changed.
            Dim name As String = WindowsFormTools.GetWindowsFormTools().ShowPrompt(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg005", "", "", "", "", "", ""), "")
            If String.IsNullOrEmpty(name) Then
                Return
            End If

            Dim save As Boolean = True
            ' Loading of favorites is switched off before saving, which is the opposite of what
            ' SetFavorite does.
            SetExecuteLoadFavorite(False)
            If G_context.Data.Documents.Count > 0 Then
                ' save ends up True only when the user answers No to msg108. With no documents the
                ' question is skipped and save stays True.
                save = CType(Me.Invoke(Function() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg108", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.YesNo, MessageBoxIcon.Question)), DialogResult) = DialogResult.No
            Else
                save = True
            End If

            Try
                RaiseEvent SaveFavoriteCmd(name, False, save)
            Catch ex As DocBundleException When ex.Code = DocBundleErrorCode.FAVORITE_NAME_EXISTS
                If Me.Invoke(Function() MessageBox.Show(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg006", "", "", "", "", "", ""), Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Error)) = DialogResult.OK Then
                    RaiseEvent SaveFavoriteCmd(name, True, save)
                End If
            Finally
                TreeView1.Select()
            End Try
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try
            ' Only the reference is cleared. A generation thread that is already running keeps
            ' running.
            If aThread IsNot Nothing Then aThread = Nothing
            RaiseEvent ShowSettingsFrmCmd()
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Try
            SaveBundle()
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Presenter handlers are attached only while SaveBundleCmd runs. Finally removes them even
    ''' when the save throws.
    ''' </summary>
    Private Sub SaveBundle()
        AddPresenterHandlers()
        Try
            RaiseEvent SaveBundleCmd()
        Finally
            RemovePresenterHandlers()
        End Try
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        Try
            ' The save runs synchronously on the UI thread before the worker starts, and a save
            ' exception means no thread is started. The apartment state must be set before Start,
            ' or SetApartmentState throws.
            SaveBundle()
            aThread = New Thread(AddressOf LanchGenarateBundle)
            aThread.SetApartmentState(ApartmentState.STA)
            aThread.Start()
        Catch ex As System.Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' When called from the worker thread, it re-invokes itself on the UI thread, where the Else
    ''' branch touches the controls.
    ''' </summary>
    Private Sub DisableFrmDuringGeneration(enabled As Boolean)
        If InvokeRequired Then
            Invoke(Sub() DisableFrmDuringGeneration(enabled))
        Else
            ToolStripButton9.Enabled = enabled
            swfbCancel.Enabled = enabled
            swfupPanel1.Enabled = enabled
        End If
    End Sub


    ''' <summary>
    ''' Builds msg043, then each missing document name on its own line, then msg044. Yes sets
    ''' ignoreNotFoundFiles through ByRef, so the caller sees it, and retries generation; No simply
    ''' returns. Exceptions from the retry go to the caller's outer handlers.
    ''' </summary>
    Private Sub CatchDocumentNotFoundException(ex As DocBundleException, ByRef ignoreNotFoundFiles As Boolean, ByRef ignoreNotPossibleConversion As Boolean, ByRef ignoreDeletedDocuments As Boolean)
        Dim lNames As List(Of String) = ex.Args
        Dim message As String = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg043", "", "", "", "", "", "")
        For Each sName In lNames
            message &= vbCr & sName
        Next
        message &= vbCr & _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg044", "", "", "", "", "", "")

        If CType(Me.Invoke(Function() MessageBox.Show(Me, message, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)), DialogResult) = DialogResult.Yes Then
            ignoreNotFoundFiles = True
            RaiseEvent GenerateBundleCmd(ignoreNotFoundFiles, False, ignoreNotPossibleConversion, ignoreDeletedDocuments)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so each dialog and each control access goes through Me.Invoke.
    ''' </summary>
    Private Function LanchGenarateBundle()
        Try
            ' Repeats the disable until the generate button, read on the UI thread, reports itself
            ' disabled.
            Do
                DisableFrmDuringGeneration(False)
            Loop While CBool(Me.Invoke(Function() ToolStripButton9.Enabled = True))
            Me.Invoke(Sub() swfupPanel1.Enabled = False)
            AddPresenterHandlers()

            Dim ignoreNotFoundFiles As Boolean
            Dim ignoreNotPossibleConversion As Boolean
            Dim ignoreDeletedDocuments As Boolean
            ' Each accepted dialog retries with one more ignore flag. For example: the first
            ' attempt throws NOT_POSSIBLE_GENERATION, Yes retries with
            ' ignoreNotPossibleConversion; that throws DOCUMENTS_NOT_FOUND_FOR_GENERATION, Yes
            ' makes a third attempt with both flags True.
            Try
                Try
                    ignoreNotFoundFiles = False
                    ignoreNotPossibleConversion = False
                    ignoreDeletedDocuments = False
                    RaiseEvent GenerateBundleCmd(ignoreNotFoundFiles, False, ignoreNotPossibleConversion, ignoreDeletedDocuments)
                Catch ex1 As DocBundleException When ex1.Code = DocBundleErrorCode.NOT_POSSIBLE_GENERATION
                    If CType(Me.Invoke(Function() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg077", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.YesNo, MessageBoxIcon.Question)), DialogResult) = DialogResult.Yes Then
                        Try
                            ignoreNotPossibleConversion = True
                            RaiseEvent GenerateBundleCmd(ignoreNotFoundFiles, False, ignoreNotPossibleConversion, ignoreDeletedDocuments)
                        Catch ex2 As DocBundleException When ex2.Code = DocBundleErrorCode.DOCUMENTS_NOT_FOUND_FOR_GENERATION
                            CatchDocumentNotFoundException(ex2, ignoreNotFoundFiles, ignoreNotPossibleConversion, ignoreDeletedDocuments)
                        End Try
                    End If
                Catch exDOcNotFound As DocBundleException When exDOcNotFound.Code = DocBundleErrorCode.DOCUMENTS_NOT_FOUND_FOR_GENERATION
                    CatchDocumentNotFoundException(exDOcNotFound, ignoreNotFoundFiles, ignoreNotPossibleConversion, ignoreDeletedDocuments)
                End Try
            Catch ex10 As DocBundleException When ex10.Code = DocBundleErrorCode.EMPTY_INTERCALAIRE_WORD
                Me.Invoke(Sub() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg151", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Error))
            Catch ex8 As DocBundleException When ex8.Code = DocBundleErrorCode.DIRECTORY_EXISTS
                ConfirmDelete(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg058", ex8.Args, "", "", "", "", ""), ignoreNotFoundFiles, ignoreNotPossibleConversion, ignoreDeletedDocuments)
            Catch ex5 As DocBundleException When ex5.Code = DocBundleErrorCode.HTML_FILE_EXISTS
                ConfirmDelete(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg061", ex5.Args, "", "", "", "", ""), ignoreNotFoundFiles, ignoreNotPossibleConversion, ignoreDeletedDocuments)
            Catch ex6 As DocBundleException When ex6.Code = DocBundleErrorCode.ZIP_FILE_EXISTS
                ConfirmDelete(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg060", ex6.Args, "", "", "", "", ""), ignoreNotFoundFiles, ignoreNotPossibleConversion, ignoreDeletedDocuments)
            Catch ex7 As DocBundleException When ex7.Code = DocBundleErrorCode.PDF_BUNDLE_FILE_EXISTS
                ConfirmDelete(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg061", ex7.Args, "", "", "", "", ""), ignoreNotFoundFiles, ignoreNotPossibleConversion, ignoreDeletedDocuments)
            End Try

            ' Reached also when the user answered No to a retry dialog, because those handlers
            ' return normally. If DocBundleGenerateError is set, the report is generated with True
            ' only when the user agrees.
            If DocBundleGenerateError Then
                If CType(Me.Invoke(Function() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg119", "", "", "", "", "", "") & System.Environment.NewLine & _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg119-1", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.YesNo, MessageBoxIcon.Question)), DialogResult) = DialogResult.Yes Then
                    RaiseEvent GenerateReport(True)
                End If
            Else
                RaiseEvent GenerateReport(False)
            End If

        Catch ex As Exception
            ' DocBundleExceptions with codes not handled above, and COM exceptions, are logged
            ' without the generic msg119 dialog. Other exceptions get that dialog and are logged
            ' as well.
            If (Not TypeOf (ex) Is System.Runtime.InteropServices.COMException) AndAlso (Not TypeOf (ex) Is DocBundleException) Then
                Me.Invoke(Sub() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg119", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Error))
            End If
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        Finally
            ' Runs on every path, so the presenter handlers are detached and the generate button,
            ' cancel button and panel are re-enabled even after a failure.
            RemovePresenterHandlers()
            DisableFrmDuringGeneration(True)
        End Try

    End Function
#End Region

End Class
End Namespace

' Provides the Windows Forms view behind the IAdvancedAddView contract for advanced-add settings.
' These settings are a list of conditions, the analysis mode (file or folder), a reference
' configuration, "used in" options and named favorites. The form owns no business logic: the
' AdvancedAddPresenter built in Load receives the form, pushes data in through the properties and
' reacts to the events the form raises. Because RaiseEvent runs handlers synchronously, a
' DocBundleException thrown by the presenter comes back into the raising handler. That lets the
' favorite and apply handlers catch specific error codes and ask the user before raising a
' follow-up command. Most control state lives directly in controls, and lists are kept in their
' Tag.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMSWManager.Utils
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.Data
Imports DocBundle.View
Imports DocBundle.Tools.PDM
Imports myPDMStandard2013.myPDMPanel

Namespace Forms
Public Class AdvancedAddFrm
    Implements IAdvancedAddView

    ''' <summary>
    ''' Backing store for DontApplyAdvancedAddSettings. swfbApply_Click reads it after raising
    ''' SaveAdvancedAddSettingsCmd, so a handler of that event can set it to stop the apply step.
    ''' </summary>
    Private _DontApplyAdvancedAddSettings As Boolean

    ''' <summary>
    ''' Suppression flag for the favorites combo. The Favorite setter clears it around a
    ''' programmatic selection so SelectedIndexChanged does not raise LoadFavoriteCmd. The handler
    ''' resets it to True when it swallows one change.
    ''' </summary>
    Private _ExecuteLoadFavorite As Boolean = True

    ''' <summary>
    ''' Translates the form and restores its saved state before building the presenter. The
    ''' presenter therefore sees a form that is already laid out, and its first Conditions push
    ''' lands in an emptied list.
    ''' </summary>
    Private Sub AdvancedAddFrm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            _Shared.Standard.mcControl.GetFormState3(Me, False, "", "", "", "", True)

            Me.TopMost = False
            ' Saving the form state is attached per instance at load. Each closing of this form
            ' therefore stores its state through the same shared control helper that restored it.
            AddHandler Me.FormClosed, Sub() _Shared.Standard.mcControl.SaveFormState2(Me, False, "", "", "", "")
            Me.StartPosition = FormStartPosition.CenterParent


            Me.swflvExportFormats.Items.Clear()

            ' The presenter is not stored in a field. It receives this view and works only through
            ' the IAdvancedAddView members and events.
            Dim viewPresenter As New Presenter.AdvancedAddPresenter(Me)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub SwfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick vault files as the reference and hands them to the presenter through
    ''' AddAsmCmd.
    ''' </summary>
    Private Sub SwfbDestinationFolder_Click(sender As Object, e As EventArgs) Handles swfbDestinationFolder.Click
        Try
            Dim filter As Object = Extension.FileExtensionBuilder.Filter3(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg004", "", "", "", "", "", ""), True)
            Dim FolderPath As String = ""
            ' Any failure while resolving the current file's folder is ignored, so FolderPath
            ' stays empty and the browse starts without a preset folder.
            Try
                FolderPath = IO.Path.GetDirectoryName(PdmMgr.Instance.GetFilePath(EdmVault, EdmFileId, EdmFolderId))
            Catch ex As Exception
            End Try

            ' The starting folder is LastFolderSelect when it is non-empty; otherwise it is the
            ' folder of the file identified by EdmFileId and EdmFolderId.
            Dim edmfiles = EdmVault.BrowseForFile(Me.Handle.ToInt32, 8, filter, "", "", If(String.IsNullOrEmpty(LastFolderSelect), FolderPath, LastFolderSelect), "")
            ' AddAsmCmd is raised only when the browse returns a list.
            If (edmfiles IsNot Nothing) Then
                RaiseEvent AddAsmCmd(edmfiles)
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub SwflvExportFormats_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvExportFormats.SelectedIndexChanged
        Try
            EnableDisable()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The delete button is active only while at least one condition row is selected. For example,
    ''' with zero rows selected it is disabled, and with two selected it is enabled.
    ''' </summary>
    Private Sub EnableDisable()
        Dim nbre As Integer = swflvExportFormats.SelectedItems().Count

        ToolStripButton1.Enabled = (nbre > 0)
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            DeleteSelectedItems()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            ShowConditionForm(Nothing)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the condition editor as a modeless child while this form stays disabled, which gives
    ''' modal behavior without blocking. A Nothing condition means a new condition is being created.
    ''' The editor's results are relayed as this view's AddConditionCmd and SectionAdded events.
    ''' </summary>
    Private Sub ShowConditionForm(condition As Condition)
        Dim frm As New ConditionFrm With {.AdvancedAddSettingsId = Id, .EdmVault = EdmVault, .EdmFileId = EdmFileId, .EdmFolderId = EdmFolderId, .IsTaskMode = IsTaskMode, .Condition = condition}

        AddHandler frm.ValidateCmd, Sub(cdtions) RaiseEvent AddConditionCmd(cdtions)
        ' Re-enabling here is the only way this form becomes usable again after ShowConditionForm
        ' disables it. Any path that opens ConditionFrm without this handler would leave the form
        ' locked.
        AddHandler frm.FormClosed, Sub()
                                       Me.Enabled = True
                                       Me.Activate()
                                   End Sub
        AddHandler frm.SectionAdded, Sub() RaiseEvent SectionAdded()
        frm.Show(Me)
        Me.Enabled = False

        ' SectionId is assigned after Show. A new condition gets 0, and an edited one keeps its
        ' own section.
        frm.SectionId = If(condition IsNot Nothing, condition.SectionId, 0)
    End Sub

    Private Sub swftsbHelp_Click(sender As Object, e As EventArgs) Handles swftsbHelp.Click
        Try
            _Shared.Standard.mcmyCAD.ShowHelp(sender.tag, "", Nothing)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a name and saves the current settings as a new favorite with overwrite off. If the
    ''' presenter reports the name already exists, the user can confirm an overwrite. An empty
    ''' condition list only produces a warning.
    ''' </summary>
    Private Sub swftsbAddFavorite_Click(sender As Object, e As EventArgs) Handles swftsbAddFavorite.Click
        Try
            Dim favoriteName As String = WindowsFormTools.GetWindowsFormTools.ShowPrompt(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg005", "", "", "", "", "", ""), "")

            ' An empty or cancelled prompt saves nothing.
            If Not String.IsNullOrEmpty(favoriteName) Then
                Try
                    RaiseEvent SaveFavoriteCmd(favoriteName, False, False)
                Catch ex As DocBundleException When ex.Code = DocBundleErrorCode.FAVORITE_NAME_EXISTS
                    ' The second SaveFavoriteCmd is outside this Try, so a further
                    ' DocBundleException from the overwrite reaches the outer catch and is logged.
                    If CType(Me.Invoke(Function() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg052", favoriteName, "", "", "", "", ""), "DocBundle", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)), DialogResult) = DialogResult.OK Then
                        RaiseEvent SaveFavoriteCmd(favoriteName, True, False)
                    End If
                Catch ex2 As DocBundleException When ex2.Code = DocBundleErrorCode.EmptyConditionList
                    Me.Invoke(Function() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg189", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Exclamation))
                End Try
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Public Property DontApplyAdvancedAddSettings As Boolean
        Get
            Return _DontApplyAdvancedAddSettings
        End Get
        Set(ByVal value As Boolean)
            _DontApplyAdvancedAddSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Raises validation first, so a validation exception thrown by the presenter stops everything
    ''' before the form closes. The form then closes. When the project link is checked, the settings
    ''' are saved before they are applied, and applying can be skipped by a save handler that sets
    ''' DontApplyAdvancedAddSettings.
    ''' </summary>
    Private Sub swfbApply_Click(sender As Object, e As EventArgs) Handles swfbApply.Click
        Try
            RaiseEvent ValidateAdvancedAddSettingsCmd()

            Me.Close()

            If CreateLinkToProject Then
                RaiseEvent SaveAdvancedAddSettingsCmd()
                If Me.DontApplyAdvancedAddSettings Then
                    Exit Sub
                End If
            End If

            RaiseEvent ApplyAdvancedAddSettingsCmd()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the text of the property column for a condition. EQUALS and NOT_EQUALS read as "name
    ''' op value", while CONTAINS and NOT_CONTAINS read as "value op name". For example,
    ''' PropertyName "Material" with PropertyValue "Steel" gives "Material = Steel" for EQUALS and
    ''' "Steel ∈ Material" for CONTAINS.
    ''' </summary>
    Private Function GetPropertyCondition(condition As Core.Condition) As String
        ' Conditions without property filtering show an empty cell rather than an operator.
        If Not condition.WithProperties Then
            Return String.Empty
        End If

        Select Case condition.PropertyRule
            Case PropertyRule.EQUALS
                Return condition.PropertyName & " = " & condition.PropertyValue
            Case PropertyRule.NOT_EQUALS
                Return condition.PropertyName & " ≠ " & condition.PropertyValue
            Case PropertyRule.CONTAINS
                Return condition.PropertyValue & " ∈ " & condition.PropertyName
            Case PropertyRule.NOT_CONTAINS
                Return condition.PropertyValue & " ∉ " & condition.PropertyName
            Case Else
                ' Any other rule throws. Because this is called from the Conditions setter, one
                ' such condition stops the list from filling past that row.
                Throw New NotSupportedException()
        End Select
    End Function

    ''' <summary>
    ''' Loads the chosen favorite unless the selection came from the Favorite setter. If the
    ''' presenter reports PARAMS_EXIST, the user chooses among three options: Yes overwrites through
    ''' OverWriteFavoriteCmd(False), No adds through AddFavoriteCmd, and any other answer leaves
    ''' things as they are.
    ''' </summary>
    Private Sub swftscbFavoritesStep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swftscbFavoritesStep.SelectedIndexChanged
        Try
            If Not _ExecuteLoadFavorite Then
                _ExecuteLoadFavorite = True
                Exit Sub
            End If
            RaiseEvent LoadFavoriteCmd()
            ' SectionAdded follows each successful load so listeners refresh the sections that the
            ' favorite may have introduced.
            RaiseEvent SectionAdded()
        Catch ex As DocBundleException When ex.Code = DocBundleErrorCode.PARAMS_EXIST
            Try
                Select Case WindowsFormTools.GetWindowsFormTools.ShowPrompt(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg010", "", "", "", "", "", ""), _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg011", "", "", "", "", "", ""), _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg012", "", "", "", "", "", ""), _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg013", "", "", "", "", "", ""), _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg014", "", "", "", "", "", ""))
                    Case DialogResult.Yes
                        RaiseEvent OverWriteFavoriteCmd(False)
                        RaiseEvent SectionAdded()
                    Case DialogResult.No
                        RaiseEvent AddFavoriteCmd()
                        RaiseEvent SectionAdded()
                End Select
            Catch ex2 As Exception
                FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex2)
            End Try
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    'Supression d'un favori
    Private Event DeleteFavorite() Implements IAdvancedAddView.DeleteFavoriteCmd

    Private Sub swflvExportFormats_DoubleClick(sender As Object, e As EventArgs) Handles swflvExportFormats.DoubleClick
        Try
            ShowConditionEditForm()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ModifierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModifierToolStripMenuItem.Click
        Try
            ShowConditionEditForm()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected row is edited, even when several rows are selected.
    ''' </summary>
    Private Sub ShowConditionEditForm()
        If swflvExportFormats.SelectedItems.Count > 0 Then
            Dim condition As Condition = DirectCast(swflvExportFormats.SelectedItems(0).Tag, Condition)

            Me.ShowConditionForm(condition)
        End If
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try
            ' Deletion requires a non-empty favorite name in the combo text and a Yes in the
            ' confirmation. The private DeleteFavorite event is what the interface exposes as
            ' DeleteFavoriteCmd.
            If swftscbFavoritesStep.Text <> "" AndAlso Me.Invoke(Function() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg074", swftscbFavoritesStep.Text, "", "", "", "", ""), "DocBundle", MessageBoxButtons.YesNo, MessageBoxIcon.Question)) = DialogResult.Yes Then
                RaiseEvent DeleteFavorite()
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub swflvExportFormats_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvExportFormats.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                DeleteSelectedItems()
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Raises one DeleteConditionCmd per selected row, using the Id of the Condition stored in the
    ''' row's Tag. Removing rows is left to the presenter, which pushes a new list back through
    ''' Conditions.
    ''' </summary>
    Private Sub DeleteSelectedItems()
        If swflvExportFormats.SelectedItems IsNot Nothing Then
            For Each item As ListViewItem In swflvExportFormats.SelectedItems
                RaiseEvent DeleteConditionCmd(DirectCast(item.Tag, Condition).Id)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Centers the form over its owner. For example, with the owner at X 100, owner width 800 and
    ''' form width 400, the new X is 100 + 400 - 200 = 300.
    ''' </summary>
    Private Sub AdvancedAddFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            If Me.Owner IsNot Nothing Then
                Me.Location = New Point(Me.Owner.Location.X + Me.Owner.Width / 2 - Me.Width / 2, Me.Owner.Location.Y + Me.Owner.Height / 2 - Me.Height / 2)
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Assigning the property to itself re-runs its setter, so TextBox1 follows the checkbox state
    ''' whenever it changes.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Try
            Me.AddUsedInFiles = AddUsedInFiles
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' This handler fires on both checking and unchecking of the folder radio, so it covers
    ''' switching back to file mode too. It expands the matching panel, collapses the other, moves
    ''' the radio between two fixed vertical positions and notifies the presenter with
    ''' AnalyseModeChanged.
    ''' </summary>
    Private Sub swfrbFolder_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbFolder.CheckedChanged
        Try
            If swfrbFolder.Checked Then
                upFile.Expand = False
                upFolder.Expand = True

                swfrbFolder.Location = New Point(swfrbFolder.Location.X, 66)
            Else
                upFile.Expand = True
                upFolder.Expand = False

                swfrbFolder.Location = New Point(swfrbFolder.Location.X, 260)
            End If
            ' The file panel's controls are localized again after each expand or collapse.
            upFile.AllControlLocalize(False)
            RaiseEvent AnalyseModeChanged(Me, EventArgs.Empty)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Picks a folder starting at the vault's local root. The folder is reported only when the
    ''' dialog returns OK with a non-empty path.
    ''' </summary>
    Private Sub swfbFolder_Click(sender As Object, e As EventArgs) Handles swfbFolder.Click
        Try
            Dim select_folder = _Shared.Standard.mcControl.OpenFolderDialog()

            select_folder.InitialDirectory = EdmVault.RootFolder.LocalPath
            select_folder.Title = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg111", "", "", "", "", "", "")

            If select_folder.ShowDialog(Handle) = DialogResult.OK AndAlso Not String.IsNullOrEmpty(select_folder.SelectedPath) Then
                RaiseEvent FolderSelected(select_folder.SelectedPath)
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub swftscbFavoritesStep_Click(sender As Object, e As EventArgs) Handles swftscbFavoritesStep.Click
    End Sub

    Private Sub swfrbFile_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbFile.CheckedChanged
    End Sub

    Private Sub swfrbFile_ClientSizeChanged(sender As Object, e As EventArgs) Handles swfrbFile.ClientSizeChanged
    End Sub

    ''' <summary>
    ''' Saves to the favorite named in the combo. When no name is present, it falls back to the
    ''' add-favorite prompt. The save here always overwrites, since the name is taken to be an
    ''' existing favorite.
    ''' </summary>
    Private Sub stSaveFavorite_Click(sender As Object, e As EventArgs) Handles stSaveFavorite.Click
        Try
            If swftscbFavoritesStep.Text = "" Then
                swftsbAddFavorite_Click(Nothing, Nothing)
            Else
                Try
                    RaiseEvent SaveFavoriteCmd(swftscbFavoritesStep.Text, True, False)
                Catch ex2 As DocBundleException When ex2.Code = DocBundleErrorCode.EmptyConditionList
                    Me.Invoke(Function() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg189", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Exclamation))
                End Try
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub swftsSteps_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles swftsSteps.ItemClicked
    End Sub

    'AddCondition
    Public Event AddConditionCmd(condition As Condition) Implements IAdvancedAddView.AddConditionCmd

    ''' <summary>
    ''' The remaining auto-implemented properties (RefFileId, RefFolderId, LastSavedPath, Id,
    ''' EdmFileId, EdmFolderId, EdmVault, IsTaskMode, FolderId, BundleId, AdvName) hold whatever the
    ''' caller or presenter assigns. They have no control behind them.
    ''' </summary>
    Public Property RefFileId As Integer Implements IAdvancedAddView.RefFileId

    ''' <summary>
    ''' Backed by the destination text box, so the path shown is the value read back.
    ''' </summary>
    Public Property RefFilePath As String Implements IAdvancedAddView.RefFilePath
        Get
            Return swftbDestinationFolder.Text
        End Get
        Set
            swftbDestinationFolder.Text = Value
        End Set
    End Property


    Public Property RefFolderId As Integer Implements IAdvancedAddView.RefFolderId

    Public Property LastSavedPath As String Implements IAdvancedAddView.LastSavedPath

    ''' <summary>
    ''' The list is kept in the ListView's Tag, and the getter returns the list last assigned. The
    ''' context argument is used only by the setter to resolve section names.
    ''' </summary>
    Public Property Conditions(context As Context) As List(Of Condition) Implements IAdvancedAddView.Conditions
        Get
            Return swflvExportFormats.Tag
        End Get
        Set(Value As List(Of Condition))
            ' Setting the list clears and refills the rows. Each row keeps its Condition in Tag
            ' for the edit and delete handlers.
            Me.swflvExportFormats.Items.Clear()
            swflvExportFormats.Tag = Value

            If Value IsNot Nothing AndAlso Value.Count > 0 Then
                For Each condition As Condition In Value
                    Dim section As Section = condition.GetSection(context)

                    ' The section is looked up through the context first. If that fails, it falls
                    ' back to the section of the condition's favorite item. A condition with
                    ' neither stays in the Tag list but gets no row.
                    If section Is Nothing Then
                        If condition.FavoriteItem Is Nothing Then
                            Continue For
                        End If

                        section = condition.FavoriteItem.Section

                        If section Is Nothing Then
                            Continue For
                        End If
                    End If

                    ' The row has three columns. The first is the section name. The second is the
                    ' translated all-types label when AllDocumentType is set, the extensions when
                    ' OnlyExtensions is set, or empty otherwise. The third is the property text,
                    ' which appears only when AllDocumentType is off.
                    Dim item As New ListViewItem({section.GetName(context, False), If(condition.AllDocumentType, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg006", "", "", "", "", "", ""), If(condition.OnlyExtensions, condition.Extensions, "")), If(Not condition.AllDocumentType, GetPropertyCondition(condition), "")}, "Folder.png") With {.Tag = condition}

                    swflvExportFormats.Items.Add(item)
                Next
            End If

            ' The delete button state is recomputed because clearing the rows drops any selection.
            Me.EnableDisable()
        End Set
    End Property

    Public Event DeleteConditionCmd(conditionid As Integer) Implements IAdvancedAddView.DeleteConditionCmd

    Public Property Id As Integer Implements IAdvancedAddView.Id

    Public Event ValidateAdvancedAddSettingsCmd() Implements IAdvancedAddView.ValidateAdvancedAddSettingsCmd

    Public Property EdmFileId As Integer Implements IAdvancedAddView.EdmFileId

    Public Property EdmFolderId As Integer Implements IAdvancedAddView.EdmFolderId

    Public Property EdmVault As EPDM.Interop.epdm.EdmVault5 Implements IAdvancedAddView.EdmVault

    Public Event AddAsmCmd(edmfiles As EPDM.Interop.epdm.EdmStrLst5) Implements IAdvancedAddView.AddAsmCmd

    Public Event ApplyAdvancedAddSettingsCmd() Implements IAdvancedAddView.ApplyAdvancedAddSettingsCmd

    ''' <summary>
    ''' The combo items mirror the assigned list, and the list itself is kept in ComboBox1.Tag. A
    ''' Nothing or empty list leaves the combo with no items.
    ''' </summary>
    Public Property Configurations As List(Of String) Implements IAdvancedAddView.Configurations
        Get
            Return CType(ComboBox1.Tag, List(Of String))
        End Get
        Set(Value As List(Of String))
            ComboBox1.Items.Clear()
            ComboBox1.Tag = Value

            If Value IsNot Nothing AndAlso Value.Count > 0 Then
                For Each config As String In Value
                    ComboBox1.Items.Add(config)
                Next
            End If
        End Set
    End Property

    Public Property ConfigName As String Implements IAdvancedAddView.ConfigName
        Get
            Return ComboBox1.SelectedItem
        End Get
        Set(Value As String)
            ' Selects the first combo item equal to the value. When nothing matches, the previous
            ' selection is left unchanged.
            Dim i As Integer = 0
            Dim ismatching As Boolean = False
            While Not ismatching AndAlso i < ComboBox1.Items.Count
                If Value.Equals(ComboBox1.Items(i)) Then
                    ismatching = True
                    ComboBox1.SelectedItem = ComboBox1.Items(i)
                End If
                i += 1
            End While
        End Set
    End Property

    Public Event AddFavoriteCmd() Implements IAdvancedAddView.AddFavoriteCmd

    ''' <summary>
    ''' Selecting a favorite by name stays silent. _ExecuteLoadFavorite is lowered around the
    ''' assignment so SelectedIndexChanged skips LoadFavoriteCmd. It is raised again afterwards in
    ''' case the selection did not change and no event fired.
    ''' </summary>
    Public Property Favorite As String Implements IAdvancedAddView.Favorite
        Get
            Return swftscbFavoritesStep.SelectedItem
        End Get
        Set(Value As String)
            If Not Value Is Nothing Then
                Dim i As Integer = 0
                Dim ismatching As Boolean = False
                While Not ismatching AndAlso i < swftscbFavoritesStep.Items.Count
                    If Value.Equals(swftscbFavoritesStep.Items(i)) Then
                        ismatching = True
                        _ExecuteLoadFavorite = False
                        swftscbFavoritesStep.SelectedItem = swftscbFavoritesStep.Items(i)
                        _ExecuteLoadFavorite = True
                    End If
                    i += 1
                End While
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Configurations: the list is kept in Tag and the items are rebuilt on every
    ''' assignment.
    ''' </summary>
    Public Property Favorites As List(Of String) Implements IAdvancedAddView.Favorites
        Get
            Return CType(swftscbFavoritesStep.Tag, List(Of String))
        End Get
        Set(Value As List(Of String))
            swftscbFavoritesStep.Items.Clear()
            swftscbFavoritesStep.Tag = Value

            If Value IsNot Nothing AndAlso Value.Count > 0 Then
                For Each change As String In Value
                    swftscbFavoritesStep.Items.Add(change)
                Next
            End If
        End Set
    End Property

    Public Event LoadFavoriteCmd() Implements IAdvancedAddView.LoadFavoriteCmd

    Public Event OverWriteFavoriteCmd(force As Boolean) Implements IAdvancedAddView.OverWriteFavoriteCmd

    Public Event SaveFavoriteCmd(favoriteName As String, overwrite As Boolean, flag As Boolean) Implements IAdvancedAddView.SaveFavoriteCmd

    Public Event ShowHelpCmd() Implements IAdvancedAddView.ShowHelpCmd

    Public Event SectionAdded() Implements IAdvancedAddView.SectionAdded

    Public Property IsTaskMode As Boolean Implements IAdvancedAddView.IsTaskMode

    ''' <summary>
    ''' Shares swfbApply.Enabled with EnableApply, so either member can toggle the apply button.
    ''' </summary>
    Public Property CanExecuteVaidateCmd As Boolean Implements IAdvancedAddView.CanExecuteVaidateCmd
        Get
            Return swfbApply.Enabled
        End Get
        Set
            swfbApply.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter also enables or disables the file-types box, so the types can be edited only
    ''' while "used in files" is checked.
    ''' </summary>
    Public Property AddUsedInFiles As Boolean Implements IAdvancedAddView.AddUsedInFiles
        Get
            Return CheckBox1.Checked
        End Get
        Set
            CheckBox1.Checked = Value
            TextBox1.Enabled = Value
        End Set
    End Property

    Public Property UsedInFilesTypes As String Implements IAdvancedAddView.UsedInFilesTypes
        Get
            ' Normalizes the typed list by dropping spaces and turning commas into semicolons. For
            ' example, "sldprt, slddrw" becomes "sldprt;slddrw".
            Return TextBox1.Text.Replace(" ", "").Replace(",", ";")
        End Get
        Set
            TextBox1.Text = Value
        End Set
    End Property

    Public Property InsertHeadFile As Boolean Implements IAdvancedAddView.InsertHeadFile
        Get
            Return CheckBox2.Checked
        End Get
        Set
            CheckBox2.Checked = Value
        End Set
    End Property

    Public Property AnalyseMode As Core.AnalyseMode Implements IAdvancedAddView.AnalyseMode
        Get
            ' Throws when neither radio button is checked.
            If swfrbFile.Checked Then
                Return Core.AnalyseMode.FILE
            ElseIf swfrbFolder.Checked Then
                Return Core.AnalyseMode.FOLDER
            Else
                Throw New NotSupportedException
            End If
        End Get
        Set
            ' Values other than FILE and FOLDER leave the radio buttons as they are. Checking
            ' swfrbFolder also triggers its panel switch.
            Select Case Value
                Case Core.AnalyseMode.FILE
                    swfrbFile.Checked = True
                Case Core.AnalyseMode.FOLDER
                    swfrbFolder.Checked = True
            End Select
        End Set
    End Property

    Public Property RefFolderPath As String Implements IAdvancedAddView.RefFolderPath
        Get
            Return TextBox2.Text
        End Get
        Set(value As String)
            TextBox2.Text = value
        End Set
    End Property

    Public Property SubFolder As Boolean Implements IAdvancedAddView.SubFolder
        Get
            Return CheckBox3.Checked
        End Get
        Set(value As Boolean)
            CheckBox3.Checked = value
        End Set
    End Property

    Public Property DrawSameNamed3D As Boolean Implements IAdvancedAddView.DrawSameNamed3D
        Get
            Return swfcbDrawNamed3D.Checked
        End Get
        Set(value As Boolean)
            swfcbDrawNamed3D.Checked = value
        End Set
    End Property

    Public Property DrawSameFolder3D As Boolean Implements IAdvancedAddView.DrawSameFolder3D
        Get
            Return swfcbDrawSameFolder3D.Checked
        End Get
        Set(Value As Boolean)
            swfcbDrawSameFolder3D.Checked = Value
        End Set
    End Property

    Public Property DrawSameReferencedConfiguration As Boolean Implements IAdvancedAddView.DrawSameReferencedConfiguration
        Get
            Return swfcbDrawSameReferencedConfiguration.Checked
        End Get
        Set(Value As Boolean)
            swfcbDrawSameReferencedConfiguration.Checked = Value
        End Set
    End Property

    Public Property ISAllSectionConditionIsTrue As Boolean Implements IAdvancedAddView.ISAllSectionConditionIsTrue
        Get
            Return swfcbAddDocOnSectionIfAllIsTrue.Checked
        End Get
        Set(Value As Boolean)
            swfcbAddDocOnSectionIfAllIsTrue.Checked = Value
        End Set
    End Property

    Public Event FolderSelected(path As String) Implements IAdvancedAddView.FolderSelected

    Public Property FolderId As Integer Implements IAdvancedAddView.FolderId
    Public Event SaveAdvancedAddSettingsCmd() Implements IAdvancedAddView.SaveAdvancedAddSettingsCmd

    Public Event AnalyseModeChanged(sender As Object, e As EventArgs) Implements IAdvancedAddView.AnalyseModeChanged

    Public Event AddAsmCmdForMock(path As String) Implements IAdvancedAddView.AddAsmCmdForMock

    Public Event AddeFileCmdForMock(file As ePDMFile) Implements IAdvancedAddView.AddeFileCmdForMock

    Public Property BundleId As Integer Implements IAdvancedAddView.BundleId

    Public Property AdvName As String Implements IAdvancedAddView.AdvName

    ''' <summary>
    ''' Read by swfbApply_Click to decide whether the save command is raised before applying.
    ''' </summary>
    Public Property CreateLinkToProject As Boolean Implements IAdvancedAddView.CreateLinkToProject
        Get
            Return CheckBox4.Checked
        End Get
        Set(value As Boolean)
            CheckBox4.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Controls only whether the user can change the project-link checkbox, not its checked state.
    ''' </summary>
    Public Property CanCreateLinkToProject As Boolean Implements IAdvancedAddView.CanCreateLinkToProject
        Get
            Return CheckBox4.Enabled
        End Get
        Set(value As Boolean)
            CheckBox4.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Lets the presenter toggle the apply button, the same control that CanExecuteVaidateCmd reads
    ''' and writes.
    ''' </summary>
    Public Sub EnableApply(enable As Boolean) Implements IAdvancedAddView.EnableApply
        swfbApply.Enabled = enable
    End Sub

End Class
End Namespace

' Holds the settings dialog for one document-bundle section, behind the ISectionSettingsView
' interface. Load configures the file-name builder controls and restores the saved window state,
' then starts a background thread that builds a SectionSettingsPresenter around the form. Setters
' that touch controls marshal through Me.Invoke, so that thread can fill them safely. Three radio
' buttons are kept mutually exclusive and choose the obtain-files mode, which file-name control
' FileName reads and which panels show. Apply checks the inputs, raises ValidateCmd, closes, then
' raises ValidateCmdEnded, while Cancel on a new section deletes it through BundleService.
Imports DocBundle.Core
Imports DocBundle.View
Imports DocBundle.Presenter
Imports myPDMStandard2013
Imports EPDM.Interop.epdm

Namespace Forms
Partial Public Class SectionSettingsFrm
    Implements ISectionSettingsView

    Public Property SectionName As String
    Public Property IsNewSection As Boolean

    ''' <summary>
    ''' Runs once on the UI thread, and any exception is logged rather than shown. EdmVault,
    ''' IsTaskMode, SectionName and BundleCreationType must be set before the form loads, because
    ''' the steps below read them.
    ''' </summary>
    Private Sub SectionSettingsFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'Autorise tous les types de fichiers pour les variables
            UcConcatFileName1.mcShowFirstSonVar = True
            UcConcatFileName1.mcShowFixValue = True
            UcConcatFileName1.mcShowListCounter = False
            UcConcatFileName1.mcShowPDMVar = True
            UcConcatFileName1.mcShowPDMVarFolder = True
            UcConcatFileName1.mcShowSysVar = True

            UcConcatFileName2.mcShowFirstSonVar = True
            UcConcatFileName2.mcShowFixValue = True
            UcConcatFileName2.mcShowListCounter = False
            UcConcatFileName2.mcShowPDMVar = True
            UcConcatFileName2.mcShowPDMVarFolder = True
            UcConcatFileName2.mcShowSysVar = True

            UcConcatFileName3.mcShowFirstSonVar = True
            UcConcatFileName3.mcShowFixValue = True
            UcConcatFileName3.mcShowListCounter = False
            UcConcatFileName3.mcShowPDMVar = True
            UcConcatFileName3.mcShowPDMVarFolder = True
            UcConcatFileName3.mcShowSysVar = True

            UcConcatFileName5.mcShowFirstSonVar = True
            UcConcatFileName5.mcShowFixValue = True
            UcConcatFileName5.mcShowListCounter = False
            UcConcatFileName5.mcShowPDMVar = True
            UcConcatFileName5.mcShowPDMVarFolder = True
            UcConcatFileName5.mcShowSysVar = True

            GroupingAttributeUcConcatFileName.mcShowFirstSonVar = True
            GroupingAttributeUcConcatFileName.mcShowFixValue = True
            GroupingAttributeUcConcatFileName.mcShowListCounter = False
            GroupingAttributeUcConcatFileName.mcShowPDMVar = True
            GroupingAttributeUcConcatFileName.mcShowPDMVarFolder = True
            GroupingAttributeUcConcatFileName.mcShowSysVar = True

            ' Applies the translated texts first, then restores the stored form state.
            ' SaveFormState, hooked just below, writes that state back when the form closes.
            _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            _Shared.Standard.mcControl.GetFormState3(Me, False, "", "", "", "", False)

            AddHandler Me.FormClosed, AddressOf Me.SaveFormState

            ' The names "Text" and "Value" match the members of the anonymous items that
            ' ExportFormats adds to ComboBox1.
            WindowsFormTools.GetWindowsFormTools.SetMembers(Me.ComboBox1, "Text", "Value")
            LoadAllConcatFileNameControls()

            ' The presenter is built off the UI thread, so the property setters it reaches wrap
            ' their control access in Me.Invoke.
            Dim oPresenterLoaderThread As New Threading.Thread(AddressOf LoadPresenter)
            oPresenterLoaderThread.Start()


            ' The form caption and the header panel both get the same translated message, with
            ' SectionName as its argument.
            Me.Text = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg051", SectionName, "", "", "", "", "")
            Me.UserPanel8.Text = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg051", SectionName, "", "", "", "", "")

            'Qd on crée une section de groupe manuellement, il ne faut pas qu'il y ait le regroupement auto
            Me.AutoGrouping = False
            ' Et la commande Synchro Section n'est pas active, il faut attendre qu'au moins un PDF ait été joint au groupe, pour activer la commande Validez
            EnableSaving(False)

            ' Called directly because setting AutoGrouping to False raises no CheckedChanged when
            ' the box is already unchecked. Without this call, the grouping attribute control
            ' could stay enabled.
            AutoGroupingCheckBox_CheckedChanged(Me, EventArgs.Empty)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Each control loads its data from the current EdmVault in the user's language, so the vault
    ''' must already be assigned.
    ''' </summary>
    Private Sub LoadAllConcatFileNameControls()
        UcConcatFileName2.loadData(EdmVault, _Shared.Standard.iLanguage)
        UcConcatFileName3.loadData(EdmVault, _Shared.Standard.iLanguage)
        UcConcatFileName5.loadData(EdmVault, _Shared.Standard.iLanguage)
        UcConcatFileName1.loadData(EdmVault, _Shared.Standard.iLanguage)
        GroupingAttributeUcConcatFileName.loadData(EdmVault, _Shared.Standard.iLanguage)
    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Try
            ' Cancelling a section that is being created deletes it from the shared context.
            ' Sections.First throws if no section has SectionId, and the inner catch then keeps
            ' the form open.
            If Me.IsNewSection Then
                'Dans ce cas on supprime la section
                Try
                    'Dans le cas où au moins un PDF a été joint au groupe, alors il faut annuler la totalité des opérations de création de groupe
                    ' The editor that owns this form takes the section out of its tree as well.
                    Call New Services.BundleService(TryCast(Me.Owner, IMainView)).Delete(New List(Of Node) From {_Shared.G_context.Data.Sections.First(Function(s) s.Id = Me.SectionId)}, False, False, False, True)

                Catch ex As Exception
                    ' A failure while undoing a new section is logged and the form stays open.
                    FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
                    Return
                End Try

            End If
            Me.Close()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Guard shared by the three radio handlers. Setting Checked on a sibling raises that sibling's
    ''' handler, which returns at once while this flag is set, so one click does one pass. The
    ''' Finally block always clears it.
    ''' </summary>
    Private _InterExecution As Boolean = False
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        Try
            If _InterExecution Then Return
            _InterExecution = True
            ' Example: checking RadioButton3 clears RadioButton4 and RadioButton1. Their handlers
            ' run but return early, and VisibleInVisible runs once.
            Dim bValue As Boolean = RadioButton4.Checked
            RadioButton3.Checked = Not bValue
            RadioButton1.Checked = Not bValue
            VisibleInVisible()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        Finally
            _InterExecution = False
        End Try
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        Try
            If _InterExecution Then Return
            _InterExecution = True
            Dim bValue As Boolean = RadioButton3.Checked
            RadioButton4.Checked = Not bValue
            RadioButton1.Checked = Not bValue
            VisibleInVisible()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        Finally
            _InterExecution = False
        End Try
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        Try
            If _InterExecution Then Return
            _InterExecution = True
            Dim bValue As Boolean = RadioButton1.Checked
            RadioButton4.Checked = Not bValue
            RadioButton3.Checked = Not bValue
            VisibleInVisible()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        Finally
            _InterExecution = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows or expands the panels that match the checked radio button. UserPanel1 appears only for
    ''' folder-based bundles. UserPanel9 appears only for folder-based bundles when RadioButton1 is
    ''' unchecked.
    ''' </summary>
    Private Sub VisibleInVisible()
        UserPanel10.Expand = RadioButton3.Checked
        UserPanel11.Expand = RadioButton4.Checked

        UserPanel1.Visible = (BundleCreationType = Core.BundleCreationType.FOLDER)
        UserPanel1.Expand = RadioButton1.Checked

        UserPanel9.Visible = (BundleCreationType = Core.BundleCreationType.FOLDER) AndAlso (Not RadioButton1.Checked)
        ' The height is also set to 0 when hidden, so the hidden panel takes up no layout space,
        ' and is set back to 98 when shown.
        If UserPanel9.Visible Then
            UserPanel9.Height = 98
        Else
            UserPanel9.Height = 0
        End If

        UserPanel11.AllControlLocalize(False)
    End Sub

    Private Sub swfbApply_Click(sender As Object, e As EventArgs) Handles swfbApply.Click
        Try
            ' A file name is always required, and a location is also required in
            ' RETRIEVE_EXISTING_FILES mode. The exception thrown here is caught by the outer
            ' Catch, logged, and the form stays open.
            If String.IsNullOrEmpty(Me.FileName) OrElse (Me.ObtainFilesMode = Core.ObtainFilesMode.RETRIEVE_EXISTING_FILES AndAlso String.IsNullOrEmpty(Me.Location)) Then
                Throw New DocBundleException(DocBundleErrorCode.CANNOT_CREATE_EMPTY_SECTION_SETTINGS, Nothing)
            End If
            ' Only the auto-grouping-with-subfolders error is turned into a message box, and the
            ' dialog stays open for correction. Any other exception from a ValidateCmd handler
            ' reaches the outer Catch, so neither Close nor ValidateCmdEnded runs.
            Try
                RaiseEvent ValidateCmd()
            Catch ex As DocBundleException When ex.Code = DocBundleErrorCode.CannotAutoGroupingSectionWithSubFolders
                MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg147", "", "", "", "", "", ""), "DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End Try

            Me.Close()

            ' Raised after Close, so its handlers run once the dialog has been closed.
            RaiseEvent ValidateCmdEnded()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The presenter is not kept here. It is handed this view through its constructor.
    ''' </summary>
    Private Sub LoadPresenter()
        Dim oPresenter As New SectionSettingsPresenter(Me)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' The merge check box is usable only at this one fixed index. Saving is enabled once
            ' any format is selected, because SelectedIndex is -1 when nothing is selected.
            Me.swfcbMerge.Enabled = ComboBox1.SelectedIndex = 31
            EnableSaving(ComboBox1.SelectedIndex >= 0)
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub SectionSettingsFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'Placer la fenêtre de configuration au centre de SW
        If Me.Owner IsNot Nothing Then
            ' Centres the dialog over its owner. Example: an owner at X=100 with width 800 and a
            ' dialog of width 400 give X = 100 + 400 - 200 = 300.
            MyBase.Location = New Point(CInt(Me.Owner.Location.X + Me.Owner.Width / 2 - Me.Width / 2), CInt(Me.Owner.Location.Y + Me.Owner.Height / 2 - Me.Height / 2))
        End If
    End Sub
    Private Sub SaveFormState(sender As Object, e As FormClosedEventArgs)
        _Shared.Standard.mcControl.SaveFormState2(Me, False, "", "", "", "")
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub


    Public Sub EnableSaving(enable As Boolean) Implements ISectionSettingsView.EnableSaving
        swfbApply.Enabled = enable
    End Sub

    ''' <summary>
    ''' The grouping attribute can be edited only while automatic grouping is checked.
    ''' </summary>
    Private Sub AutoGroupingCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles AutoGroupingCheckBox.CheckedChanged
        Me.GroupingAttributeUcConcatFileName.Enabled = AutoGroupingCheckBox.Checked
    End Sub

    Public Property ExportFormat As FileExtension Implements ISectionSettingsView.ExportFormat
        Get
            ' Late-bound read of the anonymous item's Value member.
            Return ComboBox1.SelectedItem.Value
        End Get
        Set(value As FileExtension)
            ' Linear search that selects the first item whose Value equals value. If no item
            ' matches, the current selection is left unchanged.
            Me.Invoke(Sub()
                          Dim iIndex As Integer = 0
                          Dim bFound As Boolean = False
                          While (Not bFound) AndAlso (iIndex < ComboBox1.Items.Count)
                              If ComboBox1.Items.Item(iIndex).Value = value Then
                                  bFound = True
                                  ComboBox1.SelectedItem = ComboBox1.Items.Item(iIndex)
                              End If
                              iIndex += 1
                          End While
                      End Sub)

        End Set
    End Property

    Public Property FileName As String Implements ISectionSettingsView.FileName
        Get
            ' Reads the name from the control that belongs to the checked mode, using the same
            ' radio-to-mode mapping as ObtainFilesMode.
            If Me.RadioButton3.Checked Then
                Return UcConcatFileName2.TextValue
            ElseIf Me.RadioButton1.Checked Then
                Return UcConcatFileName1.TextValue
            Else
                Return UcConcatFileName5.TextValue
            End If
        End Get
        Set(value As String)
            ' Writes all three mode controls, so switching mode afterwards still shows the same
            ' name.
            Me.Invoke(Sub()
                          UcConcatFileName2.TextValue = value
                          UcConcatFileName5.TextValue = value
                          UcConcatFileName1.TextValue = value
                      End Sub)
        End Set
    End Property

    Public Property ObtainFilesMode As ObtainFilesMode Implements ISectionSettingsView.ObtainFilesMode
        Get
            ' Mapping: RadioButton3 gives existing files, RadioButton1 gives source files, and
            ' otherwise files are generated.
            If RadioButton3.Checked Then Return Core.ObtainFilesMode.RETRIEVE_EXISTING_FILES
            If RadioButton1.Checked Then Return Core.ObtainFilesMode.RETRIEVE_SOURCE_FILES
            Return Core.ObtainFilesMode.GENERATE_FILES
        End Get
        Set(value As ObtainFilesMode)
            ' Checking a radio button raises its CheckedChanged handler, which clears the other
            ' two and refreshes the panels.
            Me.Invoke(Sub()
                          Select Case value
                              Case Core.ObtainFilesMode.RETRIEVE_EXISTING_FILES
                                  Me.RadioButton3.Checked = True
                              Case Core.ObtainFilesMode.RETRIEVE_SOURCE_FILES
                                  Me.RadioButton1.Checked = True
                              Case Else
                                  Me.RadioButton4.Checked = True
                          End Select
                      End Sub)

        End Set
    End Property

    Private _Id As Integer
    Public Property Id As Integer Implements ISectionSettingsView.Id
        Get
            Return _Id
        End Get
        Set(value As Integer)
            _Id = value
        End Set
    End Property


    ''' <summary>
    ''' Location is read only for RETRIEVE_EXISTING_FILES in the Apply check, where it must not be
    ''' empty.
    ''' </summary>
    Public Property Location As String Implements ISectionSettingsView.Location
        Get
            Return UcConcatFileName3.TextValue
        End Get
        Set(value As String)
            Me.Invoke(Sub()
                          UcConcatFileName3.TextValue = value
                      End Sub)
        End Set
    End Property

    Property MergePdfs As Boolean Implements View.ISectionSettingsView.MergePdfs
        Get
            Return swfcbMerge.Checked
        End Get
        Set(value As Boolean)
            Me.Invoke(Sub()
                          swfcbMerge.Checked = value
                      End Sub)

        End Set

    End Property

    ''' <summary>
    ''' Cancel uses SectionId to find the section to delete in the shared context.
    ''' </summary>
    Private _SectionId As Integer
    Public Property SectionId As Integer Implements ISectionSettingsView.SectionId
        Get
            Return _SectionId
        End Get
        Set(value As Integer)
            _SectionId = value
        End Set
    End Property

    Public Event ValidateCmd As Action Implements ISectionSettingsView.ValidateCmd

    Private _EdmFileId As Integer
    Property EdmFileId As Integer Implements ISectionSettingsView.EdmFileId
        Set(value As Integer)
            _EdmFileId = value
        End Set
        Get
            Return _EdmFileId
        End Get
    End Property

    Private _EdmFolderId As Integer
    Property EdmFolderId As Integer Implements ISectionSettingsView.EdmFolderId
        Set(value As Integer)
            _EdmFolderId = value
        End Set
        Get
            Return _EdmFolderId
        End Get
    End Property

    Private _EdmVault As EdmVault5
    Property EdmVault As EdmVault5 Implements ISectionSettingsView.EdmVault
        Set(value As EdmVault5)
            _EdmVault = value
        End Set
        Get
            Return _EdmVault
        End Get
    End Property

    Public Event ValidateCmdEnded As Action Implements ISectionSettingsView.ValidateCmdEnded


    WriteOnly Property ShowSldworkPart As Boolean Implements View.ISectionSettingsView.ShowSldworkPart
        Set(value As Boolean)
            ' VisibleInVisible runs right after this and sets UserPanel9 visibility again from
            ' BundleCreationType and RadioButton1.
            Me.Invoke(Sub()
                          UserPanel9.Visible = value
                          Me.VisibleInVisible()
                      End Sub)

        End Set
    End Property

    Property ExportFormats As List(Of Core.FileExtension) Implements View.ISectionSettingsView.ExportFormats
        Get
            ' The Tag keeps the list given to the setter, so the getter returns that same list
            ' rather than rebuilding it from the items.
            Return ComboBox1.Tag
        End Get
        Set(value As List(Of Core.FileExtension))
            Me.Invoke(Sub()
                          ' Clearing first means each call replaces the choices. A null or empty
                          ' list leaves the combo empty and stores that value in Tag.
                          ComboBox1.Items.Clear()
                          ComboBox1.Tag = value
                          If value IsNot Nothing AndAlso value.Count > 0 Then
                              For Each item In value
                                  ' The first character of the extension is dropped for display.
                                  ' For example, ".pdf" would be shown as "pdf", while Value keeps
                                  ' the enum value.
                                  ComboBox1.Items.Add(New With {.Text = Core.Extension.FileExtensionMgr.GetExtension(item).Remove(0, 1), .Value = item})
                              Next
                          End If
                      End Sub)
        End Set
    End Property

    ''' <summary>
    ''' Passed to FormLogger on every logged exception.
    ''' </summary>
    Public Property IsTaskMode As Boolean Implements ISectionSettingsView.IsTaskMode

    ''' <summary>
    ''' Read by VisibleInVisible, where only the FOLDER value shows UserPanel1 and UserPanel9.
    ''' </summary>
    Public Property BundleCreationType As BundleCreationType Implements ISectionSettingsView.BundleCreationType

    Public Property AutoGrouping As Boolean Implements View.ISectionSettingsView.AutoGrouping
        Get
            Return Me.AutoGroupingCheckBox.Checked
        End Get
        Set(value As Boolean)
            ' Setting the check box raises its CheckedChanged handler only when the value actually
            ' changes, and that handler enables or disables the grouping attribute control.
            Me.Invoke(Sub()
                          Me.AutoGroupingCheckBox.Checked = value
                      End Sub)
        End Set
    End Property

    Public Property GroupingAttribute As String Implements View.ISectionSettingsView.GroupingAttribute
        Get
            Return Me.GroupingAttributeUcConcatFileName.TextValue
        End Get
        Set(value As String)
            Me.Invoke(Sub()
                          Me.GroupingAttributeUcConcatFileName.TextValue = value
                      End Sub)

        End Set
    End Property
End Class
End Namespace

' Runs a three-page settings wizard for a document bundle kept in the PDM vault. It also serves as
' the ISettingsView on which Presenter.SettingsPresenter is built. Its properties map bundle
' options onto checkboxes, radio buttons and text fields, its Cmd and Clicked events carry user
' requests out of the form, and its Show…View methods open the matching modal dialogs. On load it
' reads the vault context from the command line (outside task mode), may lock the bundle file and
' fills the language and naming controls. It then either jumps straight to MainFrm for an existing
' bundle or lets the user page through the wizard. Language switches go through the shared
' _Shared.Language and _Shared.Standard state. SettingsFrm and MainFrm swap visibility instead of
' being rebuilt, each reopening at the other's screen position.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms.Integration
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.Forms.Settings
Imports DocBundle.Services
Imports DocBundle.Tools.PDM
Imports DocBundle.View
Imports DocPublication
Imports myPDMStandard2013
Imports myPDMStandard2013.FolderSelect
Imports myPDMStandard2013.myPDMPanel
Imports RD.Controls.RdWpfTitle
Imports Syncfusion.Licensing

Namespace Forms
Public Class SettingsFrm
    Inherits Form
    Implements ISettingsView

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Created on the first switch in HideMeAndShowMainForm and reused afterwards; while it is
    ''' Nothing, Cancel closes this form instead of switching.
    ''' </summary>
    Public Property MainFrm As MainFrm
    ''' <summary>
    ''' Set to True only by a user language change after load; ShowMainFrm passes it on as
    ''' reloadTranslate to a MainFrm that already exists.
    ''' </summary>
    Private ChangeLanguage As Boolean
    ''' <summary>
    ''' Held in a field so the same delegate is attached to MainFrm.FormClosed; closing MainFrm
    ''' closes this form as well.
    ''' </summary>
    Dim _DClose As FormClosedEventHandler = Sub() Me.Close()
    ''' <summary>
    ''' Kept as a single delegate instance so the RemoveHandler in swfbSetting_Click matches the
    ''' earlier AddHandler and the event is not subscribed twice.
    ''' </summary>
    Private _DJustCreatedClosing As FormClosedEventHandler = Sub() RaiseEvent JustCreatedBundleClosing()
    ''' <summary>
    ''' False until SettingsFrm_Load has finished; ComboBoxLanguage_SelectedIndexChanged ignores
    ''' index changes made while the form is still being filled.
    ''' </summary>
    Private Load As Boolean = False
    ''' <summary>
    ''' Language code read from command-line argument 5, restored when the user picks combo item 0.
    ''' </summary>
    Private StartLanguage As Integer
    ''' <summary>
    ''' Favorite name from command-line argument 9, handed to a newly created MainFrm as FavName.
    ''' </summary>
    Private _DefaultFavorite As String = String.Empty

    ''' <summary>
    ''' Order matters here: vault context first, then the file lock, the language list, the vault
    ''' data for the naming controls, the presenter, and only then translation and enabled-state
    ''' syncing. Any exception is logged and the form is closed.
    ''' </summary>
    Private Sub SettingsFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Enregistrement de la clé de licence Syncfusion
            SyncfusionLicenseProvider.RegisterLicense("YOUR-SYNCFUSION-LICENSE-KEY")

            ucTitle.mcShowmyCAD = False
            ucTitle.mcShowHelp = True
            ucTitle.mcTitle = "DocBundle"
            ucTitle.mcVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion.Replace("2020 ", "2020 ")

            ' Both naming controls get the same six variable sources, so the generation folder and
            ' the generation name can use the same placeholders.
            UcConcatFileName2.mcShowFirstSonVar = True
            UcConcatFileName2.mcShowFixValue = True
            UcConcatFileName2.mcShowPDMVar = True
            UcConcatFileName2.mcShowPDMVarFolder = True
            UcConcatFileName2.mcShowSysVar = True
            UcConcatFileName2.mcShowListCounter = True

            UcConcatFileName1.mcShowFirstSonVar = True
            UcConcatFileName1.mcShowFixValue = True
            UcConcatFileName1.mcShowPDMVar = True
            UcConcatFileName1.mcShowPDMVarFolder = True
            UcConcatFileName1.mcShowSysVar = True
            UcConcatFileName1.mcShowListCounter = True


            ' On constitue la liasse depuis un menu de l'explorateur.
            If Not IsTaskMode Then
                ' Outside task mode the vault, folder and file come from the command line. A wrong
                ' argument count or a non-numeric value throws here and ends in the Catch below,
                ' which closes the form.
                GetArguments()
            End If

            Dim settignsSvc As New SettingsService()

            ' Reset on each load; True means the user declined to lock the bundle, which disables
            ' panels 7 and 1 further down and is passed to MainFrm.
            NoSave = False
            'If file is not locked
            If (EdmFileId > 0 AndAlso Not settignsSvc.IsFileLocked(EdmFileId, EdmVault)) Then
                ' Only an existing bundle (EdmFileId > 0) that is not already locked prompts.
                ' Invoke runs the message box on the UI thread and returns its result. Yes locks
                ' the file in its folder; No opens the form with saving turned off.
                Dim Res = Invoke(New Func(Of DialogResult)(Function() MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg041"), "DocBundle", MessageBoxButtons.YesNo, MessageBoxIcon.Question)))
                If Res = DialogResult.Yes Then
                    settignsSvc.LockFile(EdmFileId, EdmFolderId, EdmVault)
                Else
                    NoSave = True
                End If
            End If

            ' Item 0 stands for the start language and items 1 to 5 are FR, EN, DE, CN, PL.
            ' SelectedIndex minus one is therefore the language code, e.g. index 3 (DE) gives
            ' _Shared.Language = 2.
            ComboBoxLanguage.Items.Clear()
            ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("DocBundle.language"))
            ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("FR"))
            ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("EN"))
            ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("DE"))
            ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("CN"))
            ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("PL"))

            'Load metadata
            LoadPdmData()

            ' The presenter is built only after the naming controls have loaded vault data.
            LoadPresenter()

            ' An existing bundle skips the wizard: ShowMainFrm raises ValidateCmd(False) and swaps
            ' to MainFrm with forceLoadContext True.
            If EdmFileId > 0 Then
                ShowMainFrm(True, False, ChangeLanguage)
            End If
            ' While the combo is on the start-language item, the form is translated and the Next
            ' button caption reset before the general translation below.
            If ComboBoxLanguage.SelectedIndex = 0 Then
                _Shared.Standard = Nothing
                _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me)
                swfbSetting.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.swfbSetting1.Text")

            End If

            ' The naming controls are loaded a second time, now that the presenter exists.
            LoadPdmData()
            'Language translation
            _Shared.Standard.iLanguage = _Shared.Language

            _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me)

            AddHandler Me.FormClosed, Sub()
                                      End Sub

            ' Adding a reference is offered only when the output is a single PDF, or when a folder
            ' bundle is also zipped.
            swfcbAddReference.Enabled = RadioButton1.Checked OrElse Zip

            ' These handlers are called by hand so that the footer, double-files and divider
            ' buttons match the check states the boxes hold at this point.
            FooterSettingCheckBox_CheckedChanged(Me, EventArgs.Empty)

            DoubleFilesMgmntCheckBox_CheckedChanged(Me, EventArgs.Empty)

            swfcbAddIntercalaire_CheckedChanged(Me, EventArgs.Empty)

            ' Without a lock, the panels that edit the bundle stay read-only.
            If NoSave Then
                UserPanel7.Enabled = False
                UserPanel1.Enabled = False
            End If

            swfbSetting.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.swfbSetting1.Text")

            ' From here on, ComboBoxLanguage index changes are treated as user choices.
            Load = True
        Catch ex As Exception
            ' Each handler in this form logs through FormLogger. Here the form is also closed,
            ' queued with BeginInvoke so the close runs after the Load handler returns.
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            InvokeClose()
        End Try
    End Sub

    Private Sub InvokeClose()
        ' Queues Close on the UI message loop instead of closing while the current handler is
        ' still running.
        BeginInvoke(New MethodInvoker(Sub() Me.Close()))
    End Sub

    ''' <summary>
    ''' Expects exactly ten arguments. Index 0 is the executable; then come user name, user id,
    ''' folder id, file id, language, log path, NumDay, NLS path and default favorite. Values are
    ''' stored in properties and shared globals; the return value is always an empty string.
    ''' </summary>
    Private Function GetArguments() As String

        Dim Arguments() As String = Environment.GetCommandLineArgs
        If Arguments Is Nothing OrElse Arguments.Length <> 10 Then
            Throw New NotSupportedException
        End If
        Dim username As String = Arguments(1)
        ' Implicit string-to-integer conversions: a non-numeric argument throws, which
        ' SettingsFrm_Load catches.
        Dim CurrentUserID As Integer = Arguments(2)
        Dim folderId As Integer = CInt(Arguments(3))
        Dim FileId As String = Arguments(4)
        EdmVault = New EPDM.Interop.epdm.EdmVault5
        ' Logs into the vault as the given user, with this form's window handle as the parent for
        ' any login UI.
        EdmVault.LoginAuto(username, Me.Handle.ToInt32)

        If EdmVault IsNot Nothing Then

            ' The tool options are loaded only once a vault object exists.
            GeneralOptionmyPDMtools = OptionsmPDMtools.LoadmyPDMtoolsOptions(EdmVault, "2025")
        End If

        EdmFolderId = folderId
        EdmFileId = FileId
        StartLanguage = Arguments(5)
        _Shared.Language = Arguments(5)
        LogPath = Arguments(6)
        NumDay = Arguments(7)
        NLS_PATH = Arguments(8)
        CURRENT_USER_ID = CurrentUserID
        _DefaultFavorite = Arguments(9)
        Return ""


    End Function

#Region "IView implementation"

    Public Property Id As Integer Implements ISettingsView.Id

    Public Property EdmFolderId As Integer Implements IView.EdmFolderId

    Public Property EdmVault As EPDM.Interop.epdm.EdmVault5 Implements IView.EdmVault

    Public Property EdmFileId As Integer Implements IView.EdmFileId

    Public Property IsTaskMode As Boolean Implements IView.IsTaskMode

    Public Property FlyLeafEdmId As Integer Implements ISettingsView.FlyLeafEdmId

    Public Property FlyLeafEdmParentFolderId As Integer Implements ISettingsView.FlyLeafEdmParentFolderId

    ''' <summary>
    ''' Raised with the file list picked in the vault browse dialog of flyleafBtn_Click.
    ''' </summary>
    Public Event AddFlyLeafCmd As Action(Of EPDM.Interop.epdm.EdmStrLst5) Implements ISettingsView.AddFlyLeafCmd

    ''' <summary>
    ''' Raised with the file list picked in imageWaterMarkBtn_Click.
    ''' </summary>
    Public Event AddWaterMarkImageCmd As Action(Of EPDM.Interop.epdm.EdmStrLst5) Implements ISettingsView.AddWaterMarkImageCmd

    Public Property WaterMarkImageEdmId As Integer Implements ISettingsView.WaterMarkImageEdmId

    Public Property WaterMarkImageEdmParentId As Integer Implements ISettingsView.WaterMarkImageEdmParentId

    ''' <summary>
    ''' Raised each time MainFrm hands control back to this form.
    ''' </summary>
    Public Event Displayed As Action Implements ISettingsView.Displayed

#End Region


#Region "ISettingsView implementation"

    ''' <summary>
    ''' Handles both creation-type radio buttons. Forcing RadioButton2 to the opposite of
    ''' RadioButton1 keeps the pair exclusive; the info text changes only while the form is visible.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        Try
            EnablePdfBundleType()
            RadioButton2.Checked = Not RadioButton1.Checked

            ' On active la case à cocher seulement si le fichier est fait lors de la création du zip ou de la création d'un fichier PDF.
            swfcbAddReference.Enabled = RadioButton1.Checked OrElse Zip

            ' The PDF icon and the folder icon follow the selected type.
            imgPDF.Visible = RadioButton1.Checked
            imgFolder.Visible = RadioButton2.Checked

            If (Me.Visible = True) Then

                If RadioButton1.Checked Then
                    infoLiasse.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.infoLiassePDF.Text")
                Else
                    infoLiasse.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.infoLiasseFolder.Text")
                End If

            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Next button. Page 0 checks the bundle name, page 1 shows the creation type, and page 2 holds
    ''' the options and performs the final validation.
    ''' </summary>
    Private Sub swfbSetting_Click(sender As Object, e As EventArgs) Handles swfbSetting.Click

        Try
            Select Case swftDocBundle.SelectedIndex
                Case 0

                    ' Only a new bundle (EdmFileId = 0) is checked. Name "Assy" in folder F is
                    ' rejected when F\Assy.mptdb already exists; the name is then selected for
                    ' editing and the wizard stays on page 0.
                    If EdmFileId = 0 Then

                        Dim ofolder = DirectCast(EdmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, EdmFolderId), EPDM.Interop.epdm.IEdmFolder5)
                        Dim EdmFile As EPDM.Interop.epdm.IEdmFile5 = EdmVault.GetFileFromPath(System.IO.Path.Combine(ofolder.LocalPath, BundleName & ".mptdb"), Nothing)

                        If EdmFile IsNot Nothing Then
                            MessageBox.Show(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg174", BundleName & ".mptdb", ofolder.LocalPath), "DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            TextBox1.SelectAll()
                            TextBox1.Focus()
                            Exit Sub
                        End If
                    End If

                    ' Calling the radio handler with Nothing refreshes panels, icons and the info
                    ' text, which are now visible on page 1.
                    swftDocBundle.SelectedIndex = 1
                    swfbSetting.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.swfbSetting1.Text")
                    swfbPrevious.Enabled = True
                    RadioButton1_CheckedChanged(Nothing, Nothing)
                Case 1
                    swftDocBundle.SelectedIndex = 2
                    ' On the last page the Next button takes its final caption, which differs from
                    ' the swfbSetting1 caption used on the other pages.
                    swfbSetting.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.swfbSetting.Text")
                    ' The divider, double-files and watermark captions use different translation
                    ' keys for PDF and folder bundles.
                    If RadioButton1.Checked Then
                        swfcbAddIntercalaire.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.swfcbAddIntercalaire.Text")
                        DoubleFilesMgmntCheckBox.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.DoubleFilesMgmntCheckBox.Text")
                        CheckBox5.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.CheckBox5.Text")
                    Else
                        swfcbAddIntercalaire.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.swfcbAddIntercalairePDF.Text")
                        DoubleFilesMgmntCheckBox.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.DoubleFilesMgmntCheckBoxPDF.Text")
                        CheckBox5.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.CheckBox5PDF.Text")
                    End If
                    swfbPrevious.Enabled = True
                    EnablePdfBundleType()
                    EnableFlyLeaf()
                    EnableWaterMark()
                Case 2

                    ' Disabling the form blocks further clicks during validation and the switch.
                    ' ShowForm enables it again when it is next shown, and the Catch enables it on
                    ' failure.
                    Me.Enabled = False
                    EnablePdfBundleType()
                    ShowMainFrm(False, True, ChangeLanguage)

                    ' Remove before Add keeps at most one subscription, so finishing the wizard
                    ' several times raises JustCreatedBundleClosing only once when the form
                    ' closes.
                    RemoveHandler Me.FormClosed, _DJustCreatedClosing
                    AddHandler Me.FormClosed, _DJustCreatedClosing
            End Select
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
            Me.Enabled = True

        End Try

    End Sub

    ''' <summary>
    ''' Back button: page 2 goes to page 1 and page 1 to page 0; Back stays enabled only while a
    ''' previous page exists.
    ''' </summary>
    Private Sub swfbPrevious_Click(sender As Object, e As EventArgs) Handles swfbPrevious.Click
        Select Case swftDocBundle.SelectedIndex

            Case 0
                swfbPrevious.Enabled = False

            Case 1
                swftDocBundle.SelectedIndex = 0
                swfbPrevious.Enabled = False

            Case 2
                swftDocBundle.SelectedIndex = 1
                ' Returning from the last page restores the intermediate Next caption.
                swfbSetting.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.swfbSetting1.Text")

        End Select
    End Sub


    ''' <summary>
    ''' ValidateCmd is raised before the swap. validate is True only from the final wizard page and
    ''' False when an existing bundle is opened from Load.
    ''' </summary>
    Public Sub ShowMainFrm(forceLoadContext As Boolean, validate As Boolean, reloadTranslate As Boolean)
        RaiseEvent ValidateCmd(validate)
        HideMeAndShowMainForm(forceLoadContext, reloadTranslate)
    End Sub

    Public Event ValidateCmd As Action(Of Boolean) Implements ISettingsView.ValidateCmd


    ''' <summary>
    ''' Cancel goes back to MainFrm when one exists and closes the form otherwise.
    ''' </summary>
    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Try
            If MainFrm IsNot Nothing Then
                HideMeAndShowMainForm(False, False)
            Else
                Close()
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Both watermark radio buttons share EnableTxtWaterMark, so whichever one changes, the text
    ''' and image inputs are set from the text button's state.
    ''' </summary>
    Private Sub textWaterMarkRadioBtn_CheckedChanged(sender As Object, e As EventArgs) Handles textWaterMarkRadioBtn.CheckedChanged
        Try
            EnableTxtWaterMark()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)

        End Try

    End Sub

    Private Sub imageWaterMarkRadioBtn_CheckedChanged(sender As Object, e As EventArgs) Handles imageWaterMarkRadioBtn.CheckedChanged
        Try
            EnableTxtWaterMark()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged

        Try
            EnableFlyLeaf()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try

    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        Try
            EnableWaterMark()
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the vault browse dialog with a page-file filter, starting in the bundle file's folder
    ''' for an existing bundle. The choice is passed on through AddFlyLeafCmd.
    ''' </summary>
    Private Sub flyleafBtn_Click(sender As Object, e As EventArgs) Handles flyleafBtn.Click

        Try
            Dim filter = FileExtensionBuilder.Filter1(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg018"), _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg019"), _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg020"), _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg021"), False, False)
            Dim strPath As String = ""
            If EdmFileId > 0 Then
                strPath = Path.GetDirectoryName(PdmMgr.Instance.GetFilePath(EdmVault, EdmFileId, EdmFolderId))
            End If
            Dim lst As EPDM.Interop.epdm.EdmStrLst5 = EdmVault.BrowseForFile(Me.Handle.ToInt32, 8, filter, "", "", strPath)

            ' When the dialog yields no list, no event is raised.
            If lst IsNot Nothing Then
                RaiseEvent AddFlyLeafCmd(lst)
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try


    End Sub

    ''' <summary>
    ''' Same flow as flyleafBtn_Click, with an image filter and AddWaterMarkImageCmd.
    ''' </summary>
    Private Sub imageWaterMarkBtn_Click(sender As Object, e As EventArgs) Handles imageWaterMarkBtn.Click
        Try
            Dim filter As String = FileExtensionBuilder.Filter2(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg022"), False)
            Dim strPath As String = ""
            If EdmFileId > 0 Then
                strPath = Path.GetDirectoryName(PdmMgr.Instance.GetFilePath(EdmVault, EdmFileId, EdmFolderId))
            End If
            Dim lst As EPDM.Interop.epdm.EdmStrLst5 = EdmVault.BrowseForFile(Me.Handle.ToInt32, 8, filter, "", "", strPath)

            If lst IsNot Nothing Then
                RaiseEvent AddWaterMarkImageCmd(lst)
            End If
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try


    End Sub

#End Region


#Region "Form"

    ''' <summary>
    ''' The setter writes only on a real change, so CheckedChanged and the add-reference rule run
    ''' only when the value actually differs.
    ''' </summary>
    Public Property Zip As Boolean Implements ISettingsView.Zip
        Get
            Return CheckBox2.Checked
        End Get
        Set(value As Boolean)
            If CheckBox2.Checked <> value Then
                CheckBox2.Checked = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The presenter receives this view; no reference to it is kept in the form.
    ''' </summary>
    Private Sub LoadPresenter()
        Dim presenter = New Presenter.SettingsPresenter(Me)
    End Sub
#End Region


    ''' <summary>
    ''' pPDF stays visible in both modes. For PDF it moves up to y=31; for a folder bundle it drops
    ''' to y=118, below the visible pFolder panel.
    ''' </summary>
    Private Sub EnablePdfBundleType()
        Dim renderPDF As Boolean = RadioButton1.Checked

        pFolder.Visible = Not renderPDF
        pPDF.Visible = True


        If RadioButton1.Checked Then
            pPDF.Location = New Point(2, 31)
        Else
            pPDF.Location = New Point(2, 118)
        End If

        ' Zipping applies only to folder bundles, and the footer only to PDF bundles.
        CheckBox2.Enabled = Not renderPDF

        upFooter.Visible = renderPDF
    End Sub

    ''' <summary>
    ''' Text and image watermark inputs are mutually exclusive, chosen by the text radio button.
    ''' </summary>
    Private Sub EnableTxtWaterMark()
        Dim renderTxt As Boolean = textWaterMarkRadioBtn.Checked
        textWaterMarkTxtBox.Enabled = renderTxt
        imageWaterMarkTxtBox.Enabled = Not renderTxt
        imageWaterMarkBtn.Enabled = Not renderTxt
    End Sub

    Private Sub EnableFlyLeaf()
        Dim renderFlyLeaf As Boolean = CheckBox4.Checked
        flyleafTxtBox.Enabled = renderFlyLeaf
        flyleafBtn.Enabled = renderFlyLeaf
    End Sub

    ''' <summary>
    ''' With the watermark off, every watermark input and both radio buttons are disabled. With it
    ''' on, the text/image rule in EnableTxtWaterMark decides.
    ''' </summary>
    Private Sub EnableWaterMark()
        Dim renderWaterMark As Boolean = CheckBox5.Checked

        If renderWaterMark Then
            EnableTxtWaterMark()
        Else
            textWaterMarkTxtBox.Enabled = False
            imageWaterMarkTxtBox.Enabled = False
            imageWaterMarkBtn.Enabled = False

        End If

        textWaterMarkRadioBtn.Enabled = renderWaterMark
        imageWaterMarkRadioBtn.Enabled = renderWaterMark
    End Sub


    ''' <summary>
    ''' Both naming controls are filled from the vault in the current _Shared.Standard language.
    ''' </summary>
    Private Sub LoadPdmData()

        UcConcatFileName1.loadData(EdmVault, _Shared.Standard.iLanguage)
        UcConcatFileName2.loadData(EdmVault, _Shared.Standard.iLanguage)
    End Sub


    ''' <summary>
    ''' Hides this form and shows MainFrm, creating it and wiring its events on the first call. Both
    ''' steps are queued with BeginInvoke, so the hide runs before the show.
    ''' </summary>
    Private Sub HideMeAndShowMainForm(forceLoadContext As Boolean, reloadTranslate As Boolean)
        HideForm(Me)

        ' Stays True only when MainFrm already existed. A newly created MainFrm sets it to False,
        ' which selects the favorite branch in the queued action below.
        Dim isInitializing As Boolean = True
        If MainFrm Is Nothing Then
            ' A freshly created MainFrm has nothing to retranslate.
            reloadTranslate = False


            ' The new MainFrm receives the same vault context and save mode as this form.
            MainFrm = New MainFrm With {.EdmVault = EdmVault, .EdmFileId = EdmFileId, .EdmFolderId = EdmFolderId, .ForceLoadContext = forceLoadContext, .IsTaskMode = Me.IsTaskMode, .NoSave = Me.NoSave}
            AddHandler MainFrm.FormClosed, _DClose
            ' When MainFrm asks for settings, the current creation type is saved first so a later
            ' switch back can tell whether it changed. This form then reopens at MainFrm's
            ' position and raises Displayed.
            AddHandler MainFrm.ShowSettingsFrmCmd, Sub()
                                                       Me.__BundleCreationType = Me.BundleCreationType
                                                       HideForm(MainFrm)

                                                       ShowForm(Me, MainFrm.Left, MainFrm.Top)

                                                       RaiseEvent Displayed()
                                                   End Sub

            isInitializing = False

        End If

        ' SetFav is cleared on every switch and set again only for a new MainFrm that is not
        ' forced to load its context.
        MainFrm.SetFav = False
        MainFrm.reloadTranslate = reloadTranslate

        ' Queued after HideForm's BeginInvoke, so this form is already hidden when MainFrm
        ' appears.
        BeginInvoke(New MethodInvoker(Sub()
                                          ShowForm(MainFrm, MainFrm.Left, MainFrm.Top)
                                          If Not isInitializing Then
                                              If Not forceLoadContext Then
                                                  MainFrm.SetFav = True
                                                  MainFrm.FavName = Me._DefaultFavorite
                                              End If
                                          Else
                                              ' For a reused MainFrm, tells it whether the
                                              ' creation type changed while settings were open.
                                              ' For example, PDF when settings opened and FOLDER
                                              ' now gives True.
                                              MainFrm.RaiseEventShowed(Me.__BundleCreationType <> Me.BundleCreationType)
                                          End If
                                      End Sub))
    End Sub

    ''' <summary>
    ''' Hiding is queued on the message loop; a Nothing form is ignored.
    ''' </summary>
    Private Sub HideForm(form As Form)
        If form IsNot Nothing Then
            BeginInvoke(New MethodInvoker(Sub() form.Hide()))
        End If
    End Sub


    ''' <summary>
    ''' Places the form at the given position, re-enables it (undoing the disable from the last
    ''' wizard page) and shows it; a Nothing form is ignored.
    ''' </summary>
    Private Sub ShowForm(form As Form, iLeft As Integer, itop As Integer)

        If form IsNot Nothing Then
            form.Left = iLeft
            form.Top = itop

            form.Enabled = True
            form.Show()
        End If
    End Sub

    ''' <summary>
    ''' Runs on both show and hide. The wizard is reset to page 0 each time, and the path label is
    ''' filled once from the bundle file's local path.
    ''' </summary>
    Private Sub SettingsFrm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        Try
            If Me.Visible Then
                If swflPathDocBundle.Text = "" Then
                    If EdmFileId > 0 Then
                        Dim eFile = DirectCast(EdmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, EdmFileId), EPDM.Interop.epdm.IEdmFile5)
                        swflPathDocBundle.Text = eFile.GetLocalPath(EdmFolderId)
                    End If

                End If
            End If
            swftDocBundle.SelectedIndex = 0
            swfbPrevious.Enabled = False
            swfbSetting.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.swfbSetting1.Text")
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Same add-reference rule as in Load and RadioButton1_CheckedChanged.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        Try
            swfcbAddReference.Enabled = RadioButton1.Checked OrElse Zip
        Catch ex As Exception
            FormLogger.Instance(IsTaskMode, _Shared.Standard, EdmVault).Log(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a generation folder starting at the vault root, and stores it as a path
    ''' relative to the vault.
    ''' </summary>
    Private Sub SwfbGenerateLocation_Click(sender As Object, e As EventArgs) Handles SwfbGenerateLocation.Click

        Dim myFolderSelectDialog As FolderSelectDialog = _Shared.Standard.mcControl.OpenFolderDialog()

        myFolderSelectDialog.InitialDirectory = EdmVault.RootFolder.LocalPath
        myFolderSelectDialog.Title = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg111")

        Dim lecture As DialogResult = myFolderSelectDialog.ShowDialog(Me.Handle)

        If lecture = DialogResult.OK AndAlso Not String.IsNullOrEmpty(myFolderSelectDialog.SelectedPath) Then

            ' The vault root is swapped for the |I#vaultrootpath| token and a backslash is
            ' appended. For example, root C:\Vault with selection C:\Vault\Out gives
            ' |I#vaultrootpath|\Out\.
            UcConcatFileName1.TextValue = myFolderSelectDialog.SelectedPath.Replace(EdmVault.RootFolderPath, "|I#vaultrootpath|") & "\"

        End If

    End Sub

    ''' <summary>
    ''' PDF when RadioButton1 is checked and FOLDER when RadioButton2 is checked. The setter checks
    ''' the matching button, which fires RadioButton1_CheckedChanged.
    ''' </summary>
    Public Property BundleCreationType As Core.BundleCreationType Implements ISettingsView.BundleCreationType
        Get
            If RadioButton1.Checked Then
                Return Core.BundleCreationType.PDF
            ElseIf RadioButton2.Checked Then
                Return Core.BundleCreationType.FOLDER
            End If
        End Get
        Set(value As Core.BundleCreationType)
            Select Case value
                Case Core.BundleCreationType.PDF : RadioButton1.Checked = True
                Case Core.BundleCreationType.FOLDER : RadioButton2.Checked = True
            End Select
        End Set
    End Property


#Region "DoubleFilesMgmnt"


    ''' <summary>
    ''' CheckBox1 backs NumberPages; its footer settings button is usable only while it is checked.
    ''' </summary>
    Private Sub FooterSettingCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        FooterSettingButton.Enabled = CheckBox1.Checked
    End Sub

    Public Event FooterSettingButtonClicked As EventHandler Implements ISettingsView.FooterSettingButtonClicked

    Private Sub FooterSettingButton_Click(sender As Object, e As EventArgs) Handles FooterSettingButton.Click
        RaiseEvent FooterSettingButtonClicked(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Opens the footer settings as a modal dialog centered on this form, sharing its vault
    ''' context, and disposes it when it closes.
    ''' </summary>
    Public Sub ShowFooterSettingView() Implements ISettingsView.ShowFooterSettingView
        With New DocBundle.Forms.Settings.FooterSettingForm()
            .StartPosition = FormStartPosition.CenterParent
            .EdmVault = Me.EdmVault
            .EdmFileId = Me.EdmFileId
            .EdmFolderId = Me.EdmFolderId
            .IsTaskMode = Me.IsTaskMode
            .ParentView = Me

            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' The double-files button is usable only while its checkbox is checked; the divider checkbox
    ''' and button follow the same rule.
    ''' </summary>
    Private Sub DoubleFilesMgmntCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DoubleFilesMgmntCheckBox.CheckedChanged
        DoubleFilesMgmntButton.Enabled = DoubleFilesMgmntCheckBox.Checked
    End Sub

    Private Sub DoubleFilesMgmntButton_Click(sender As Object, e As EventArgs) Handles DoubleFilesMgmntButton.Click
        RaiseEvent DoubleFilesMgmntButtonClicked(Me, EventArgs.Empty)
    End Sub

    Private Sub swfbIntercalaire_Click(sender As Object, e As EventArgs) Handles swfbIntercalaire.Click
        RaiseEvent IntercalaireButtonClicked(Me, EventArgs.Empty)
    End Sub

    Private Sub swfcbAddIntercalaire_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbAddIntercalaire.CheckedChanged
        swfbIntercalaire.Enabled = swfcbAddIntercalaire.Checked
    End Sub


    Public Event DoubleFilesMgmntButtonClicked As EventHandler Implements ISettingsView.DoubleFilesMgmntButtonClicked

    ''' <summary>
    ''' Reuses PreviewForm in DoubleFiles mode, passing the Redirect* values through its
    ''' Intercalaire* properties.
    ''' </summary>
    Public Sub ShowDoubleFilesMgmntView() Implements ISettingsView.ShowDoubleFilesMgmntView
        With New DocBundle.Forms.Settings.PreviewForm()
            .StartPosition = FormStartPosition.CenterParent

            .EdmVault = EdmVault
            .EdmFileId = EdmFileId
            .EdmFolderId = EdmFolderId
            .IsTaskMode = IsTaskMode

            .HtmlContent = RedirectHtmlContent
            .ParentView = Me
            .PreviwMode = PreviwMode.DoubleFiles
            .IntercalaireType = RedirectType
            .IntercalaireVars = RedirectVars
            .IntercalaireWord = RedirectWord
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Redirection to the original page is the double-files checkbox itself.
    ''' </summary>
    Public Property RedirectToOriginalPage As Boolean Implements ISettingsView.RedirectToOriginalPage
        Get
            Return DoubleFilesMgmntCheckBox.Checked
        End Get
        Set(value As Boolean)
            DoubleFilesMgmntCheckBox.Checked = value
        End Set
    End Property

    Public Property RedirectHtmlContent As String Implements ISettingsView.RedirectHtmlContent

    Public Property FooterSetting As DocBundle.Core.FooterSettings Implements ISettingsView.FooterSetting


#End Region

    Public Property IntercalaireHtml As String Implements ISettingsView.IntercalaireHtml

    Public Property IntercalaireType As Integer Implements ISettingsView.IntercalaireType

    Public Property IntercalaireVars As List(Of String) Implements ISettingsView.IntercalaireVars

    Public Property IntercalaireWord As String Implements ISettingsView.IntercalaireWord


    Public Event IntercalaireButtonClicked As EventHandler Implements ISettingsView.IntercalaireButtonClicked

    Public Event DocPublicationClicked As EventHandler Implements ISettingsView.DocPublicationClicked

    Private Sub SettingsFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    Private Sub swfcbCreateFileSummary_CheckedChanged(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Runs for summary format changes and creation type changes. Panels 4 and 6 are disabled only
    ''' for a folder bundle with a folder summary in HTML; every other combination enables them.
    ''' </summary>
    Private Sub rbHTML_CheckedChanged(sender As Object, e As EventArgs) Handles rbHTML.CheckedChanged, rdPDF.CheckedChanged, RadioButton1.CheckedChanged, RadioButton2.CheckedChanged

        If (RadioButton2.Checked = True) AndAlso (swfcbAddSummaryFolder.Checked = True) Then
            If rdPDF.Checked = True Then

                UserPanel6.Enabled = True
                UserPanel4.Enabled = True

            Else


                UserPanel6.Enabled = False
                UserPanel4.Enabled = False

            End If

        Else

            UserPanel6.Enabled = True
            UserPanel4.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The HTML/PDF choice is usable only while a folder summary is requested.
    ''' </summary>
    Private Sub swfcbAddSummaryFolder_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbAddSummaryFolder.CheckedChanged
        rbHTML.Enabled = swfcbAddSummaryFolder.Checked
        rdPDF.Enabled = swfcbAddSummaryFolder.Checked

        ' UserPanel4 and UserPanel6 follow the rule applied in rbHTML_CheckedChanged.
        rbHTML_CheckedChanged(sender, e)

    End Sub

    Private Sub SettingsFrm_JustCreatedBundleClosing() Handles Me.JustCreatedBundleClosing

    End Sub

    Private Sub bDocPublication_Click(sender As Object, e As EventArgs) Handles bDocPublication.Click
        RaiseEvent DocPublicationClicked(sender, e)
    End Sub


    ''' <summary>
    ''' Applies a user language choice. Item 0 returns to the start language; items 1 to 5 set code
    ''' SelectedIndex - 1. The form is then retranslated, the naming controls reloaded, and
    ''' ChangeLanguage set so MainFrm can retranslate later.
    ''' </summary>
    Private Sub ComboBoxLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxLanguage.SelectedIndexChanged
        ' Ignored until Load finishes and when the pick matches the current code. For example,
        ' with _Shared.Language = 1, picking EN (index 2) does nothing.
        If (Me.Load = True) AndAlso (_Shared.Language <> ComboBoxLanguage.SelectedIndex - 1) Then
            If ComboBoxLanguage.SelectedIndex = 0 Then
                _Shared.Language = StartLanguage
            Else
                _Shared.Language = ComboBoxLanguage.SelectedIndex - 1
            End If


            _Shared.Standard = Nothing
            _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me)
            LoadPdmData()

            swfbSetting.Text = _Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.swfbSetting1.Text")


            ChangeLanguage = True

        End If
    End Sub

    Public Property AddFlyLeaf As Boolean Implements ISettingsView.AddFlyLeaf
        Get
            Return CheckBox4.Checked
        End Get
        Set(value As Boolean)
            CheckBox4.Checked = value
        End Set
    End Property

    Public Property AddSummaryPage As Boolean Implements ISettingsView.AddSummaryPage
        Get
            Return CheckBox6.Checked
        End Get
        Set(value As Boolean)
            CheckBox6.Checked = value
        End Set
    End Property

    Public Property AddWaterMark As Boolean Implements ISettingsView.AddWaterMark
        Get
            Return CheckBox5.Checked
        End Get
        Set(value As Boolean)
            CheckBox5.Checked = value
        End Set
    End Property

    Public Property BundleName As String Implements ISettingsView.BundleName
        Get
            Return TextBox1.Text
        End Get
        Set(value As String)
            TextBox1.Text = value
        End Set
    End Property

    Public Property FlyLeafPath As String Implements ISettingsView.FlyLeafPath
        Get
            Return flyleafTxtBox.Text
        End Get
        Set(value As String)
            flyleafTxtBox.Text = value
        End Set
    End Property

    Public Property GenerationPath As String Implements ISettingsView.GenerationPath
        Get
            ' The generation folder is read and written through the naming control's counter-aware
            ' text value; GenerationName does the same with the second control.
            Return UcConcatFileName1.TextValueWithIDCounter
        End Get
        Set(value As String)
            UcConcatFileName1.TextValueWithIDCounter = value
        End Set
    End Property

    Public Property NumberPages As Boolean Implements ISettingsView.NumberPages
        Get
            Return CheckBox1.Checked
        End Get
        Set(value As Boolean)
            CheckBox1.Checked = value
        End Set
    End Property

    Public Property WaterMarkImagePath As String Implements ISettingsView.WaterMarkImagePath
        Get
            Return imageWaterMarkTxtBox.Text
        End Get
        Set(value As String)
            imageWaterMarkTxtBox.Text = value
        End Set
    End Property

    Public Property WaterMarkText As String Implements ISettingsView.WaterMarkText
        Get
            Return textWaterMarkTxtBox.Text
        End Get
        Set(value As String)
            textWaterMarkTxtBox.Text = value
        End Set
    End Property

    ''' <summary>
    ''' TEXT or IMAGE according to the checked watermark radio button; the setter checks the
    ''' matching button.
    ''' </summary>
    Public Property WaterMarkType As Core.WaterMarkType Implements ISettingsView.WaterMarkType
        Get
            If textWaterMarkRadioBtn.Checked Then
                Return Core.WaterMarkType.TEXT
            ElseIf imageWaterMarkRadioBtn.Checked Then
                Return Core.WaterMarkType.IMAGE
            End If
        End Get
        Set(value As Core.WaterMarkType)
            Select Case value
                Case Core.WaterMarkType.TEXT : textWaterMarkRadioBtn.Checked = True
                Case Core.WaterMarkType.IMAGE : imageWaterMarkRadioBtn.Checked = True
            End Select
        End Set
    End Property


    Public Event JustCreatedBundleClosing As Action Implements ISettingsView.JustCreatedBundleClosing

    ''' <summary>
    ''' Like Zip, the setter writes only on a real change, so CheckedChanged fires only when the
    ''' value differs.
    ''' </summary>
    Public Property AddReference As Boolean Implements ISettingsView.AddReference
        Get
            Return swfcbAddReference.Checked
        End Get
        Set(value As Boolean)
            If swfcbAddReference.Checked <> value Then
                swfcbAddReference.Checked = value
            End If
        End Set
    End Property

    Public Property GenerationName As String Implements ISettingsView.GenerationName
        Get
            Return UcConcatFileName2.TextValueWithIDCounter
        End Get
        Set(value As String)
            UcConcatFileName2.TextValueWithIDCounter = value
        End Set
    End Property


    ''' <summary>
    ''' Creation type saved when MainFrm hands control back, compared with the current type on the
    ''' next switch to MainFrm.
    ''' </summary>
    Private __BundleCreationType As Core.BundleCreationType


    Public Property BundleFilePath As String Implements ISettingsView.BundleFilePath
        Get
            Return swflPathDocBundle.Text
        End Get
        Set(value As String)
            swflPathDocBundle.Text = value
        End Set
    End Property

    ''' <summary>
    ''' True when the user declined to lock the bundle; copied to a newly created MainFrm.
    ''' </summary>
    Public Property NoSave As Boolean Implements ISettingsView.NoSave

    Private _RedirectType As Integer
    Private _RedirectWord As String


    ''' <summary>
    ''' Opens PreviewForm in Intercalaire mode with the divider HTML, type, variables and word, then
    ''' disposes it.
    ''' </summary>
    Public Sub ShowIntercalaireView() Implements ISettingsView.ShowIntercalaireView
        With New DocBundle.Forms.Settings.PreviewForm()
            .StartPosition = FormStartPosition.CenterParent

            .EdmVault = EdmVault
            .EdmFileId = EdmFileId
            .EdmFolderId = EdmFolderId
            .IsTaskMode = IsTaskMode

            .HtmlContent = IntercalaireHtml
            .ParentView = Me
            .PreviwMode = PreviwMode.Intercalaire
            .IntercalaireType = IntercalaireType
            .IntercalaireVars = IntercalaireVars
            .IntercalaireWord = IntercalaireWord
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub


    ''' <summary>
    ''' Opens the publication options in a translated FormAction dialog, loaded from the current
    ''' DocPublicationOptions string.
    ''' </summary>
    Public Sub ShowDocPublicationOptions() Implements ISettingsView.ShowDocPublicationOptions
        Dim frm As FormAction = New FormAction()
        _Shared.Standard.mcmyCAD.TraductionsForm(frm, frm)

        frm.ucDocPublicationOptions.LoadData(Me.DocPublicationOptions, Me.EdmVault, _Shared.Standard, "DocPublication", GeneralOptionmyPDMtools.Configuration.General_VersionSWUsed)
        frm.ucDocPublicationOptions.Visible = True
        frm.ucDocPublicationOptions.DocBundle = True
        frm.ucDocPublicationOptions.Tag = ""

        _Shared.Standard.mcmyCAD.TraductionsForm(frm.ucDocPublicationOptions, frm.ucDocPublicationOptions)

        frm.UserControlTitle1.mcTitle = "DocPublication"
        frm.UserControlTitle1.blShowVersion = False
        frm.UserControlTitle1.mcVersion = "2025 SP1.1"
        frm.UserControlTitle1.blShowHelp = True
        frm.UserControlTitle1.mcLanguage = _Shared.Standard.iLanguage
        ' Only OK stores the edited options back into DocPublicationOptions and clears
        ' CashOfConversions; Cancel leaves both unchanged.
        If frm.ShowDialog() = DialogResult.OK Then
            Me.DocPublicationOptions = frm.ucDocPublicationOptions.StoreData()
            CashOfConversions = Nothing
        End If
        frm.Dispose()
    End Sub

    Public Property InsertIntercalaire As Boolean Implements ISettingsView.InsertIntercalaire
        Get
            Return swfcbAddIntercalaire.Checked
        End Get
        Set(value As Boolean)
            swfcbAddIntercalaire.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Plain backing fields; unlike the other options, the redirect type and word are not tied to a
    ''' control.
    ''' </summary>
    Public Property RedirectType As Integer Implements ISettingsView.RedirectType
        Get
            Return _RedirectType
        End Get
        Set(value As Integer)
            _RedirectType = value
        End Set
    End Property

    Public Property RedirectWord As String Implements ISettingsView.RedirectWord
        Get
            Return _RedirectWord
        End Get
        Set(value As String)
            _RedirectWord = value

        End Set
    End Property

#Region "Documentation DocPublication"

    Public Property DocPublicationOptions As String Implements ISettingsView.DocPublicationOptions

#End Region

    Public Property RedirectVars As List(Of String) Implements ISettingsView.RedirectVars

    ''' <summary>
    ''' NONE when no folder summary is requested, otherwise PDF or HTML by radio button. The setter
    ''' checks the summary box and sets both radio buttons explicitly.
    ''' </summary>
    Public Property FolderSummary As Core.FolderSummaryType Implements ISettingsView.FolderSummary
        Get
            If Not swfcbAddSummaryFolder.Checked Then
                Return Core.FolderSummaryType.NONE
            ElseIf rdPDF.Checked Then
                Return Core.FolderSummaryType.PDF
            Else
                Return Core.FolderSummaryType.HTML
            End If
        End Get
        Set(value As Core.FolderSummaryType)
            Select Case value
                Case Core.FolderSummaryType.NONE
                    swfcbAddSummaryFolder.Checked = False
                Case Core.FolderSummaryType.HTML
                    swfcbAddSummaryFolder.Checked = True
                    rbHTML.Checked = True
                    rdPDF.Checked = False
                Case Core.FolderSummaryType.PDF
                    swfcbAddSummaryFolder.Checked = True
                    rbHTML.Checked = False
                    rdPDF.Checked = True
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Returns the raw combo index, so 0 means the start language and 1 to 5 mean codes 0 to 4.
    ''' </summary>
    Public Property Language As Integer Implements ISettingsView.Language
        Get
            Return ComboBoxLanguage.SelectedIndex
        End Get
        Set(value As Integer)
            If ComboBoxLanguage.SelectedIndex <> value Then
                ComboBoxLanguage.SelectedIndex = value
                If value > 0 Then
                    _Shared.Language = value - 1
                    _Shared.Standard = Nothing

                    ' The items are rebuilt in the new language. Clearing resets the selection, so
                    ' the requested index is applied again afterwards.
                    ComboBoxLanguage.Items.Clear()
                    ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("DocBundle.language"))
                    ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("FR"))
                    ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("EN"))
                    ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("DE"))
                    ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("CN"))
                    ComboBoxLanguage.Items.Add(_Shared.Standard.mcmyCAD.Traduction("PL"))
                    ComboBoxLanguage.SelectedIndex = value
                End If
            End If
        End Set
    End Property
End Class
End Namespace

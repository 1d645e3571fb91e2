' Lets the user activate a licence online or by mail, load a licence file by pasting, dropping or
' opening it, and view, inspect or remove the licences listed in PackagesListView. The constructor
' runs Init_Form, which reads command-line arguments through RG_GLOBAL.Functions.GetArgument,
' checks the tool's licence and can end the process, with the validity as exit code, before the
' window appears. Loaded then fills the combo boxes and picks a filter entry, ContentRendered
' translates the UI and may prompt through HostAnotherSuiteTool, and cbFilter_SelectionChanged
' rebuilds the activation panels for the selected tool. Activation runs from ActivateButton_Click
' through ActivateLicence and ActivateWeb, then either to Activate_License, which writes the
' licence file, or to the mail, form and waiting dialogs. The shared RG_GLOBAL state (SUITE_NAME,
' SUITE_VERSION, PDM id and serial) and the oldHeight arrays read by doExpander link these steps.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Effects
Imports System.Windows.Media.Imaging
Imports System.IO
Imports System.Xml
Imports Microsoft.Win32
Imports Registrations.Net
Imports App.Resources
Imports ApplicationHost

Namespace Registrations
    Partial Public Class MainWindow
        Inherits Window

#Region "Variables"

        ''' <summary>
        ''' Tools version argument captured in SelectProductFamilyFromArguments; ActivateWeb sends
        ''' it as LicenceInfo.Version when it is not empty and otherwise sends LoadString422.
        ''' </summary>
        Private _toolsVersion As String
        Private _launchWizard As Boolean = True
        Private myParentWindow As Window
        ''' <summary>
        ''' Vault name argument read in Init_Form and passed to every CheckToolPDM call, in
        ''' Init_Form and in HostAnotherSuiteTool.
        ''' </summary>
        Private _epdmVaultName As String
        ''' <summary>
        ''' Most recent result of CheckTool or CheckToolPDM. Init_Form turns it into the process
        ''' exit code, and HostAnotherSuiteTool branches on it after each check.
        ''' </summary>
        Private _packageValidity As Service.ValidityType
        ''' <summary>
        ''' Heights of AutoActivateExpander: First is the collapsed height and Last the expanded
        ''' one. cbFilter_SelectionChanged overwrites index 1 with 150 or 120 for each tool, and
        ''' doExpander reads the array to place everything below.
        ''' </summary>
        Private oldHeight As Integer() = New Integer() {30, 180}
        ''' <summary>
        ''' Collapsed and expanded heights of ManualActivateExpander, read the same way as
        ''' oldHeight; cbFilter_SelectionChanged resets index 1 to 150 in most tool branches.
        ''' </summary>
        Private oldHeight_Grid_Manual As Integer() = New Integer() {30, 150}
        ''' <summary>
        ''' Normalized editor argument read in Loaded. The Select there can replace it with another
        ''' family name, and ContentRendered passes the final value to HostAnotherSuiteTool.
        ''' </summary>
        Private myEditor As String
        ''' <summary>
        ''' Set in Loaded when a command-line argument contains the licence extension. While it is
        ''' True, ContentRendered skips HostAnotherSuiteTool, so loading a licence file does not
        ''' also start a tool check prompt.
        ''' </summary>
        Private inFileArg As Boolean

#End Region

#Region "Properties"

        ''' <summary>
        ''' Set together with VersionTools whenever a PDM tool check runs, in Init_Form and in
        ''' HostAnotherSuiteTool.
        ''' </summary>
        Public Property NameTools() As String

        ''' <summary>
        ''' Appended to the mail subject and body in myEPDMLink, and to the NoEvaluate message in
        ''' ListOfLicence_MouseDown.
        ''' </summary>
        Public Property Editor() As String

        ''' <summary>
        ''' Filled from the EpdmMacAddress argument in Init_Form, passed to CheckToolPDM, and
        ''' written into the body of the mail built by myEPDMLink.
        ''' </summary>
        Public Property MacAddressEPDM() As String

        ''' <summary>
        ''' Serial typed for a PDM family, with every LoadString27 occurrence removed;
        ''' ActivateButton_Click sets it just before activation.
        ''' </summary>
        Public Property PDMSerial() As String

        ''' <summary>
        ''' Tools version recorded for PDM checks; myEPDMLink writes it into the request mail body.
        ''' </summary>
        Public Property VersionTools() As String

        ''' <summary>
        ''' Selects CheckToolPDM over CheckTool in Init_Form and HostAnotherSuiteTool, and the mail
        ''' link over a web link in swcbLink_Click. Init_Form can also set it to True from the
        ''' EpdmTools argument.
        ''' </summary>
        Public Property EPDMTools() As Boolean

#End Region

#Region "Main"

        ''' <summary>
        ''' Main Constructor
        ''' </summary>
        Public Sub New()
            InitializeComponent()
            ' Init_Form may call Environment.Exit, so the process can end inside this constructor.
            ' Any other exception is only logged, and the window then opens only partly set up.
            Try
                Me.Init_Form()
            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try
        End Sub

        ''' <summary>
        ''' Main constructor used to Suite
        ''' </summary>
        Public Sub New(ByVal _functions As Service, ByVal _EPDMTools As Boolean)
            InitializeComponent()
            Try
                ' Copies the suite's PDM id and serial into the shared RG_GLOBAL.Functions before
                ' Init_Form runs, because every later check reads them there. A Nothing service
                ' keeps the current values. Init_Form can still overwrite the serial from the
                ' SerialPDM argument.
                If _functions IsNot Nothing Then
                    RG_GLOBAL.Functions.LocalePDMID = _functions.LocalePDMID
                    RG_GLOBAL.Functions.SerialSOLIDWORKSPDM = _functions.SerialSOLIDWORKSPDM
                End If
                ' Set before Init_Form so the checks it makes already know that the window was
                ' opened for the PDM tools.
                Me.EPDMTools = _EPDMTools
                Me.Init_Form()
            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try
        End Sub

#End Region

#Region "Combo boxes"

        ''' <summary>
        ''' Order matters: all three lists must be filled before SelectProductFamilyFromArguments
        ''' selects ProductFamilyComboBox entries by fixed positions 0 to 6. Setting each
        ''' SelectedIndex also fires the matching SelectionChanged handler.
        ''' </summary>
        Private Sub InitComboBoxes()
            FillProductFamilyComboBox()
            FillModeActivationComboBox()
            FillAccountTypesComboBox()
            SelectProductFamilyFromArguments()
        End Sub

        ''' <summary>
        ''' Builds the family list from one translated comma-separated string. Entries are trimmed
        ''' here, unlike the mode and account lists, and their order must match the indexes used in
        ''' SelectProductFamilyFromArguments. For example, "A, B" gives the items "A" and "B".
        ''' </summary>
        Private Sub FillProductFamilyComboBox()
            Dim _list As String = RG_GLOBAL.Library.Translate(StringTable.LoadString2(), Nothing)
            ProductFamilyComboBox.Items.Clear()
            Dim _entries() As String = _list.Split(","c)
            For Each _entry As String In _entries
                ProductFamilyComboBox.Items.Add(_entry.Trim)
            Next
            ' Selecting entry 0 fires productFamilyComboBox_SelectionChanged, which shows the
            ' serial or account fields for that first family.
            ProductFamilyComboBox.SelectedIndex = 0
        End Sub

        Private Sub FillModeActivationComboBox()
            Dim _list As String = RG_GLOBAL.Library.Translate(StringTable.LoadString3(), Nothing)
            ModeActivationComboBox.Items.Clear()
            Dim _entries() As String = _list.Split(","c)
            For Each _entry As String In _entries
                ModeActivationComboBox.Items.Add(_entry)
            Next
            ' Index 1 is the entry ActivateWeb treats as manual activation, so a machine without a
            ' web connection starts on the mail path by default.
            If Not RG_GLOBAL.Library.IsConnexionWebAvailable() Then
                ModeActivationComboBox.SelectedIndex = 1
            Else
                ModeActivationComboBox.SelectedIndex = 0
            End If
        End Sub

        Private Sub FillAccountTypesComboBox()
            Dim _list As String = RG_GLOBAL.Library.Translate(StringTable.LoadString4(), Nothing)
            AccountOfActivationComboBox.Items.Clear()
            Dim _entries() As String = _list.Split(","c)
            For Each _entry As String In _entries
                AccountOfActivationComboBox.Items.Add(_entry)
            Next
            ' Selecting the first account type fires cbAccountTypes_SelectionChanged, which picks
            ' the serial or email fields.
            AccountOfActivationComboBox.SelectedIndex = 0
        End Sub

        Private Sub SelectProductFamilyFromArguments()
            Try
                RG_GLOBAL.Library.IsConnected()
                ' The editor argument is normalized and then read by late binding, through
                ' CallByName with a property name from StringTable, which is why editor and
                ' editorKey are typed Object.
                Dim editor As Object = RG_GLOBAL.Library.NormalizeLanguage(RG_GLOBAL.Functions.GetArgument(Service.Args.EditorName, Me))
                If Not String.IsNullOrEmpty(CStr(editor)) Then
                    ' editorKey is compared with seven keys in turn. A match replaces editor with
                    ' a family name and selects the fixed combo index 0 to 6. No match sets editor
                    ' to LoadString20 and leaves the selection as it was.
                    Dim editorKey As Object = CallByName(editor, StringTable.LoadString5(), CallType.Get)
                    If editorKey = StringTable.LoadString6() Then
                        editor = StringTable.LoadString7()
                        ProductFamilyComboBox.SelectedIndex = 0
                    ElseIf editorKey = StringTable.LoadString8() Then
                        editor = StringTable.LoadString9()
                        ProductFamilyComboBox.SelectedIndex = 1
                    ElseIf editorKey = StringTable.LoadString10() Then
                        editor = StringTable.LoadString11()
                        ProductFamilyComboBox.SelectedIndex = 2
                    ElseIf editorKey = StringTable.LoadString12() Then
                        editor = StringTable.LoadString13()
                        ProductFamilyComboBox.SelectedIndex = 3
                    ElseIf editorKey = StringTable.LoadString14() Then
                        editor = StringTable.LoadString15()
                        ProductFamilyComboBox.SelectedIndex = 4
                    ElseIf editorKey = StringTable.LoadString16() Then
                        editor = StringTable.LoadString17()
                        ProductFamilyComboBox.SelectedIndex = 5
                    ElseIf editorKey = StringTable.LoadString18() Then
                        editor = StringTable.LoadString19()
                        ProductFamilyComboBox.SelectedIndex = 6
                    Else
                        editor = StringTable.LoadString20()
                    End If
                    ' After a match the family combo is locked, so the user cannot leave the
                    ' family given by the command line. The unmatched case still holds
                    ' LoadString20 and keeps the combo enabled. Any exception in this block is
                    ' dropped and the combo stays as it was filled.
                    If Not StringTable.LoadString20().Equals(editor) Then
                        ProductFamilyComboBox.IsEnabled = False
                    End If
                End If
            Catch ex As Exception
            End Try

            ' These lines run after the Try block whether or not the editor lookup succeeded, so
            ' the version, serial and password icon are set in both cases.
            _toolsVersion = RG_GLOBAL.Functions.GetArgument(Service.Args.ToolsVersion, Me)
            SerialTextBox.Text = RG_GLOBAL.Library.GetSolidWorksSerial(True)
            ' Starting eye icon of the password field; PasswdImage_MouseDown switches between this
            ' LoadString21 image and LoadString53.
            PasswdImage.Source = New BitmapImage(New Uri(StringTable.LoadString21(), UriKind.RelativeOrAbsolute))
        End Sub

#End Region

#Region "Grid Expander"

        ''' <summary>
        ''' The two expanders act as an accordion: opening the automatic one closes the manual one.
        ''' The null check covers events raised during InitializeComponent, before
        ''' ManualActivateExpander exists.
        ''' </summary>
        Private Sub AutoActivateExpander_Expanded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles AutoActivateExpander.Expanded
            If ManualActivateExpander IsNot Nothing Then ManualActivateExpander.IsExpanded = False
            AutoActivateExpander.Height = oldHeight.Last
            doExpander()
        End Sub

        ''' <summary>
        ''' Collapsing the automatic expander reopens the manual one, so the user does not end up
        ''' with both panels closed.
        ''' </summary>
        Private Sub AutoActivateExpander_Collapsed(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles AutoActivateExpander.Collapsed
            If ManualActivateExpander IsNot Nothing Then ManualActivateExpander.IsExpanded = True
            AutoActivateExpander.Height = oldHeight.First
            doExpander()
        End Sub

        ''' <summary>
        ''' When the automatic expander is disabled (see EnableActivation(False)), collapsing the
        ''' manual expander is undone at once, so the manual panel stays open. Otherwise the
        ''' automatic panel opens in its place. Each IsExpanded assignment raises the other
        ''' expander's event again.
        ''' </summary>
        Private Sub ManualActivateExpander_Collapsed(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles ManualActivateExpander.Collapsed
            If AutoActivateExpander.IsEnabled Then
                AutoActivateExpander.IsExpanded = True
            Else
                ManualActivateExpander.IsExpanded = True
            End If
            ManualActivateExpander.Height = oldHeight_Grid_Manual.First
            doExpander()
        End Sub

        ''' <summary>
        ''' The automatic expander is collapsed only when it is enabled. A disabled one already
        ''' stays collapsed, through EnableActivation.
        ''' </summary>
        Private Sub ManualActivateExpander_Expanded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles ManualActivateExpander.Expanded
            If AutoActivateExpander.IsEnabled Then
                AutoActivateExpander.IsExpanded = False
            End If
            ManualActivateExpander.Height = oldHeight_Grid_Manual.Last
            doExpander()
        End Sub

        ''' <summary>
        ''' Stacks the automatic expander, the manual expander, the licence list and its title by
        ''' top margins. It starts from the automatic expander's current top and adds each height
        ''' plus a 15-unit gap. Example: top 10, automatic expanded at 180 gives the manual expander
        ''' a top of 205; manual collapsed at 30 gives the list a top of 250.
        ''' </summary>
        Private Sub doExpander()
            ' Expander events can fire while InitializeComponent is still building elements, so
            ' nothing moves until all three exist.
            If ManualActivateExpander IsNot Nothing AndAlso AutoActivateExpander IsNot Nothing AndAlso PackagesListView IsNot Nothing Then
                Dim gapHeigth As Integer = 15
                Dim GAP As Integer = CInt(AutoActivateExpander.Margin.Top)

                AutoActivateExpander.Margin = New Thickness(20.0R, GAP, 20.0R, 0.0R)
                ' The height is taken again from IsExpanded and oldHeight instead of the current
                ' Height, so new index-1 values from cbFilter_SelectionChanged take effect here.
                AutoActivateExpander.Height = If(AutoActivateExpander.IsExpanded, oldHeight.Last, oldHeight.First)
                GAP = CInt(GAP + (AutoActivateExpander.Height + gapHeigth))

                ManualActivateExpander.Margin = New Thickness(20.0R, GAP, 20.0R, 0.0R)
                ManualActivateExpander.Height = If(ManualActivateExpander.IsExpanded, oldHeight_Grid_Manual.Last, oldHeight_Grid_Manual.First)
                GAP = CInt(GAP + (ManualActivateExpander.Height + gapHeigth))

                ' The list keeps an 80-unit bottom margin and stretches down to it. The title uses
                ' the same top offset with its own side margins.
                PackagesListView.Margin = New Thickness(20.0R, GAP, 20.0R, 80.0R)
                TitleTextBlock2.Margin = New Thickness(50.0R, GAP, 100.0R, 0.0R)
            End If
        End Sub

#End Region

#Region "Events"

        ''' <summary>
        ''' When the chosen family equals LoadString15 (compared trimmed and ignoring case), this
        ''' shows the account-type, email and password fields and makes the serial editable, reset
        ''' to LoadString20. Any other family shows the read-only serial from RG_GLOBAL.Library and
        ''' hides the account fields.
        ''' </summary>
        Private Sub productFamilyComboBox_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs) Handles ProductFamilyComboBox.SelectionChanged
            ' AddedItems is empty when the selection is only cleared; nothing changes then.
            If e.AddedItems IsNot Nothing AndAlso e.AddedItems.Count > 0 Then
                If CStr(e.AddedItems(0)).Trim.Equals(StringTable.LoadString15(), StringComparison.InvariantCultureIgnoreCase) Then
                    AccountOfActivationGrid.Visibility = Windows.Visibility.Visible
                    SerialGrid.Visibility = Windows.Visibility.Collapsed
                    SerialTextBox.IsReadOnly = False
                    SerialTextBox.Text = StringTable.LoadString20()
                    EmailGrid.Visibility = Windows.Visibility.Visible
                    PasswdGrid.Visibility = Windows.Visibility.Visible
                Else
                    AccountOfActivationGrid.Visibility = Windows.Visibility.Collapsed
                    SerialGrid.Visibility = Windows.Visibility.Visible
                    SerialTextBox.IsReadOnly = True
                    SerialTextBox.Text = RG_GLOBAL.Library.GetSolidWorksSerial(True)
                    EmailGrid.Visibility = Windows.Visibility.Collapsed
                    PasswdGrid.Visibility = Windows.Visibility.Collapsed
                End If
            End If
        End Sub

        ''' <summary>
        ''' Account type LoadString22 switches to email and password; every other type uses the
        ''' serial field. The comparison is trimmed and ignores case, like the one for the family
        ''' combo.
        ''' </summary>
        Private Sub cbAccountTypes_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs) Handles AccountOfActivationComboBox.SelectionChanged
            If e.AddedItems IsNot Nothing AndAlso e.AddedItems.Count > 0 Then
                If CStr(e.AddedItems(0)).Trim.Equals(StringTable.LoadString22(), StringComparison.InvariantCultureIgnoreCase) Then
                    SerialGrid.Visibility = Windows.Visibility.Collapsed
                    EmailGrid.Visibility = Windows.Visibility.Visible
                    PasswdGrid.Visibility = Windows.Visibility.Visible
                Else
                    SerialGrid.Visibility = Windows.Visibility.Visible
                    EmailGrid.Visibility = Windows.Visibility.Collapsed
                    PasswdGrid.Visibility = Windows.Visibility.Collapsed
                End If
            End If
        End Sub

        ''' Activate licence
        Private Sub ActivateButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
            ' withwelvaVanForm and withMail come from a late-bound property of the sender (name
            ' LoadString23), and _WelvaVan marks the PDM branch. Code elsewhere also calls this
            ' handler: ActivateWeb passes a new Button tagged LoadString24 to request the form
            ' path, and HostAnotherSuiteTool passes ActivateButton itself.
            Dim withwelvaVanForm As Boolean
            Dim withMail As Boolean
            Dim _WelvaVan As Boolean

            Try
                ' Both flags read the same property, so at most one can be True. A sender whose
                ' value matches neither leaves both False, and every validation below applies.
                withwelvaVanForm = CallByName(sender, StringTable.LoadString23(), CallType.Get) = StringTable.LoadString24()
                withMail = CallByName(sender, StringTable.LoadString23(), CallType.Get) = StringTable.LoadString25()

                ' Default values: the machine id is the main MAC address, the suite name is the
                ' shared SUITE_NAME set by cbFilter_SelectionChanged, and the serial comes from
                ' RG_GLOBAL.Library. The family branches below replace them.
                Dim computerName As String = RG_GLOBAL.Library.GetMainMacAddress()
                Dim suiteName As String = RG_GLOBAL.SUITE_NAME
                Dim _serial As String = RG_GLOBAL.Library.GetSolidWorksSerial(True)

                ' PDM families (LoadString11 or LoadString26) take the serial from the text box
                ' with LoadString27 removed. They use the local PDM id as the machine id instead
                ' of the MAC address.
                If ProductFamilyComboBox.Text = StringTable.LoadString11() Or ProductFamilyComboBox.Text = StringTable.LoadString26() Then
                    _serial = SerialTextBox.Text.Replace(StringTable.LoadString27(), String.Empty)
                    _WelvaVan = True
                    computerName = RG_GLOBAL.Functions.LocalePDMID

                    ' Without a local PDM id nothing is sent. The message is shown, and Finally
                    ' still runs doActivate.
                    If computerName = StringTable.LoadString20() Then
                        MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString28(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Return
                    End If
                    ' Unless this is a form or mail request, the serial must be exactly 24
                    ' characters after every LoadString27 is removed. HostAnotherSuiteTool checks
                    ' the shared PDM serial for the same length.
                    If Not withwelvaVanForm AndAlso Not withMail AndAlso SerialTextBox.Text.Replace(StringTable.LoadString27(), String.Empty).Length <> 24 Then
                        MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString30(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Return
                    End If

                    ' The cleaned serial goes into the shared PDM serial, read later by
                    ' HostAnotherSuiteTool, and into PDMSerial.
                    RG_GLOBAL.Functions.SerialSOLIDWORKSPDM = SerialTextBox.Text.Replace(StringTable.LoadString27(), String.Empty)
                    PDMSerial = SerialTextBox.Text.Replace(StringTable.LoadString27(), String.Empty)

                    ' This test uses the raw text box, not the cleaned value. A box equal to
                    ' LoadString20 sends LoadString31 as the serial.
                    If SerialTextBox.Text = StringTable.LoadString20() Then
                        _serial = StringTable.LoadString31()
                    End If

                ElseIf ProductFamilyComboBox.Text = StringTable.LoadString17() OrElse
                    ProductFamilyComboBox.Text = StringTable.LoadString19() OrElse
                    ProductFamilyComboBox.Text = StringTable.LoadString32() OrElse
                    ProductFamilyComboBox.Text = StringTable.LoadString33() Then

                    ' For the LoadString17, LoadString19, LoadString32 and LoadString33 families
                    ' the serial is the text box with LoadString27 removed.
                    _serial = SerialTextBox.Text.Replace(StringTable.LoadString27(), String.Empty)

                    ' Outside the form path the trimmed serial must be longer than 15 characters
                    ' and contain LoadString34. A 16-character value with the marker passes; a
                    ' 15-character one is rejected even with the marker.
                    If Not withwelvaVanForm AndAlso Not (_serial.Trim.Length > 15 And _serial.Contains(StringTable.LoadString34())) Then
                        MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString35(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Return
                    End If

                    ' On the form path an empty-as-LoadString20 serial is replaced by machine id,
                    ' LoadString34 and machine name, which meets the marker rule. Otherwise the
                    ' serial is saved for the tool, and cbFilter_SelectionChanged restores it
                    ' through GetSettingByToolName.
                    If withwelvaVanForm Then
                        If _serial.Trim = StringTable.LoadString20() Then
                            _serial = computerName & StringTable.LoadString34() & Environment.MachineName
                        End If
                    Else
                        RG_GLOBAL.Functions.SaveSettingByToolName(_serial, ProductFamilyComboBox.Text)
                    End If

                ElseIf ProductFamilyComboBox.Text = StringTable.LoadString15() Then

                    ' Account-activation family (LoadString15): the serial is cleaned the same
                    ' way, and what gets saved depends on the account type.
                    _serial = SerialTextBox.Text.Replace(StringTable.LoadString27(), String.Empty)

                    ' Account type LoadString36 stores the serial under the family and key
                    ' LoadString37; cbFilter_SelectionChanged reads that setting back. Other types
                    ' store the mail under LoadString38/LoadString39, the key Loaded reads back
                    ' into MailTextBox.
                    If AccountOfActivationComboBox.Text = StringTable.LoadString36() Then
                        RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), ProductFamilyComboBox.Text, StringTable.LoadString37(), _serial)
                    Else
                        RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), StringTable.LoadString38(), StringTable.LoadString39(), MailTextBox.Text)
                    End If

                    ' For account type LoadString22, outside the form and mail paths, neither the
                    ' mail nor the password may equal LoadString20.
                    If Not withwelvaVanForm AndAlso Not withMail AndAlso (MailTextBox.Text = StringTable.LoadString20() Or PasswdPasswordBox.Password = StringTable.LoadString20()) AndAlso AccountOfActivationComboBox.Text.Trim.Equals(StringTable.LoadString22(), StringComparison.InvariantCultureIgnoreCase) Then
                        MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString40(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Return
                    End If

                    ' For account type LoadString41 the raw trimmed text box must be exactly 27
                    ' characters. Unlike the 24-character PDM rule, LoadString27 is not removed
                    ' first.
                    If Not withwelvaVanForm AndAlso SerialTextBox.Text.Trim.Length <> 27 AndAlso AccountOfActivationComboBox.Text.Trim.Equals(StringTable.LoadString41(), StringComparison.InvariantCultureIgnoreCase) Then
                        MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString35(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Return
                    End If

                    ' An account-type LoadString22 request is sent under suite name LoadString42;
                    ' all other cases send the family text.
                    If Not withwelvaVanForm AndAlso AccountOfActivationComboBox.Text.Trim.Equals(StringTable.LoadString22(), StringComparison.InvariantCultureIgnoreCase) Then
                        suiteName = StringTable.LoadString42()
                    Else
                        suiteName = ProductFamilyComboBox.Text
                    End If

                    ' The form path forces withMail to True, which reaches ActivateWeb as
                    ' _isUpgrade. It also builds the serial from the machine id and machine name,
                    ' whatever was typed.
                    If withwelvaVanForm Then
                        withMail = True
                        _serial = computerName & StringTable.LoadString34() & Environment.MachineName
                    End If

                ElseIf ProductFamilyComboBox.Text = StringTable.LoadString7() OrElse ProductFamilyComboBox.Text = StringTable.LoadString9() Then
                    ' Families LoadString7 and LoadString9 send the text box unchanged, separators
                    ' included.
                    _serial = SerialTextBox.Text
                End If

                ' The task is not awaited. ActivateWeb runs synchronously up to its first Await,
                ' so doActivate in Finally can run while activation is still in progress.
                ' ActivateWeb catches its own exceptions, so this Catch only sees failures from
                ' the checks above. Binding is positional: withwelvaVanForm becomes
                ' ActivateWeb's _isRenewal, withMail its _isUpgrade, and _WelvaVan its
                ' _isConfirmed.
                Me.ActivateLicence(_serial, suiteName, withwelvaVanForm, withMail, _WelvaVan, computerName)
                ' Return still runs Finally, so doActivate runs as soon as ActivateLicence returns
                ' its unfinished task.
                Return

            Catch ex As Exception
                ' An exception whose message equals LoadString43 gets a translated text; any other
                ' exception shows its raw message.
                If ex.Message = StringTable.LoadString43() Then
                    MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString44(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Error)
                Else
                    MessageBox.Show(Me, ex.Message, StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Error)
                End If
            Finally
                ' Runs on every exit, including the validation Returns. doActivate can only enable
                ' the Activate button.
                doActivate()
            End Try
        End Sub

#End Region

#Region "Activate Process"

        ''' <summary>
        ''' Async wrapper around ActivateWeb. Its parameter names differ from ActivateWeb's, and
        ''' only their position links them.
        ''' </summary>
        Private Async Function ActivateLicence(ByVal _serial As String, ByVal _productFamily As String, ByVal _skipDialog As Boolean, ByVal _isRenewal As Boolean, ByVal _isValid As Boolean, ByVal _machineName As String) As Task(Of Boolean)
            Return Await ActivateWeb(_serial, _productFamily, _skipDialog, _isRenewal, _isValid, _machineName)
        End Function

        ''' <summary>
        ''' Hides the activate buttons and shows the cloud animation, then builds a LicenceInfo from
        ''' settings and the UI. It then either goes manual (mode index 1) or calls WebActivator up
        ''' to twice, and finally dispatches on Success or Err. The outer Finally restores the
        ''' buttons on every exit, including the Returns inside the inner Try.
        ''' </summary>
        Private Async Function ActivateWeb(ByVal _serial As String, ByVal _productFamily As String, ByVal _isRenewal As Boolean, ByVal _isUpgrade As Boolean, ByVal _isConfirmed As Boolean, ByVal _computerId As String) As Task(Of Boolean)
            Dim _webActivator As WebActivator
            Dim _licenceInfo As LicenceInfo
            Dim _attemptCount As Integer
            Dim _activationResult As Object
            Dim _savedVisibility As Visibility

            ' The free-trial button's visibility depends on the tool (see
            ' cbFilter_SelectionChanged), so it is saved here and restored in Finally instead of
            ' being forced visible.
            _savedVisibility = ActivateFreeTrialButton.Visibility
            ActivateButton.Visibility = Windows.Visibility.Hidden
            ActivateFreeTrialButton.Visibility = Windows.Visibility.Hidden
            CloudImage.Visibility = Windows.Visibility.Visible

            ' Any exception in the inner block is swallowed, and the function then returns the
            ' Boolean default, False.
            Try
                Try
                    ' A saved mail setting wins over the text box. MailTextBox is used only when
                    ' the setting is blank or whitespace.
                    Dim _mail As String = RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString163(), StringTable.LoadString166(), StringTable.LoadString20(), False)
                    '   If the mail is empty then take it from the UI.
                    If String.IsNullOrWhiteSpace(_mail) Then
                        _mail = MailTextBox.Text
                    End If

                    _licenceInfo = New LicenceInfo With {.Operation = StringTable.LoadString314(), .ProductFamily = _productFamily.Trim, .ProductName = StringTable.LoadString317(), .Serial = _serial}
                    _licenceInfo.Version = If(Not String.IsNullOrEmpty(_toolsVersion), _toolsVersion, StringTable.LoadString422())
                    _licenceInfo.ComputerId = _computerId
                    _licenceInfo.ComputerName = Environment.MachineName
                    _licenceInfo.Email = _mail
                    _licenceInfo.PassWord = PasswdPasswordBox.Password
                    ' EndType is sent as the string "1" for family LoadString13 and "3" for all
                    ' others.
                    _licenceInfo.EndType = CStr(If(ProductFamilyComboBox.Text = StringTable.LoadString13(), 1, 3))
                    _licenceInfo.pardot = True

                    ' Calls the shared RG_GLOBAL.Functions version, not this class's private
                    ' SetDontShowWarningToday, which writes a temp-file marker.
                    RG_GLOBAL.Functions.SetDontShowWarningToday()

                    ' Manual mode never contacts the server. ActivateManual shows its dialogs and
                    ' may close this window, and True is returned whatever the user chose there.
                    If ModeActivationComboBox.SelectedIndex = 1 Then
                        ActivateManual(_productFamily, _isUpgrade, _licenceInfo, _isRenewal)
                        Return True
                    End If

                    ' The activator receives True when either renewal or upgrade is set.
                    _webActivator = New WebActivator(_productFamily, RG_GLOBAL.SUITE_VERSION, _isRenewal Or _isUpgrade)
                    _attemptCount = 0
                    ' At most two attempts. Success or a validation-mail error stops at once. Any
                    ' other outcome plays the cloud animation and tries again. Example: two
                    ' Nothing results play the animation twice, end with _attemptCount = 2 and
                    ' leave _activationResult Nothing.
                    Do
                        _activationResult = _webActivator.Activate(_licenceInfo, Nothing)

                        If _activationResult IsNot Nothing AndAlso TypeOf _activationResult Is Success Then
                            Exit Do
                        End If
                        If _activationResult IsNot Nothing AndAlso TypeOf _activationResult Is Registrations.Net.Err Then
                            ' An Err whose ErrorBody cannot be read counts as a failed attempt,
                            ' because the exception is dropped.
                            Try
                                Dim _code As ErrorCode = CType(_activationResult, Registrations.Net.Err).ErrorBody.ErrorCode
                                If _code = ErrorCode.validationMail Or _code = ErrorCode.validationMailWeb Then
                                    Exit Do
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                        ' The current process is only used for its timed WaitForExit calls in
                        ' RunRestartSequenceAsync.
                        Dim handle As Process = Process.GetCurrentProcess()
                        Await RunRestartSequenceAsync(handle)
                        _attemptCount += 1
                    Loop Until _attemptCount = 2

                    ' Resets the cloud to its first frame after the animation loop.
                    CloudImage.Source = New BitmapImage(New Uri(StringTable.LoadString149(), UriKind.Relative))

                    ' Nothing after both attempts means no response: the unavailable message is
                    ' shown, then the manual dialogs.
                    If _activationResult Is Nothing Then
                        MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString427(), Nothing), _productFamily, MessageBoxButton.OK, MessageBoxImage.Error)
                        ActivateManual(_productFamily, _isUpgrade, _licenceInfo, _isRenewal)
                        Return False
                    End If

                    ' Success writes the licence. _isConfirmed becomes Activate_License's form
                    ' flag, which prefixes the file name and changes the duplicate check.
                    If TypeOf _activationResult Is Success Then
                        Activate_License(CType(_activationResult, Success), _isConfirmed)
                        Return True
                    End If

                    If TypeOf _activationResult Is Registrations.Net.Err Then
                        Dim result As String = String.Empty
                        ' The Boolean is kept as its string form and turned back with CBool before
                        ' the message is shown.
                        Dim isManualActivate As String = CStr(False)
                        Select Case CType(_activationResult, Registrations.Net.Err).ErrorBody.ErrorCode
                            ' The message is followed by one line per machine in the error, each
                            ' prefixed with LoadString430.
                            Case ErrorCode.MachineNotValidated
                                result = RG_GLOBAL.Library.Translate(StringTable.LoadString428(), Nothing)
                                result = result & Environment.NewLine & Environment.NewLine & RG_GLOBAL.Library.Translate(StringTable.LoadString429(), Nothing)
                                For Each _machine As ErrorMachines In CType(_activationResult, Registrations.Net.Err).ErrorBody.Machines
                                    result = result & Environment.NewLine & StringTable.LoadString430() & _machine.computerName
                                Next

                            Case ErrorCode.AlreadyActivatedWithThisMachine
                                result = RG_GLOBAL.Library.Translate(StringTable.LoadString431(), Nothing)

                            ' When the server message equals LoadString432, the same text as
                            ' MachineNotValidated is shown. Otherwise the user is offered a retry
                            ' through the form path.
                            Case ErrorCode.RequestLimitAchieved
                                If CType(_activationResult, Registrations.Net.Err).ErrorBody.Message = StringTable.LoadString432() Then
                                    result = RG_GLOBAL.Library.Translate(StringTable.LoadString428(), Nothing)
                                Else
                                    result = RG_GLOBAL.Library.Translate(StringTable.LoadString433(), Nothing)
                                    isManualActivate = CStr(True)
                                End If

                            ' Blacklisting opens the manual dialogs first. The message box comes
                            ' only after they close, at the end of the method.
                            Case ErrorCode.BlackListed
                                result = RG_GLOBAL.Library.Translate(StringTable.LoadString434(), Nothing)
                                ActivateManual(_productFamily, _isUpgrade, _licenceInfo, _isRenewal)

                            Case ErrorCode.ToolNotKnown
                                result = RG_GLOBAL.Library.Translate(StringTable.LoadString435(), Nothing)

                            Case ErrorCode.BlackListedInPardot
                                result = RG_GLOBAL.Library.Translate(StringTable.LoadString436(), Nothing) & Environment.NewLine & CType(_activationResult, Registrations.Net.Err).ErrorBody.Message
                                ActivateManual(_productFamily, _isUpgrade, _licenceInfo, _isRenewal)

                            Case ErrorCode.ServerError
                                result = RG_GLOBAL.Library.Translate(StringTable.LoadString437(), Nothing)

                            ' Unavailable server goes straight to the manual dialogs and returns
                            ' False; no message box follows from this method.
                            Case ErrorCode.ServerUnavailable
                                result = RG_GLOBAL.Library.Translate(StringTable.LoadString427(), Nothing)
                                ActivateManual(_productFamily, _isUpgrade, _licenceInfo, _isRenewal)
                                Return False

                            ' Both validation-mail codes hand off to the form or waiting dialog
                            ' and return its result. These are the same codes that stopped the
                            ' retry loop early.
                            Case ErrorCode.validationMail
                                Return Await ShowWelvaVanForm(_licenceInfo, _isRenewal Or _isUpgrade, _isConfirmed, _productFamily)

                            Case ErrorCode.validationMailWeb
                                Return Await ShowWelvaVanWaiting(_licenceInfo, _isRenewal Or _isUpgrade, _isConfirmed, Nothing)

                            ' Unlisted codes: a server message containing LoadString438 is shown
                            ' as the LoadString437 server error; any other message goes to manual
                            ' activation without a message box.
                            Case Else
                                result = CType(_activationResult, Registrations.Net.Err).ErrorBody.Message
                                If result.Contains(StringTable.LoadString438()) Then
                                    result = RG_GLOBAL.Library.Translate(StringTable.LoadString437(), Nothing)
                                Else
                                    ActivateManual(_productFamily, _isUpgrade, _licenceInfo, _isRenewal)
                                    Return False
                                End If
                        End Select

                        ' Answering Yes re-enters ActivateButton_Click with a Button tagged
                        ' LoadString24. That sets withwelvaVanForm, skips the serial checks and
                        ' starts a second activation while this one is still inside its Try.
                        If CBool(isManualActivate) Then
                            result = result & Environment.NewLine & RG_GLOBAL.Library.Translate(StringTable.LoadString439(), Nothing)
                            If MessageBox.Show(Me, result, _productFamily, MessageBoxButton.YesNo, MessageBoxImage.Error) = MessageBoxResult.Yes Then
                                ActivateButton_Click(New Button With {.Tag = StringTable.LoadString24()}, Nothing)
                            End If
                        Else
                            MessageBox.Show(Me, result, _productFamily, MessageBoxButton.OK, MessageBoxImage.Error)
                        End If
                    End If

                    ' Reached after a shown Err message, or when the result is neither Success nor
                    ' Err.
                    Return False

                Catch ex As Exception
                End Try
            Finally
                ActivateButton.Visibility = Windows.Visibility.Visible
                ActivateFreeTrialButton.Visibility = _savedVisibility
                CloudImage.Visibility = Windows.Visibility.Hidden
            End Try
        End Function

        ''' <summary>
        ''' Entry point for sending a validation form. The family passed in becomes the first
        ''' welvaVanAPI argument.
        ''' </summary>
        Friend Async Function SendValidationMailAsync(ByVal _validationMailForm As validationMailForm, ByVal _productFamily As String) As Task(Of Boolean)
            Return Await SendMailForm(_validationMailForm, _productFamily)
        End Function

        ''' <summary>
        ''' Sends the form through welvaVanAPI, plays the cloud animation, then reads the result.
        ''' Nothing means success and returns True. An Err shows a message and returns False. Any
        ''' other result returns False without a message.
        ''' </summary>
        Private Async Function SendMailForm(ByVal _validationMailForm As validationMailForm, ByVal _productVersion As String) As Task(Of Boolean)
            Dim _sendResult As Object
            Try
                Dim api As New welvaVanAPI(_productVersion, RG_GLOBAL.SUITE_VERSION)
                _sendResult = api.sendForm(_validationMailForm)

                Dim handle As Process = Process.GetCurrentProcess()
                Await RunRestartSequenceAsync(handle)

                If _sendResult Is Nothing Then
                    Return True
                End If

                If TypeOf _sendResult Is Registrations.Net.Err Then
                    Dim message As String = String.Empty
                    Dim _code As ErrorCode = CType(_sendResult, Registrations.Net.Err).ErrorBody.ErrorCode
                    ' A server-unavailable error gets the translated text. Any other error gets
                    ' LoadString440, the numeric code, LoadString27 and the server message. For
                    ' example, code 7 with message "x" yields LoadString440 & "7" & LoadString27 &
                    ' "x".
                    If _code = ErrorCode.ServerUnavailable Then
                        message = RG_GLOBAL.Library.Translate(StringTable.LoadString427(), Nothing)
                    Else
                        RG_GLOBAL.Library.WriteLog(StringTable.LoadString20(), LightLibrary.LogLevel.Err)
                        message = StringTable.LoadString440() & CStr(CInt(CType(_sendResult, Registrations.Net.Err).ErrorBody.ErrorCode)) & StringTable.LoadString27() & CType(_sendResult, Registrations.Net.Err).ErrorBody.Message
                    End If
                    MessageBox.Show(Me, message, RG_GLOBAL.SUITE_NAME, MessageBoxButton.OK, MessageBoxImage.Error)
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' _withMail and _withwelvaVanForm arrive by position from ActivateWeb's _isUpgrade and
        ''' _isRenewal. With the form flag set, cancelling the form ends here and the mail dialog is
        ''' not shown.
        ''' </summary>
        Private Sub ActivateManual(ByVal _ProductFamily As String, ByVal _withMail As Boolean, ByVal license As LicenceInfo, ByVal _withwelvaVanForm As Boolean)
            ' Stays Nothing unless the form path supplies a validationMail; MailActivation gets
            ' the value in both cases.
            Dim result As validationMailForm = Nothing

            If _withwelvaVanForm Then
                Dim _cadMarketForm As New welvaVanForm(license.Serial, license.Email, _ProductFamily) With {.Owner = Me}
                _cadMarketForm.ShowDialog()

                ' DialogResult is a nullable Boolean. A window closed without a result gives
                ' Nothing, which If treats as False, so the method exits.
                If _cadMarketForm.DialogResult Then
                    result = _cadMarketForm.validationMail
                Else
                    Exit Sub
                End If
            End If

            Dim _mail As MailActivation = New MailActivation()

            _mail.LicenceInfo = license
            _mail.MainWindow = Me
            ' RG_GLOBAL.MAIL picks the mail setting from the upgrade flag and the family.
            _mail.Mailactivation = RG_GLOBAL.MAIL(_withMail, _ProductFamily)
            _mail.validationMail = result
            _mail.Owner = Me

            ' This window is hidden while the modal mail dialog is open. On success the expanders
            ' switch to manual and the window closes; otherwise it is shown again.
            Me.Visibility = Windows.Visibility.Hidden

            If _mail.ShowDialog() Then
                ' The expanders are switched before Close, which raises MainWindow_Closing and
                ' saves the window state.
                AutoActivateExpander.IsExpanded = False
                ManualActivateExpander.IsExpanded = True
                Me.Close()
                Exit Sub
            End If

            Me.Visibility = Windows.Visibility.Visible
        End Sub

        ''' <summary>
        ''' Plays four cloud frames, LoadString149 to LoadString152, three times. Each frame is set
        ''' through the dispatcher and awaited, then RefreshRender is called on CloudImage and the
        ''' thread waits 100 ms on the given process. For the running process each wait ends by
        ''' timeout, so one call takes about 3 × 4 × 100 = 1200 ms.
        ''' </summary>
        Friend Async Function RunRestartSequenceAsync(ByVal _process As Process) As Task
            For _attemptCount As Integer = 0 To 2
                Await CloudImage.Dispatcher.BeginInvoke(New Action(Sub() CloudImage.Source = New BitmapImage(New Uri(StringTable.LoadString149(), UriKind.Relative))))
                DispatcherHelper.RefreshRender(CloudImage)
                _process.WaitForExit(100)

                Await CloudImage.Dispatcher.BeginInvoke(New Action(Sub() CloudImage.Source = New BitmapImage(New Uri(StringTable.LoadString150(), UriKind.Relative))))
                DispatcherHelper.RefreshRender(CloudImage)
                _process.WaitForExit(100)

                Await CloudImage.Dispatcher.BeginInvoke(New Action(Sub() CloudImage.Source = New BitmapImage(New Uri(StringTable.LoadString151(), UriKind.Relative))))
                DispatcherHelper.RefreshRender(CloudImage)
                _process.WaitForExit(100)

                Await CloudImage.Dispatcher.BeginInvoke(New Action(Sub() CloudImage.Source = New BitmapImage(New Uri(StringTable.LoadString152(), UriKind.Relative))))
                DispatcherHelper.RefreshRender(CloudImage)
                _process.WaitForExit(100)
            Next
        End Function

        ''' <summary>
        ''' Provide Activate_License
        ''' </summary>
        Private Sub Activate_License(ByVal _license As Success, ByVal _welvaVanForm As Boolean)
            ' The server's encrypted code sits on its own line between LoadString45 and
            ' LoadString46. This wrapped text is what ReadEncryptedLicense,
            ' CheckLicenseAlreadyExists and the written file all use.
            Dim _CodeBuilder As New Text.StringBuilder

            _CodeBuilder.AppendLine(StringTable.LoadString45())
            _CodeBuilder.AppendLine(_license.EncryptedCode)
            _CodeBuilder.AppendLine(StringTable.LoadString46())

            Dim _UsrSetting As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), True)
            Dim _MachineSetting As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), False)

            Dim path As String

            ' The editor field read from the wrapped licence goes into the file name (LoadString47
            ' with the current time) and is passed to RemoveExpiredLicenses.
            Dim _Licence_Code As String = RG_GLOBAL.Library.ReadEncryptedLicense(_CodeBuilder.ToString, LightLibrary.CodeElement.Editor)
            Dim _FileName As String = String.Format(StringTable.LoadString47(), _Licence_Code, DateTime.Now)

            ' Expired licences for this editor are removed before the duplicate check and the
            ' write; mainAddLicTxtBox_MouseDown removes them after writing.
            RG_GLOBAL.Functions.RemoveExpiredLicenses(_Licence_Code)

            ' Licences from the form path get the LoadString48 prefix on their file name.
            If _welvaVanForm Then
                _FileName = StringTable.LoadString48() & _FileName
            End If

            Dim _alreadyExists As Boolean

            'Check access rights on User Setting folder; if needed, take Machine setting
            If RG_GLOBAL.Library.CheckFolderAccessRights(_UsrSetting, StringTable.LoadString20()) Then
                path = _UsrSetting
            Else
                path = _MachineSetting
            End If

            ' The second argument differs by path: False for form-confirmed licences, True for all
            ' others.
            If _welvaVanForm Then
                _alreadyExists = RG_GLOBAL.Functions.CheckLicenseAlreadyExists(_CodeBuilder.ToString, False)
            Else
                _alreadyExists = RG_GLOBAL.Functions.CheckLicenseAlreadyExists(_CodeBuilder.ToString, True)
            End If

            ' A duplicate only shows an information message. No file is written and the list is
            ' not refreshed.
            If _alreadyExists Then
                MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString49(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If

            ' WriteAllText creates the file or replaces one with the same name.
            File.WriteAllText(System.IO.Path.Combine(path, _FileName), _CodeBuilder.ToString)

            ' Filter index 0 stands for all tools and becomes LoadString20. The list is rebuilt
            ' for the current filter, and the summary text goes to CommentTextBox.
            Dim _EditorTool As String = CStr(FilterComboBox.SelectedValue)
            If FilterComboBox.SelectedIndex = 0 Then _EditorTool = StringTable.LoadString20()

            CommentTextBox.Text = RG_GLOBAL.Functions.PopulateLicenseList(PackagesListView, _EditorTool, Me, False)

            ' A ContractId equal to LoadString50 gets its own message. The same LoadString50 value
            ' marks orders that mainDeActivateViaWeb_PopupMenuItem_Click only deletes locally.
            If _license.ContractId = StringTable.LoadString50() Then
                MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString51(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString52(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Information)
        End Sub

        ''' <summary>
        ''' Shows the form modally. If accepted, it sends the form, and on success stores the form's
        ''' email in the licence info and opens the waiting dialog. The return value is whether
        ''' sending succeeded, not whether a licence arrived. ActivateWeb's _isConfirmed arrives
        ''' here as _isUpgrade and reaches Activate_License's form flag through ShowWelvaVanWaiting.
        ''' </summary>
        Private Async Function ShowWelvaVanForm(ByVal _licenceInfo As LicenceInfo, ByVal _isRenewal As Boolean, ByVal _isUpgrade As Boolean, ByVal _productFamily As String) As Task(Of Boolean)
            Dim _isValid As Boolean
            Try
                Dim _cadMarketForm As New welvaVanForm(_licenceInfo.Serial, _licenceInfo.Email, _productFamily) With {.Owner = Me}
                _cadMarketForm.ShowDialog()

                If _cadMarketForm.DialogResult Then
                    ' The licence info's family is sent, not the _productFamily parameter, which
                    ' only sets up the form.
                    _isValid = Await SendValidationMailAsync(_cadMarketForm.validationMail, _licenceInfo.ProductFamily)
                    If _isValid Then
                        _licenceInfo.Email = _cadMarketForm.validationMail.email
                        Await ShowWelvaVanWaiting(_licenceInfo, _isRenewal, _isUpgrade, _cadMarketForm.validationMail)
                    End If
                End If

                Return _isValid
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Shows the waiting window modally. On a True result its _action either asks for the form
        ''' again (LoadString225), which recurses into ShowWelvaVanForm, or the Success in _result
        ''' is saved through Activate_License. The two methods can keep calling each other as long
        ''' as the user picks that action.
        ''' </summary>
        Private Async Function ShowWelvaVanWaiting(ByVal _licenceInfo As LicenceInfo, ByVal _isRenewal As Boolean, ByVal _isUpgrade As Boolean, Optional ByVal _validationMailForm As validationMailForm = Nothing) As Task(Of Boolean)
            Try
                ' The _isRenewal passed here is the combined renewal-or-upgrade flag from
                ' ActivateWeb or ShowWelvaVanForm.
                Dim _waitingWindow As New welvaVanWaiting(Me, _licenceInfo, _isRenewal) With {.Owner = Me}
                _waitingWindow.ShowDialog()

                If _waitingWindow.DialogResult Then
                    If _waitingWindow._action = StringTable.LoadString225() Then
                        Return Await ShowWelvaVanForm(_licenceInfo, _isRenewal, _isUpgrade, _licenceInfo.ProductFamily)
                    End If
                    Activate_License(_waitingWindow._result, _isUpgrade)
                    Return True
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "Password"

        ''' <summary>
        ''' Toggles the password between the masked PasswordBox and the plain TextBox, with the icon
        ''' showing the current mode. Going back to masked copies the visible text into the
        ''' PasswordBox.
        ''' </summary>
        Private Sub PasswdImage_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs) Handles PasswdImage.MouseDown
            If PasswdPasswordBox.Visibility = Windows.Visibility.Visible Then
                PasswdImage.Source = New BitmapImage(New Uri(StringTable.LoadString53(), UriKind.RelativeOrAbsolute))
                PasswdPasswordBox.Visibility = Windows.Visibility.Collapsed
                PasswdTextBoxVisible.Visibility = Windows.Visibility.Visible
            Else
                PasswdImage.Source = New BitmapImage(New Uri(StringTable.LoadString21(), UriKind.RelativeOrAbsolute))
                PasswdPasswordBox.Visibility = Windows.Visibility.Visible
                PasswdTextBoxVisible.Visibility = Windows.Visibility.Collapsed
                PasswdPasswordBox.Password = PasswdTextBoxVisible.Text
            End If
        End Sub

        ''' <summary>
        ''' Keeps the plain TextBox in step. The inequality check stops this handler and
        ''' PasswdTextBoxVisible_TextChanged from setting each other in a loop.
        ''' </summary>
        Private Sub PasswdPasswordBox_PasswordChanged(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles PasswdPasswordBox.PasswordChanged
            If PasswdTextBoxVisible.Text <> PasswdPasswordBox.Password Then
                PasswdTextBoxVisible.Text = PasswdPasswordBox.Password
            End If
        End Sub

        ''' <summary>
        ''' Mirror of PasswdPasswordBox_PasswordChanged; the same inequality check ends the chain
        ''' after one update.
        ''' </summary>
        Private Sub PasswdTextBoxVisible_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs) Handles PasswdTextBoxVisible.TextChanged
            If PasswdPasswordBox.Password <> PasswdTextBoxVisible.Text Then
                PasswdPasswordBox.Password = PasswdTextBoxVisible.Text
            End If
        End Sub

#End Region

#Region "Life cycle"

        Private Sub MainWindow_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded
            Try
                ' Editor argument normalized the same way as in SelectProductFamilyFromArguments;
                ' the Select below may replace it.
                myEditor = CStr(RG_GLOBAL.Library.NormalizeLanguage(RG_GLOBAL.Functions.GetArgument(Service.Args.EditorName, Me)))
                RemoveItemMenuItem.Header = RG_GLOBAL.Library.Translate(StringTable.LoadString54(), Nothing)
                FreeLicenceKeyMenuItem.Header = RG_GLOBAL.Library.Translate(StringTable.LoadString55(), Nothing)

                OpenFolderMenuItem.Visibility = If(Environment.UserDomainName.ToUpper = StringTable.LoadString56(), Windows.Visibility.Visible, Windows.Visibility.Hidden)

                ' Filter list from one translated comma-separated string, trimmed. Index 0 means
                ' all tools throughout the class, and cbFilter_SelectionChanged also treats it as
                ' obsoleteEdition.
                Dim _filterList As String = RG_GLOBAL.Library.Translate(StringTable.LoadString57(), Nothing)
                FilterComboBox.Items.Clear()
                Dim _s() As String = _filterList.Split(","c)
                For Each _entry As String In _s
                    FilterComboBox.Items.Add(_entry.Trim)
                Next

                ' Default height first. GetWindowState can then restore saved geometry under
                ' LoadString29, the key MainWindow_Closing saves to.
                Me.Height = 650
                RG_GLOBAL.Library.GetWindowState(Me, StringTable.LoadString29())

                ' Appends (&=) the list summary to CommentTextBox instead of replacing it.
                CommentTextBox.Text &= RG_GLOBAL.Functions.PopulateLicenseList(PackagesListView, StringTable.LoadString20(), Me, False)

                LinkButton.Focus()
                ' Runs after the licence list is filled. Its SelectedIndex assignments fire the
                ' family and account handlers.
                InitComboBoxes()

                ' Maps the editor to a filter index; every change fires cbFilter_SelectionChanged.
                ' For LoadString7 and LoadString9 the index depends on connectivity: offline picks
                ' 1 or 2, online picks 5 or 6 and replaces myEditor with LoadString17 or
                ' LoadString19. LoadString32 and LoadString15 are not in the base list, so they
                ' are added and selected as the last item. An unknown editor is handled like
                ' LoadString7.
                If myEditor IsNot Nothing Then
                    Select Case myEditor.ToUpper
                        Case StringTable.LoadString7().ToUpper
                            If Not RG_GLOBAL.Library.IsConnected() Then
                                FilterComboBox.SelectedIndex = 1
                            Else
                                FilterComboBox.SelectedIndex = 5
                                myEditor = StringTable.LoadString17()
                            End If

                        Case StringTable.LoadString9().ToUpper
                            If Not RG_GLOBAL.Library.IsConnected() Then
                                FilterComboBox.SelectedIndex = 2
                            Else
                                FilterComboBox.SelectedIndex = 6
                                myEditor = StringTable.LoadString19()
                            End If

                        Case StringTable.LoadString26().ToUpper
                            FilterComboBox.SelectedIndex = 3

                        Case StringTable.LoadString11().ToUpper
                            FilterComboBox.SelectedIndex = 4

                        Case StringTable.LoadString17().ToUpper
                            FilterComboBox.SelectedIndex = 5

                        Case StringTable.LoadString19().ToUpper
                            FilterComboBox.SelectedIndex = 6

                        Case StringTable.LoadString32().ToUpper
                            FilterComboBox.Items.Add(StringTable.LoadString32())
                            FilterComboBox.SelectedIndex = FilterComboBox.Items.Count - 1

                        Case StringTable.LoadString33().ToUpper
                            FilterComboBox.SelectedIndex = 7

                        Case StringTable.LoadString15().ToUpper
                            FilterComboBox.Items.Add(StringTable.LoadString15())
                            FilterComboBox.SelectedIndex = FilterComboBox.Items.Count - 1

                        Case Else
                            If Not RG_GLOBAL.Library.IsConnected() Then
                                FilterComboBox.SelectedIndex = 1
                                myEditor = StringTable.LoadString7()
                            Else
                                FilterComboBox.SelectedIndex = 5
                                myEditor = StringTable.LoadString17()
                            End If
                    End Select
                End If

                ' An editor containing LoadString6 on a licensed machine shows the same
                ' LoadString58 warning that Init_Form shows in its own path.
                If myEditor.ToUpper.Contains(StringTable.LoadString6()) AndAlso RG_GLOBAL.Functions.IsLicensedMachine() Then
                    MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString58(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                End If

                'Load a licence file given on the command line
                Dim strCmdLine As String() = Environment.GetCommandLineArgs()
                ' Length 1 means only the executable path. The first argument containing
                ' LoadString59 sets inFileArg and ends the scan, whether or not the file loads.
                If strCmdLine.Length <> 1 Then
                    For Each strArg As String In strCmdLine
                        If strArg.ToLower.Contains(StringTable.LoadString59()) Then

                            inFileArg = True

                            ' Containing LoadString59 is not enough: the extension must equal it
                            ' exactly, or the LoadString61 message is shown.
                            If Path.GetExtension(strArg).ToLower() = StringTable.LoadString59() Then
                                Dim reader As StreamReader = New StreamReader(strArg)
                                Dim myLic As String = reader.ReadToEnd()
                                reader.Close()
                                reader.Dispose()

                                ' The text is shown only when the library finds at least one
                                ' encrypted licence in the file. Setting LicenceTextBox.Text fires
                                ' LicenceTextBox_TextChanged, which enables AddLicenceButton if
                                ' the text checks out.
                                If RG_GLOBAL.Library.GetEncryptedLicensesFromFile(strArg).Count > 0 Then
                                    LicenceTextBox.Text = myLic
                                Else
                                    MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString60(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                End If
                            Else
                                MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString61(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                            End If
                            Exit For
                        End If
                    Next
                End If

                CopyrightTextBlock.Text = StringTable.LoadString56()
                ' Restores the mail saved by ActivateButton_Click under LoadString38/LoadString39.
                MailTextBox.Text = RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString38(), StringTable.LoadString39(), StringTable.LoadString20(), False)

                ' When the language differs from LoadString62, the account type defaults to
                ' LoadString36, which cbFilter_SelectionChanged reads to choose serial or email
                ' fields.
                If RG_GLOBAL.Library.TwoLetterLanguage <> StringTable.LoadString62() Then
                    AccountOfActivationComboBox.Text = StringTable.LoadString36()
                End If
                ' Final refresh for the selected filter. It runs even without an editor argument,
                ' so the panels always match FilterComboBox.
                cbFilter_SelectionChanged(FilterComboBox, Nothing)

            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try
        End Sub

        ''' <summary>
        ''' Translation waits until the content is rendered. After the optional HostAnotherSuiteTool
        ''' check, the filter handler runs again so the panels reflect any activation started there.
        ''' </summary>
        Private Sub MainWindow_ContentRendered(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ContentRendered
            RG_GLOBAL.Library.TranslateWindow(Me, Nothing)
            RG_GLOBAL.Library.TranslateWindow(ManualGrid, Me)
            RG_GLOBAL.Library.TranslateWindow(SuiteGrid, Me)
            RG_GLOBAL.Library.TranslateWindow(AutoActivateExpander, Me)

            ' Skipped without an editor or when a licence file came from the command line.
            If Not String.IsNullOrEmpty(myEditor) AndAlso Not inFileArg Then
                HostAnotherSuiteTool(myEditor)
            End If

            cbFilter_SelectionChanged(Nothing, Nothing)
        End Sub

        Private Sub MainWindow_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
            RG_GLOBAL.Library.SaveWindowState(Me, StringTable.LoadString29())
        End Sub

        ''' <summary>
        ''' When an ApplicationName argument is present, CheckTool runs again and its validity
        ''' becomes the process exit code. Me.Close is reached only without that argument or if the
        ''' check throws. HostAnotherSuiteTool and the close image call this directly.
        ''' </summary>
        Private Sub mainFrame_Close(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles CloseButton.Click
            Dim IsCloseByExit As String
            Dim _editorName As String
            Dim _ToolsVersion As String
            Dim result As Integer
            Try
                IsCloseByExit = RG_GLOBAL.Functions.GetArgument(Service.Args.ApplicationName, Me)
                If IsCloseByExit <> StringTable.LoadString20() Then
                    _editorName = RG_GLOBAL.Functions.GetArgument(Service.Args.EditorName, Me)
                    _ToolsVersion = RG_GLOBAL.Functions.GetArgument(Service.Args.ToolsVersion, Me)
                    Environment.Exit(CInt(RG_GLOBAL.Functions.CheckTool(_editorName, IsCloseByExit, _ToolsVersion, result, True)))
                End If
            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try

            Me.Close()
        End Sub

#End Region

#Region "HostAnotherSuiteTool: validate the activation to open another suite tool"

        ''' <summary>
        ''' Builds prompt texts for the family, checks the tool licence (the PDM variant when
        ''' EPDMTools is set) and reacts to the validity. Validity 0 either offers activation or
        ''' only informs. Warning is shown at most once in 60 minutes through the temp-file marker.
        ''' After an accepted activation the tool is checked again, and a non-zero result closes
        ''' through mainFrame_Close.
        ''' </summary>
        Private Sub HostAnotherSuiteTool(ByVal _ProductFamily As String)
            Dim result As Integer
            Dim _SuiteVersion As String = RG_GLOBAL.Functions.GetArgument(Service.Args.ToolsVersion, Me)

            Dim msg As String
            Dim msgBody As String
            ' True for families where activation is offered with a Yes/No prompt; False gives an
            ' OK-only message.
            Dim missingpackage As Boolean

            Select Case _ProductFamily.ToUpper
                Case StringTable.LoadString7().ToUpper
                    missingpackage = True
                    msg = RG_GLOBAL.Library.Translate(StringTable.LoadString63(), Nothing)
                    msgBody = RG_GLOBAL.Library.Translate(StringTable.LoadString64(), New String() {_ProductFamily})

                Case StringTable.LoadString9().ToUpper
                    missingpackage = False
                    msg = RG_GLOBAL.Library.Translate(StringTable.LoadString65(), Nothing) & Environment.NewLine &
                        RG_GLOBAL.Library.Translate(StringTable.LoadString66(), Nothing)
                    msgBody = RG_GLOBAL.Library.Translate(StringTable.LoadString67(), Nothing) & Environment.NewLine &
                        RG_GLOBAL.Library.Translate(StringTable.LoadString65(), Nothing) & Environment.NewLine &
                        RG_GLOBAL.Library.Translate(StringTable.LoadString66(), Nothing)

                ' PDM families: with the new PDM id mode on, a 24-character shared PDM serial and
                ' a local PDM id, activation is offered. Otherwise only the LoadString70 text is
                ' shown. Without the new id mode the LoadString65 text is shown.
                Case StringTable.LoadString68().ToUpper, StringTable.LoadString13().ToUpper, StringTable.LoadString69().ToUpper, StringTable.LoadString26().ToUpper
                    If RG_GLOBAL.Functions.isNewIDPDM Then
                        If RG_GLOBAL.Functions.SerialSOLIDWORKSPDM.Length = 24 AndAlso Not String.IsNullOrEmpty(RG_GLOBAL.Functions.LocalePDMID) Then
                            missingpackage = True
                            msg = RG_GLOBAL.Library.Translate(StringTable.LoadString63(), Nothing)
                            msgBody = RG_GLOBAL.Library.Translate(StringTable.LoadString64(), New String() {_ProductFamily})
                        Else
                            missingpackage = False
                            msg = RG_GLOBAL.Library.Translate(StringTable.LoadString70(), Nothing)
                            msgBody = RG_GLOBAL.Library.Translate(StringTable.LoadString67(), Nothing) & Environment.NewLine &
                                RG_GLOBAL.Library.Translate(StringTable.LoadString70(), Nothing)
                        End If
                    Else
                        missingpackage = False
                        msg = RG_GLOBAL.Library.Translate(StringTable.LoadString65(), Nothing)
                        msgBody = RG_GLOBAL.Library.Translate(StringTable.LoadString67(), Nothing) & Environment.NewLine &
                            RG_GLOBAL.Library.Translate(StringTable.LoadString65(), Nothing)
                    End If

                ' Same rule as the LoadString68 group, kept as a separate Case for LoadString11.
                Case StringTable.LoadString11().ToUpper
                    If RG_GLOBAL.Functions.isNewIDPDM Then
                        If RG_GLOBAL.Functions.SerialSOLIDWORKSPDM.Length = 24 AndAlso Not String.IsNullOrEmpty(RG_GLOBAL.Functions.LocalePDMID) Then
                            missingpackage = True
                            msg = RG_GLOBAL.Library.Translate(StringTable.LoadString63(), Nothing)
                            msgBody = RG_GLOBAL.Library.Translate(StringTable.LoadString64(), New String() {_ProductFamily})
                        Else
                            missingpackage = False
                            msg = RG_GLOBAL.Library.Translate(StringTable.LoadString70(), Nothing)
                            msgBody = RG_GLOBAL.Library.Translate(StringTable.LoadString67(), Nothing) & Environment.NewLine &
                                RG_GLOBAL.Library.Translate(StringTable.LoadString70(), Nothing)
                        End If
                    Else
                        missingpackage = False
                        msg = RG_GLOBAL.Library.Translate(StringTable.LoadString65(), Nothing)
                        msgBody = RG_GLOBAL.Library.Translate(StringTable.LoadString67(), Nothing) & Environment.NewLine &
                            RG_GLOBAL.Library.Translate(StringTable.LoadString65(), Nothing)
                    End If

                ' LoadString71 is treated like LoadString15, and the family is renamed so the
                ' check and messages use LoadString15.
                Case StringTable.LoadString15().ToUpper, StringTable.LoadString71().ToUpper
                    missingpackage = False
                    _ProductFamily = StringTable.LoadString15()
                    msg = RG_GLOBAL.Library.Translate(StringTable.LoadString72(), Nothing)
                    msgBody = RG_GLOBAL.Library.Translate(StringTable.LoadString67(), Nothing) & RG_GLOBAL.Library.Translate(StringTable.LoadString72(), Nothing)

                Case StringTable.LoadString17().ToUpper
                    missingpackage = False
                    ' The family is set to its StringTable spelling, whatever case the argument
                    ' had.
                    _ProductFamily = StringTable.LoadString17()
                    msg = RG_GLOBAL.Library.Translate(StringTable.LoadString73(), Nothing)
                    msgBody = RG_GLOBAL.Library.Translate(StringTable.LoadString67(), Nothing) & RG_GLOBAL.Library.Translate(StringTable.LoadString73(), Nothing)

                ' Any other family gets no check and no prompt.
                Case Else
                    Exit Sub
            End Select

            ' PDM tools record NameTools and VersionTools and check with the vault name and MAC
            ' argument. Others use CheckTool. In both cases result receives the number later put
            ' into the warning text.
            If EPDMTools Then
                NameTools = _ProductFamily
                VersionTools = _SuiteVersion
                _packageValidity = RG_GLOBAL.Functions.CheckToolPDM(_ProductFamily, _ProductFamily, _SuiteVersion, result, _epdmVaultName, MacAddressEPDM, False)
            Else
                _packageValidity = RG_GLOBAL.Functions.CheckTool(_ProductFamily, _ProductFamily, _SuiteVersion, result, True)
            End If

            ' Validity 0 is the only case that can offer activation without a warning. Every other
            ' value except Warning gets no prompt.
            If _packageValidity = 0 Then
                If missingpackage Then
                    If MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString74(), New String() {_ProductFamily}) & Environment.NewLine & msg, StringTable.LoadString29(), MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then

                        'Editor expired? try again to activate a valid licence.
                        ActivateButton_Click(ActivateButton, Nothing)

                        ' ActivateButton_Click returns once the activation task reaches its first
                        ' Await, so this check can run before a web activation has finished.
                        If EPDMTools Then
                            NameTools = _ProductFamily
                            VersionTools = _SuiteVersion
                            _packageValidity = RG_GLOBAL.Functions.CheckToolPDM(_ProductFamily, _ProductFamily, _SuiteVersion, result, _epdmVaultName, MacAddressEPDM, False)
                        Else
                            _packageValidity = RG_GLOBAL.Functions.CheckTool(_ProductFamily, _ProductFamily, _SuiteVersion, result, True)
                        End If

                        ' A non-zero result after the check closes through mainFrame_Close, which
                        ' can exit the process. Zero leaves the window open.
                        If _packageValidity <> 0 Then
                            mainFrame_Close(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                Else
                    ' Families without activation only get an OK message, and nothing is checked
                    ' again.
                    MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString74(), New String() {_ProductFamily}) & Environment.NewLine & msg, StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Question)
                    Exit Sub
                End If

            ElseIf _packageValidity = Service.ValidityType.Warning AndAlso Not CBool(CheckDontShowWarningToday()) Then

                ' The marker is written before the prompt, so calls within the next 60 minutes
                ' skip it. This pair uses the private temp-file methods, not the RG_GLOBAL
                ' versions.
                SetDontShowWarningToday()

                If missingpackage Then
                    ' The number from the check fills the second placeholder of LoadString75.
                    If MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString75(), New String() {_ProductFamily, CStr(result)}) & Environment.NewLine & msgBody, StringTable.LoadString29(), MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then

                        ActivateButton_Click(ActivateButton, Nothing)

                        If EPDMTools Then
                            NameTools = _ProductFamily
                            VersionTools = _SuiteVersion
                            _packageValidity = RG_GLOBAL.Functions.CheckToolPDM(_ProductFamily, _ProductFamily, _SuiteVersion, result, _epdmVaultName, MacAddressEPDM, False)
                        Else
                            _packageValidity = RG_GLOBAL.Functions.CheckTool(_ProductFamily, _ProductFamily, _SuiteVersion, result, True)
                        End If

                        If _packageValidity <> 0 Then
                            mainFrame_Close(Nothing, Nothing)
                            Exit Sub
                        End If
                    Else
                        ' Declining goes through mainFrame_Close, which can end the process with
                        ' the validity as exit code.
                        mainFrame_Close(Nothing, Nothing)
                        Exit Sub
                    End If
                Else
                    MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString75(), New String() {_ProductFamily, CStr(result)}) & Environment.NewLine & msgBody, StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Question)
                End If
            End If
        End Sub

#End Region

#Region "Check free trial info"

        ''' <summary>
        ''' Reads the temp-folder marker, takes the text of the first element named LoadString78 as
        ''' a date and returns True when it is less than 60 minutes old. Example: written 10:00 and
        ''' checked 10:45 is 45 minutes, so True; checked 11:05 is 65, so False. A missing file or
        ''' any read error returns False. The untyped result is turned into a Boolean with CBool by
        ''' its caller.
        ''' </summary>
        Private Function CheckDontShowWarningToday()
            Try
                Dim freeTrialDontShowPath As String = Path.Combine(Path.Combine(Path.GetTempPath(), StringTable.LoadString76()), StringTable.LoadString77())
                If File.Exists(freeTrialDontShowPath) Then
                    ' Without the element the default DateTime stays, the elapsed time is huge and
                    ' the result is False.
                    Dim dateWarning = New DateTime
                    Using reader = XmlReader.Create(freeTrialDontShowPath)
                        While reader.Read()
                            If reader.IsStartElement Then
                                If reader.Name.Equals(StringTable.LoadString78()) Then
                                    ' The extra Read moves from the start tag to its text node.
                                    reader.Read()
                                    ' Parsed with the current culture, the same culture CStr(Now)
                                    ' uses when SetDontShowWarningToday writes it.
                                    dateWarning = Convert.ToDateTime(reader.Value)
                                    Exit While
                                End If
                            End If
                        End While
                    End Using
                    Dim elapsedTime As TimeSpan = Now - dateWarning
                    If elapsedTime.TotalMinutes < 60 Then
                        Return True
                    End If
                End If
                Return False

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Creates the temp folder if needed, then writes a new marker file with root LoadString79
        ''' and one LoadString78 element holding the current time, replacing any earlier file.
        ''' Errors are ignored, so the warning may simply show again.
        ''' </summary>
        Private Sub SetDontShowWarningToday()
            Try
                Dim freeTrialOptionFolder As String = Path.Combine(Path.GetTempPath(), StringTable.LoadString76())
                Dim freeTrialDontShowPath As String = Path.Combine(freeTrialOptionFolder, StringTable.LoadString77())
                If Not Directory.Exists(freeTrialOptionFolder) Then
                    Directory.CreateDirectory(freeTrialOptionFolder)
                End If

                Using writer = XmlWriter.Create(freeTrialDontShowPath)
                    writer.WriteStartDocument()
                    writer.WriteStartElement(StringTable.LoadString79())
                    writer.WriteElementString(StringTable.LoadString78(), CStr(Now))
                    writer.WriteEndElement()
                    writer.WriteEndDocument()
                End Using

            Catch ex As Exception
            End Try
        End Sub

#End Region

#Region "Help Functions"

        ''' <summary>
        ''' PDM tools open a mail request through myEPDMLink. Editor LoadString9 opens the fixed
        ''' LoadString80 link, and every other editor opens the first BuyGoldSite link from
        ''' ServiceFTP. The LoadString7 branch and the final branch make the same call.
        ''' </summary>
        Public Sub swcbLink_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles LinkButton.Click
            Dim _editorName As String = RG_GLOBAL.Functions.GetArgument(Service.Args.EditorName, Me)
            Try
                If EPDMTools Then
                    myEPDMLink()
                ElseIf _editorName = StringTable.LoadString7() Then
                    Dim myLink As String = ServiceFTP.GetWebSiteLink(ServiceFTP.e_SiteWebLink.BuyGoldSite, _editorName).First
                    Dim url As Process = New Process()
                    url.StartInfo.FileName = myLink
                    url.Start()
                ElseIf _editorName = StringTable.LoadString9() Then
                    Dim LinkToWindowsStore As String = StringTable.LoadString20()
                    LinkToWindowsStore = StringTable.LoadString80()
                    Dim url As Process = New Process()
                    url.StartInfo.FileName = LinkToWindowsStore
                    url.Start()
                Else
                    Dim myLink As String = ServiceFTP.GetWebSiteLink(ServiceFTP.e_SiteWebLink.BuyGoldSite, _editorName).First
                    Dim url As Process = New Process()
                    url.StartInfo.FileName = myLink
                    url.Start()
                End If
            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try
        End Sub

        ''' <summary>
        ''' Builds a mail link from LoadString125, the stored address, LoadString126, the subject,
        ''' LoadString127 and the body. Before opening it, the body is copied to the clipboard with
        ''' every LoadString117 replaced by LoadString130.
        ''' </summary>
        Private Sub myEPDMLink()
            Try
                ' The address comes from a setting, with LoadString115 as the default.
                Dim _myCodeGoldStandard As String = RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString113(), StringTable.LoadString114(), StringTable.LoadString115(), False)
                Dim _myBodySubject As String = RG_GLOBAL.Library.Translate(StringTable.LoadString116(), Nothing) & Editor

                Dim _arguments As String = StringTable.LoadString20()
                Dim _CR_LF As String = StringTable.LoadString20()
                ' Lines of the body, held in _CR_LF, are joined with LoadString117 and not
                ' Environment.NewLine.
                Dim _newLine As String = StringTable.LoadString117()

                'Message body
                _CR_LF = _CR_LF & RG_GLOBAL.Library.Translate(StringTable.LoadString118(), Nothing) & Editor & StringTable.LoadString119() & VersionTools & RG_GLOBAL.Library.Translate(StringTable.LoadString120(), Nothing) & _newLine & _newLine
                _CR_LF = _CR_LF & RG_GLOBAL.Library.Translate(StringTable.LoadString121(), Nothing) & MacAddressEPDM & _newLine
                _CR_LF = _CR_LF & RG_GLOBAL.Library.Translate(StringTable.LoadString122(), Nothing) & _newLine & _newLine
                _CR_LF = _CR_LF & RG_GLOBAL.Library.Translate(StringTable.LoadString123(), Nothing) & _newLine & _newLine
                _CR_LF &= RG_GLOBAL.Library.Translate(StringTable.LoadString124(), Nothing)

                Dim _mylink As String = StringTable.LoadString125() & _myCodeGoldStandard & StringTable.LoadString126() & _myBodySubject & StringTable.LoadString127() & _CR_LF

                Clipboard.SetText(RG_GLOBAL.Library.Translate(StringTable.LoadString128(), Nothing) & StringTable.LoadString129() & Replace(_CR_LF, _newLine, StringTable.LoadString130(), 1, -1, CompareMethod.Binary))

                ' Started with the LoadString20 argument string.
                Process.Start(_mylink, _arguments)

            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try
        End Sub

        Private Sub mainCheck_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
            ' Shows the file version of the running assembly after LoadString143.
            MessageBox.Show(StringTable.LoadString143() & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly().Location.ToString()).FileVersion, StringTable.LoadString113(), MessageBoxButton.OK, MessageBoxImage.Information)
        End Sub

        Private Sub mainHelp_Btn_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs) Handles Image155.MouseDown
            RG_GLOBAL.Library.ShowHelp(StringTable.LoadString144(), StringTable.LoadString145(), Nothing)
        End Sub

        ''' <summary>
        ''' Open the web link into the browser when left click
        ''' </summary>
        Private Sub mainFrame_TextBlockHead_Link_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs) Handles CopyrightTextBlock.MouseDown
            ' Only a left press opens the link; other buttons do nothing.
            If e.LeftButton = MouseButtonState.Pressed Then
                Dim myLink As String = ServiceFTP.GetWebSiteLink(ServiceFTP.e_SiteWebLink.BuyGoldSite, RG_GLOBAL.Functions.GetArgument(Service.Args.EditorName, Me)).First
                Dim url As Process = New Process()
                url.StartInfo.FileName = myLink
                url.Start()
            End If
        End Sub

#End Region

#Region "Mouse Down: windows state"

        Private Sub mainClose_Btn_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs) Handles ApplicationCloseImage.MouseDown
            mainFrame_Close(Nothing, Nothing)
        End Sub

        Private Sub mainmainLicenseMinimizeBtn_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs) Handles StateReduceImage.MouseDown
            Me.WindowState = WindowState.Minimized
        End Sub

#End Region

#Region "Mouse Over/Leave"

        Private Sub DropShadow_MouseEnter(ByVal sender As Object, ByVal e As MouseEventArgs) Handles StateReduceImage.MouseEnter, ApplicationCloseImage.MouseEnter
            ' The Effect property is set by late binding through the name in LoadString95, so the
            ' handler works for both images. Entering gives a white glow, opacity 0.8 and radius
            ' 10.
            CallByName(sender, StringTable.LoadString95(), CallType.Set, New DropShadowEffect() With {
                            .Color = Color.FromArgb(255, 255, 255, 255),
                            .ShadowDepth = 0,
                            .Opacity = 0.8,
                            .BlurRadius = 10
                            })
        End Sub

        Private Sub DropShadow_MouseLeave(ByVal sender As Object, ByVal e As MouseEventArgs) Handles StateReduceImage.MouseLeave, ApplicationCloseImage.MouseLeave
            ' Leaving puts back a softer black shadow, opacity 0.3 and radius 6.
            CallByName(sender, StringTable.LoadString95(), CallType.Set, New DropShadowEffect() With {
                        .Color = Color.FromArgb(255, 0, 0, 0),
                        .ShadowDepth = 0,
                        .Opacity = 0.3,
                        .BlurRadius = 6
                        })
        End Sub

        Private Sub Move_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs) Handles Me.MouseLeftButtonDown, ActivateButton.MouseDown
            Try
                ' DragMove throws when the left button is not down, so the exception is dropped.
                Me.DragMove()
            Catch ex As Exception
            End Try
        End Sub

#End Region

#Region "Licence text box drop function"

        Private Sub LicenceTextBox_PreviewDragOver(ByVal sender As Object, ByVal e As DragEventArgs)
            ' TextBox handles drag-over itself. Sending the preview event to the same handler,
            ' which marks it handled, lets file drops through.
            LicenceTextBox_DragOver(LicenceTextBox, e)
        End Sub

        Private Sub LicenceTextBox_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles LicenceTextBox.DragOver
            ' Only file drops are accepted; any other data gets no drop effect.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effects = DragDropEffects.All
            Else
                e.Effects = DragDropEffects.None
            End If
            e.Handled = True
        End Sub

        Private Sub LicenceTextBox_Drop(ByVal sender As Object, ByVal e As DragEventArgs) Handles LicenceTextBox.Drop
            Try
                If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                    ' With more than one file a warning is shown, and the loop still reads only
                    ' the first path before Exit For.
                    Dim strings() As String = CType(e.Data.GetData(DataFormats.FileDrop, True), String())
                    If strings.Length > 1 Then
                        MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString96(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                    End If
                    For Each f As String In strings
                        ' Same rules as a command-line file: the extension must equal
                        ' LoadString59, and the library must find at least one licence in the
                        ' file.
                        If Path.GetExtension(f).ToLower() = StringTable.LoadString59() Then
                            Dim reader As StreamReader = New StreamReader(f)
                            Dim myLic As String = reader.ReadToEnd()
                            reader.Close()
                            reader.Dispose()
                            If RG_GLOBAL.Library.GetEncryptedLicensesFromFile(f).Count > 0 Then
                                LicenceTextBox.Text = myLic
                            Else
                                MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString60(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                            End If
                        Else
                            MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString61(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        End If
                        Exit For
                    Next
                End If
            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            Finally
            End Try
        End Sub

#End Region

#Region "Licence text box"

        Private Sub LicenceTextBox_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs) Handles LicenceTextBox.TextChanged
            Try
                ' Text can change while InitializeComponent is still creating later elements;
                ' until NoCheckImage exists nothing is updated.
                If NoCheckImage Is Nothing Then Exit Sub

                ' A valid licence enables adding, hides the second free-trial button and shows the
                ' check mark. Otherwise adding is disabled, the second free-trial button copies
                ' the first one's visibility, and the cross shows only for text that is not
                ' LoadString20.
                If RG_GLOBAL.Library.CheckEncryptedLicense(LicenceTextBox.Text) Then
                    AddLicenceButton.IsEnabled = True 'allow validation
                    ActivateFreeTrial2Button.Visibility = Windows.Visibility.Hidden
                    CheckImage.Visibility = Windows.Visibility.Visible
                    NoCheckImage.Visibility = Windows.Visibility.Hidden
                    InformationTextBlock.Text = RG_GLOBAL.Library.Translate(StringTable.LoadString97(), Nothing)
                Else
                    AddLicenceButton.IsEnabled = False
                    ActivateFreeTrial2Button.Visibility = ActivateFreeTrialButton.Visibility
                    CheckImage.Visibility = Windows.Visibility.Hidden
                    NoCheckImage.Visibility = CType(IIf(LicenceTextBox.Text.Trim = StringTable.LoadString20(), Windows.Visibility.Hidden, Windows.Visibility.Visible), Visibility)
                    InformationTextBlock.Text = RG_GLOBAL.Library.Translate(StringTable.LoadString98(), Nothing)
                End If
                ' The open-file button shows only while the box holds LoadString20 after trimming.
                OpenButton.Visibility = CType(IIf(LicenceTextBox.Text.Trim <> StringTable.LoadString20(), Windows.Visibility.Hidden, Windows.Visibility.Visible), Visibility)
            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try
        End Sub

        ''' <summary>
        ''' Saves the pasted licence. It reads the editor and generation date, picks the folder,
        ''' rejects duplicates and dates out of range, writes the file, removes expired licences,
        ''' refreshes the list and clears the box.
        ''' </summary>
        Private Sub mainAddLicTxtBox_MouseDown(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles AddLicenceButton.Click
            Try
                Dim _UsrSetting As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), True)
                Dim _MachineSetting As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), False)
                Dim path As String

                Dim _License As String = LicenceTextBox.Text

                Dim _EditorName As String = RG_GLOBAL.Library.ReadEncryptedLicense(_License, LightLibrary.CodeElement.Editor)
                Dim _GeneratedDate As String = RG_GLOBAL.Library.ReadEncryptedLicense(_License, LightLibrary.CodeElement.GeneratedDate)

                ' File name from LoadString99 with the editor and the current time.
                Dim FileName As String = String.Format(StringTable.LoadString99(), _EditorName, DateTime.Now)
                Dim _EditorTool As String

                'Check access rights on User Setting folder; if needed, take Machine setting
                If RG_GLOBAL.Library.CheckFolderAccessRights(_UsrSetting, StringTable.LoadString20()) Then
                    path = _UsrSetting
                Else
                    path = _MachineSetting
                End If

                ' For a duplicate the filter goes back to all tools (index 0, which fires
                ' cbFilter_SelectionChanged) and the full list is shown before the warning.
                If RG_GLOBAL.Functions.CheckLicenseAlreadyExists(LicenceTextBox.Text, True) Then
                    FilterComboBox.SelectedIndex = 0
                    CommentTextBox.Text = RG_GLOBAL.Functions.PopulateLicenseList(PackagesListView, StringTable.LoadString20(), Me, False)

                    MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString100(), New String() {_EditorName}), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                    LicenceTextBox.Text = StringTable.LoadString20()
                    Exit Sub
                End If

                If _GeneratedDate <> String.Empty Then
                    ' The generation date is an OLE Automation number shifted by two days. The
                    ' licence is rejected when the shifted date is before now plus one day.
                    ' Example: stored 45000.0 with now at 45001.5 gives 45002 < 45002.5, rejected;
                    ' now at 45000.5 gives 45002 ≥ 45001.5, accepted.
                    Dim licGenDate As Date = DateTime.FromOADate(RG_GLOBAL.Library.ConvertStrToDbl(_GeneratedDate) + 2)

                    If licGenDate < Now.AddDays(1) Then
                        MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString101(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        LicenceTextBox.Text = StringTable.LoadString20()
                        Exit Sub
                    End If
                ElseIf Not RG_GLOBAL.Functions.CheckDateLicence(LicenceTextBox.Text) Then
                    MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString102(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                    Exit Sub
                End If

                ' Creates the file or replaces one with the same name.
                Dim myFile As StreamWriter = New StreamWriter(System.IO.Path.Combine(path, FileName))
                myFile.Write(LicenceTextBox.Text)
                myFile.Close()

                ' Expired licences are removed after the new file is written; Activate_License
                ' removes them before.
                RG_GLOBAL.Functions.RemoveExpiredLicenses(_EditorName)

                ' Index 0 means all tools and becomes LoadString20 for the list filter.
                _EditorTool = CStr(FilterComboBox.SelectedValue)
                If FilterComboBox.SelectedIndex = 0 Then _EditorTool = StringTable.LoadString20()

                CommentTextBox.Text = RG_GLOBAL.Functions.PopulateLicenseList(PackagesListView, _EditorTool, Me, False)

                LicenceTextBox.Text = StringTable.LoadString20()

                AddLicenceButton.IsEnabled = False

            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try
        End Sub

        Private Sub mainCatch_MouseDown(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles OpenButton.Click
            Try
                Dim fileDialog As OpenFileDialog = New OpenFileDialog
                fileDialog.Filter = RG_GLOBAL.Library.Translate(StringTable.LoadString103(), Nothing)
                fileDialog.FilterIndex = 1

                ' ShowDialog returns a nullable Boolean; Nothing or False skips loading.
                Dim result As Boolean? = fileDialog.ShowDialog()

                If result Then
                    ' Sets the shared do-not-warn marker in RG_GLOBAL.Functions before loading the
                    ' file.
                    RG_GLOBAL.Functions.SetDontShowWarningToday()

                    Dim reader As StreamReader = New StreamReader(fileDialog.FileName)
                    Dim myLic As String = reader.ReadToEnd()

                    ' Setting the text fires LicenceTextBox_TextChanged, which validates it and
                    ' enables AddLicenceButton.
                    LicenceTextBox.Text = myLic
                    reader.Close()
                    reader.Dispose()
                End If

            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try
        End Sub

        Private Sub mainFreeTrialLicActivateBtn_IsEnabledChanged(ByVal sender As Object, ByVal e As DependencyPropertyChangedEventArgs)
            ' White text when AddLicenceButton is enabled, gray when not;
            ' AddLicenceButton_IsEnabledChanged forwards here.
            If AddLicenceButton.IsEnabled Then
                AddLicenceButton.Foreground = Brushes.White
            Else
                AddLicenceButton.Foreground = Brushes.Gray
            End If
        End Sub

        Private Sub AddLicenceButton_IsEnabledChanged(ByVal sender As Object, ByVal e As DependencyPropertyChangedEventArgs)
            mainFreeTrialLicActivateBtn_IsEnabledChanged(sender, e)
        End Sub

#End Region

#Region "License List"

        ''' <summary>
        ''' When the context menu opens, locally added licences show Remove and web-activated ones
        ''' show the free-key entry, as judged by IsActivateViaWeb from the item and its background.
        ''' With no selection both entries keep their last visibility.
        ''' </summary>
        Private Sub checkLicList_itemSelectionEvent() Handles ZoneContextMenu.Opened
            Dim anItem As ListViewItem = CType(PackagesListView.SelectedItem, ListViewItem)

            If anItem IsNot Nothing Then
                If Not RG_GLOBAL.Library.IsActivateViaWeb(CType(anItem.Content, ItemValues), anItem.Background) Then
                    RemoveItemMenuItem.Visibility = Windows.Visibility.Visible
                    FreeLicenceKeyMenuItem.Visibility = Windows.Visibility.Collapsed
                Else
                    RemoveItemMenuItem.Visibility = Windows.Visibility.Collapsed
                    FreeLicenceKeyMenuItem.Visibility = Windows.Visibility.Visible
                End If
            End If
        End Sub

        Private Sub mainActivateViaEmail_PopupMenuItem_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles RemoveItemMenuItem.Click
            Dim anItem As ListViewItem = CType(PackagesListView.SelectedItem, ListViewItem)

            If anItem IsNot Nothing Then
                ' Removal from the menu always asks for confirmation.
                DeactivateSelectedItem(anItem, True)
            End If
        End Sub

        Private Sub mainOpenFolder_PopupMenuItem_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles OpenFolderMenuItem.Click
            Dim _UsrSetting As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), True)
            Dim _MachineSetting As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), False)
            'Check access rights on User Setting folder; if needed, take Machine setting
            Dim path As String
            ' Same writable-user-folder-first rule as Activate_License. The Shell call waits for
            ' the started program to exit.
            If RG_GLOBAL.Library.CheckFolderAccessRights(_UsrSetting, StringTable.LoadString20()) Then
                path = _UsrSetting
            Else
                path = _MachineSetting
            End If

            Dim myShell As New Process()
            Interaction.Shell(String.Format(StringTable.LoadString81(), path), AppWinStyle.NormalFocus, True)
        End Sub

        ''' <summary>
        ''' Frees a web-activated licence. Orders equal to LoadString50 are only deleted locally.
        ''' Requests of type LoadString83 younger than one day are refused unless the user is
        ''' authorized. Offline, a request file is saved to a chosen path; online, the local licence
        ''' is removed first and then deactivated on the server.
        ''' </summary>
        Private Sub mainDeActivateViaWeb_PopupMenuItem_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles FreeLicenceKeyMenuItem.Click
            Dim anItem As ListViewItem = CType(PackagesListView.SelectedItem, ListViewItem)
            Dim itemValue As ItemValues = CType(anItem.Content, ItemValues)

            Dim license As LicenceInfo = Service.GetLicenceInfo(itemValue)
            license.Operation = StringTable.LoadString82()
            Dim _licenceid As String = RG_GLOBAL.Library.ReadEncryptedLicense(itemValue.EncryptedLicense, LightLibrary.CodeElement.LicenceId)
            Dim _pathname As String = itemValue.PathName
            Dim myLicGenDate As String = RG_GLOBAL.Library.ReadEncryptedLicense(itemValue.EncryptedLicense, LightLibrary.CodeElement.GeneratedDate)
            Dim myLicOrder As String = RG_GLOBAL.Library.ReadEncryptedLicense(itemValue.EncryptedLicense, LightLibrary.CodeElement.Order)

            Dim myEditor As String = RG_GLOBAL.Library.ReadEncryptedLicense(itemValue.EncryptedLicense, LightLibrary.CodeElement.Editor)
            Dim myVersion As String = RG_GLOBAL.Library.ReadEncryptedLicense(itemValue.EncryptedLicense, LightLibrary.CodeElement.VersionTools)
            Dim myRequestType As String = RG_GLOBAL.Library.ReadEncryptedLicense(itemValue.EncryptedLicense, LightLibrary.CodeElement.RequestType)

            ' An order equal to LoadString50, compared in upper case, is deleted locally without
            ' confirmation or any server call.
            If myLicOrder.ToUpper = StringTable.LoadString50().ToUpper Then
                DeactivateSelectedItem(anItem, False)
                Exit Sub
            End If

            If myLicGenDate <> String.Empty AndAlso myRequestType.ToLower = StringTable.LoadString83() Then
                ' No two-day shift here, unlike mainAddLicTxtBox_MouseDown. Example: generated
                ' 45000.0 with now at 45000.5 gives 45001 > 45000.5, so an unauthorized user is
                ' refused.
                Dim licGenDate As Date = DateTime.FromOADate(RG_GLOBAL.Library.ConvertStrToDbl(myLicGenDate))
                If DateTime.Compare(licGenDate.AddDays(1), Now) > 0 AndAlso Not RG_GLOBAL.Functions.IsAuthorizedUser() Then
                    MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString84(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                    Exit Sub
                End If
            End If

            If Not RG_GLOBAL.Library.IsConnexionWebAvailable() Then
                Dim saveDialog As SaveFileDialog = New SaveFileDialog()
                saveDialog.FileName = StringTable.LoadString85()
                saveDialog.DefaultExt = StringTable.LoadString86()
                saveDialog.Filter = StringTable.LoadString87()

                If saveDialog.ShowDialog().GetValueOrDefault() Then
                    Dim _targetFile As String = saveDialog.FileName
                    ' In SaveRequest mode MailActivator writes the request file. It is then copied
                    ' to the chosen path, replacing any file already there.
                    Dim _requestFile As String = New MailActivator(myEditor, myVersion, RG_GLOBAL.MAIL(False, StringTable.LoadString29()), SendMailMode.SaveRequest).CreateFile(license, Nothing, _licenceid)
                    If File.Exists(_targetFile) Then
                        File.Delete(_targetFile)
                    End If
                    File.Copy(_requestFile, _targetFile)

                    ' Yes copies the mail address to the clipboard; No just ends the method.
                    If MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString88(), New String() {RG_GLOBAL.MAIL(False, StringTable.LoadString29())}), StringTable.LoadString29(), MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
                        Clipboard.SetText(RG_GLOBAL.MAIL(False, StringTable.LoadString29()))
                        Exit Sub
                    End If
                End If
            Else
                ' The local licence is deleted without confirmation before the server call, so it
                ' stays deleted whatever the server answers.
                If DeactivateSelectedItem(anItem, False) Then
                    If _licenceid <> String.Empty Then

                        Dim result As System.Net.HttpStatusCode = (New WebActivator(myEditor, myVersion, False)).Deactivate(_licenceid).StatusCode
                        Dim myMsg As String

                        Dim myIcon As MessageBoxImage = MessageBoxImage.Information
                        ' NotFound, OK and MethodNotAllowed each get an information message; any
                        ' other status gets the generic message with an error icon.
                        Select Case result
                            Case System.Net.HttpStatusCode.NotFound
                                myMsg = RG_GLOBAL.Library.Translate(StringTable.LoadString90(), Nothing)
                            Case System.Net.HttpStatusCode.OK
                                myMsg = RG_GLOBAL.Library.Translate(StringTable.LoadString91(), Nothing)
                                DeactivateSelectedItem(anItem, False)
                            Case System.Net.HttpStatusCode.MethodNotAllowed
                                myMsg = RG_GLOBAL.Library.Translate(StringTable.LoadString89(), Nothing)
                            Case Else
                                myMsg = RG_GLOBAL.Library.Translate(StringTable.LoadString92(), Nothing)
                                myIcon = MessageBoxImage.Error
                        End Select

                        MessageBox.Show(Me, myMsg, StringTable.LoadString29(), MessageBoxButton.OK, myIcon, MessageBoxResult.OK)
                        Exit Sub
                    End If
                    ' Shown when the licence has no id, after the local deletion has already
                    ' happened.
                    MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString93(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Error)
                    Exit Sub
                End If
                ' Shown when the local deletion failed; nothing was sent to the server.
                MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString94(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Error)
            End If
        End Sub

        ''' <summary>
        ''' On double-click, opens LicenseWindow for the selected row with the validity from
        ''' CheckLicense. Rows without an encrypted licence are ignored.
        ''' </summary>
        Private Sub ListOfLicence_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs) Handles PackagesListView.MouseDoubleClick
            Dim maxDateMsg As String
            Dim selectedItem As ListViewItem
            Dim itemValue As ItemValues
            Dim license As String
            Dim _editor As Integer
            Dim _Valid As Boolean

            Try
                maxDateMsg = StringTable.LoadString20()

                selectedItem = CType(PackagesListView.SelectedItem, ListViewItem)
                If selectedItem Is Nothing Then Exit Sub

                itemValue = CType(selectedItem.Content, ItemValues)

                license = itemValue.EncryptedLicense

                If license Is Nothing Then Exit Sub

                _editor = 0

                Dim _LicLevel As Service.ValidityType = RG_GLOBAL.Functions.CheckLicense(license, _editor, RG_GLOBAL.Functions.GetToolsVersion(Me), maxDateMsg, _Valid, StringTable.LoadString20(), StringTable.LoadString20(), StringTable.LoadString20())

                ' NoEvaluate replaces the date text with translated LoadString104 filled with
                ' Editor.
                If _LicLevel = Service.ValidityType.NoEvaluate Then maxDateMsg = RG_GLOBAL.Library.Translate(StringTable.LoadString104(), New String() {Editor})

                Dim aWin As LicenseWindow = New LicenseWindow(license, itemValue.Col1, itemValue.Col2, _LicLevel, maxDateMsg, Me)
                ' Topmost is turned off while the modal window is open and set to True afterwards,
                ' whatever it was before.
                Topmost = False
                aWin.Owner = Me
                aWin.ShowDialog()
                Topmost = True

            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try
        End Sub

        Private Sub delInListOfLicence_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles PackagesListView.PreviewKeyDown
            Try
                Dim selectedItem As ListViewItem = CType(PackagesListView.SelectedItem, ListViewItem)

                If selectedItem Is Nothing Then Exit Sub

                ' Only Delete is handled. Web-activated rows ask and then run the free-key
                ' handler, which reads the current selection. Other rows go through
                ' DeactivateSelectedItem with its own confirmation.
                Select Case e.Key
                    Case Key.Delete
                        If RG_GLOBAL.Library.IsActivateViaWeb(CType(selectedItem.Content, ItemValues), selectedItem.Background) Then
                            If MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString105(), Nothing), StringTable.LoadString29(), MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
                                mainDeActivateViaWeb_PopupMenuItem_Click(Nothing, Nothing)
                            End If
                        Else
                            DeactivateSelectedItem(selectedItem, True)
                        End If
                End Select

            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            End Try
        End Sub

        ''' <summary>
        ''' The button sits inside a list row. Walking up parents to the first type whose lower-case
        ''' name equals LoadString146 selects that row, so the handlers below, which read
        ''' SelectedItem, act on it.
        ''' </summary>
        Private Sub mainLicense_Activation_Btn_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
            ' needs walk up the visual tree till the list item
            Dim UsersControl As DependencyObject = VisualTreeHelper.GetParent(CType(sender, DependencyObject))
            Do While UsersControl IsNot Nothing
                If UsersControl.GetType().Name.ToLower() = StringTable.LoadString146() Then
                    PackagesListView.SelectedItem = UsersControl
                    Exit Do
                End If
                UsersControl = VisualTreeHelper.GetParent(UsersControl)
            Loop

            ' The button text is read by late binding (LoadString147). Text equal to the
            ' translated LoadString55, which is also the free-key menu header, frees through the
            ' web; any other text removes locally with confirmation.
            If CallByName(sender, StringTable.LoadString147(), CallType.Get) = RG_GLOBAL.Library.Translate(StringTable.LoadString55(), Nothing) Then
                mainDeActivateViaWeb_PopupMenuItem_Click(Nothing, Nothing)
                Exit Sub
            End If

            Dim anItem As ListViewItem = CType(PackagesListView.SelectedItem, ListViewItem)

            If anItem IsNot Nothing Then DeactivateSelectedItem(anItem, True)
        End Sub

#End Region

#Region "Manage tools list"

        ''' <summary>
        ''' Rebuilds the whole activation panel for the selected tool. Loaded, ContentRendered and
        ''' DeactivateSelectedItem also call it with Nothing arguments, so it reads FilterComboBox
        ''' directly and never the event arguments.
        ''' </summary>
        Private Sub cbFilter_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs) Handles FilterComboBox.SelectionChanged
            ' Stays False here; it is passed to PopulateLicenseList and tested near the end.
            Dim checkCADWorx As Boolean = False

            Dim _Editor As String = CStr(FilterComboBox.SelectedValue)
            If FilterComboBox.SelectedIndex = 0 Then _Editor = StringTable.LoadString20()

            'The information retrieved is filtered by the selected editor
            If PackagesListView.Items.Count > 0 Then RG_GLOBAL.Functions.PopulateLicenseList(PackagesListView, _Editor, Me, checkCADWorx)

            ' Setting index 0 here fires SelectionChanged, which runs this handler again inside
            ' the current call before it continues.
            If FilterComboBox.SelectedIndex = -1 Then FilterComboBox.SelectedIndex = 0
            ' The first filter entry (the all-tools entry) selects the obsoleteEdition branch
            ' below.
            Dim obsoleteEdition As String = FilterComboBox.Items(0).ToString
            TitleTextBlock.Text = RG_GLOBAL.Library.Translate(StringTable.LoadString106(), Nothing)

            ' The shared suite name and version are read later by ActivateButton_Click and when
            ' WebActivator and welvaVanAPI are created.
            RG_GLOBAL.SUITE_NAME = CStr(FilterComboBox.SelectedValue)
            RG_GLOBAL.SUITE_VERSION = RG_GLOBAL.Functions.GetEditorValue(CStr(FilterComboBox.SelectedValue))

            Dim mySoft As String
            Dim result As Integer

            RG_GLOBAL.Library.TranslateWindow(AutoActivateExpander, Me)

            Dim _LicActivateType As String = CStr(FilterComboBox.SelectedValue).Trim
            ' Each branch sets the family text, the visible grids, oldHeight(1) and
            ' EnableActivation, and chooses whether the free-trial buttons show.
            If _LicActivateType = StringTable.LoadString15() Then

                AutoActivateExpander.IsExpanded = True
                ProductFamilyComboBox.Text = CStr(FilterComboBox.SelectedValue).Trim
                SuiteGrid.Visibility = Windows.Visibility.Collapsed
                If CStr(FilterComboBox.SelectedValue).Trim = StringTable.LoadString17() Then AccountOfActivationComboBox.Text = StringTable.LoadString36()
                ' Account type LoadString36 uses the serial field; any other type uses email and
                ' password.
                If AccountOfActivationComboBox.Text = StringTable.LoadString36() Then
                    SerialGrid.Visibility = Windows.Visibility.Visible
                    EmailGrid.Visibility = Windows.Visibility.Collapsed
                    PasswdGrid.Visibility = Windows.Visibility.Collapsed
                Else
                    SerialGrid.Visibility = Windows.Visibility.Collapsed
                    EmailGrid.Visibility = Windows.Visibility.Visible
                    PasswdGrid.Visibility = Windows.Visibility.Visible
                End If

                ' Restores the serial saved by ActivateButton_Click under this family and key
                ' LoadString37.
                SerialTextBox.Text = RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), CStr(FilterComboBox.SelectedValue).Trim, StringTable.LoadString37(), StringTable.LoadString20(), False)

                MethodGrid.Visibility = Windows.Visibility.Visible

                ' This family expands to 150 in both expanders; the others use 120 for the
                ' automatic one. doExpander at the end applies the heights.
                oldHeight(1) = 150
                ManualActivateExpander.IsExpanded = False
                oldHeight_Grid_Manual(1) = 150
                EnableActivation(True)
                ActivateFreeTrialButton.Visibility = Windows.Visibility.Visible
                ActivateFreeTrial2Button.Visibility = Windows.Visibility.Visible

            ElseIf _LicActivateType = StringTable.LoadString7() OrElse _LicActivateType = StringTable.LoadString9() Then

                AutoActivateExpander.IsExpanded = True
                ProductFamilyComboBox.Text = CStr(FilterComboBox.SelectedValue).Trim

                SerialLabel.Content = RG_GLOBAL.Library.Translate(StringTable.LoadString107(), Nothing)
                ' In this branch the serial can be edited only by authorized users.
                SerialTextBox.IsReadOnly = Not RG_GLOBAL.Functions.IsAuthorizedUser()
                SerialTextBox.Text = RG_GLOBAL.Library.GetSolidWorksSerial(True)

                SuiteGrid.Visibility = Windows.Visibility.Collapsed
                SerialGrid.Visibility = Windows.Visibility.Visible
                EmailGrid.Visibility = Windows.Visibility.Collapsed
                PasswdGrid.Visibility = Windows.Visibility.Collapsed
                MethodGrid.Visibility = Windows.Visibility.Visible

                oldHeight(1) = 120
                ManualActivateExpander.IsExpanded = False
                oldHeight_Grid_Manual(1) = 150
                EnableActivation(True)
                ActivateFreeTrialButton.Visibility = Windows.Visibility.Visible
                ActivateFreeTrial2Button.Visibility = Windows.Visibility.Visible

            ElseIf _LicActivateType = StringTable.LoadString11() Then
                ' The family text is read from a property of the selected value by late binding
                ' (LoadString108).
                ProductFamilyComboBox.Text = CStr(CallByName(FilterComboBox.SelectedValue, StringTable.LoadString108(), CallType.Get))
                SerialLabel.Content = RG_GLOBAL.Library.Translate(StringTable.LoadString109(), Nothing)
                EnableActivation(True)

                ' EnableActivation(True) has just hidden LinkButton; setup type 0 shows it again.
                ' The same order holds in the LoadString26 branch.
                If Service.GetSetupType(StringTable.LoadString11()) = 0 Then
                    LinkButton.Visibility = Windows.Visibility.Visible
                End If

                oldHeight(1) = 120
                SerialTextBox.IsReadOnly = False
                SerialTextBox.Text = RG_GLOBAL.Functions.SerialSOLIDWORKSPDM
                SuiteGrid.Visibility = Windows.Visibility.Collapsed

                ' Free trial and activation are offered only with a local PDM id and the new id
                ' mode. Otherwise EnableActivation(False) collapses the automatic panel and shows
                ' the link.
                If Not String.IsNullOrEmpty(RG_GLOBAL.Functions.LocalePDMID) AndAlso RG_GLOBAL.Functions.isNewIDPDM Then
                    ActivateFreeTrialButton.Visibility = Windows.Visibility.Visible
                    ActivateFreeTrial2Button.Visibility = Windows.Visibility.Visible
                Else
                    ActivateFreeTrialButton.Visibility = Windows.Visibility.Hidden
                    ActivateFreeTrial2Button.Visibility = Windows.Visibility.Hidden
                    EnableActivation(False)
                End If

            ElseIf _LicActivateType = StringTable.LoadString17() OrElse _LicActivateType = StringTable.LoadString19() OrElse _LicActivateType = StringTable.LoadString32() OrElse _LicActivateType = StringTable.LoadString33() Then

                SuiteGrid.Visibility = Windows.Visibility.Collapsed
                SerialGrid.Visibility = Windows.Visibility.Visible
                EmailGrid.Visibility = Windows.Visibility.Collapsed
                PasswdGrid.Visibility = Windows.Visibility.Collapsed
                MethodGrid.Visibility = Windows.Visibility.Visible

                ProductFamilyComboBox.Text = CStr(CallByName(FilterComboBox.SelectedValue, StringTable.LoadString108(), CallType.Get))
                SerialLabel.Content = RG_GLOBAL.Library.Translate(StringTable.LoadString110(), Nothing)

                oldHeight(1) = 120
                ManualActivateExpander.IsExpanded = False
                oldHeight_Grid_Manual(1) = 150
                SerialTextBox.IsReadOnly = False
                ' The serial saved by ActivateButton_Click for this tool comes back with
                ' LoadString111 removed.
                SerialTextBox.Text = RG_GLOBAL.Functions.GetSettingByToolName(CStr(FilterComboBox.SelectedValue).Trim).Replace(StringTable.LoadString111(), String.Empty)
                EnableActivation(True)

                ActivateFreeTrialButton.Visibility = Windows.Visibility.Visible
                ActivateFreeTrial2Button.Visibility = Windows.Visibility.Visible
                ' LoadString32 and LoadString33 hide the free-trial buttons, even though this
                ' branch showed them just above.
                If CStr(FilterComboBox.SelectedValue).Trim = StringTable.LoadString32() Then
                    ActivateFreeTrialButton.Visibility = Windows.Visibility.Hidden
                    ActivateFreeTrial2Button.Visibility = Windows.Visibility.Hidden
                End If
                If CStr(FilterComboBox.SelectedValue).Trim = StringTable.LoadString33() Then
                    ActivateFreeTrialButton.Visibility = Windows.Visibility.Hidden
                    ActivateFreeTrial2Button.Visibility = Windows.Visibility.Hidden
                End If

            ElseIf _LicActivateType = StringTable.LoadString26() Then
                ProductFamilyComboBox.Text = CStr(FilterComboBox.SelectedValue)
                SerialLabel.Content = RG_GLOBAL.Library.Translate(StringTable.LoadString109(), Nothing)
                SuiteGrid.Visibility = Windows.Visibility.Collapsed
                EnableActivation(True)

                If Service.GetSetupType(StringTable.LoadString11()) = 0 Then
                    LinkButton.Visibility = Windows.Visibility.Visible
                End If

                oldHeight(1) = 120
                SerialTextBox.IsReadOnly = False
                SerialTextBox.Text = RG_GLOBAL.Functions.SerialSOLIDWORKSPDM

                If Not String.IsNullOrEmpty(RG_GLOBAL.Functions.LocalePDMID) AndAlso RG_GLOBAL.Functions.isNewIDPDM Then
                    ActivateFreeTrialButton.Visibility = Windows.Visibility.Visible
                    ActivateFreeTrial2Button.Visibility = Windows.Visibility.Visible
                Else
                    ActivateFreeTrialButton.Visibility = Windows.Visibility.Hidden
                    ActivateFreeTrial2Button.Visibility = Windows.Visibility.Hidden
                    EnableActivation(False)
                End If

            ElseIf _LicActivateType = obsoleteEdition Then
                EnableActivation(False)

                LinkButton.Visibility = Windows.Visibility.Hidden
                ActivateFreeTrialButton.Visibility = Windows.Visibility.Hidden
                ActivateFreeTrial2Button.Visibility = Windows.Visibility.Hidden

            Else
                ' Any other tool appends LoadString27 and its name to the title, which was reset
                ' above, so the text does not build up over calls.
                TitleTextBlock.Text &= StringTable.LoadString27() & FilterComboBox.SelectedValue
                EnableActivation(False)

                ActivateFreeTrialButton.Visibility = Windows.Visibility.Hidden
                ActivateFreeTrial2Button.Visibility = Windows.Visibility.Hidden
            End If

            ' Lays out again after the branch changed the expanded states and oldHeight.
            doExpander()

            If checkCADWorx Then
                ActivateFreeTrialButton.Visibility = Windows.Visibility.Hidden
                ActivateFreeTrial2Button.Visibility = Windows.Visibility.Hidden
            End If

            mySoft = CStr(FilterComboBox.SelectedValue).Trim

            ' Refreshes _packageValidity for the selected tool with application name LoadString20;
            ' the number in result is not used here.
            _packageValidity = RG_GLOBAL.Functions.CheckTool(mySoft, StringTable.LoadString20(), RG_GLOBAL.Functions.GetToolsVersion(Me), result, True)

            LinkBuyTextBlock.Visibility = Windows.Visibility.Hidden

            DispatcherHelper.RefreshRender(AutoActivateExpander)
        End Sub

        ''' <summary>
        ''' Remove selected item from tools licence list
        ''' </summary>
        Private Function DeactivateSelectedItem(ByVal selectedItem As ListViewItem, ByVal withConfirmation As Boolean) As Boolean
            ' Deletes the licence files that match the row's encrypted text. On success it removes
            ' the row, rebuilds the list for all tools and rechecks LicenceTextBox. It returns
            ' whether a deletion happened, and False after any exception.
            Dim _deactivationOK As Boolean

            Try
                ' Without confirmation the deletion goes ahead; with confirmation only Yes sets
                ' the flag.
                Dim _yesDeactivate As Boolean = Not withConfirmation

                If withConfirmation AndAlso MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString112(), Nothing), StringTable.LoadString29(), MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
                    _yesDeactivate = True
                End If

                If _yesDeactivate Then
                    Dim itemValue As ItemValues = CType(selectedItem.Content, ItemValues)

                    _deactivationOK = RG_GLOBAL.Functions.DeleteLicensesByValue(itemValue.EncryptedLicense)

                    If _deactivationOK Then
                        PackagesListView.Items.Remove(selectedItem)
                        ' The list is rebuilt for all tools. cbFilter_SelectionChanged below then
                        ' filters it for the selected tool.
                        CommentTextBox.Text = RG_GLOBAL.Functions.PopulateLicenseList(PackagesListView, StringTable.LoadString20(), Me, False)
                        LicenceTextBox_TextChanged(LicenceTextBox, Nothing)
                    End If
                End If

                ' Runs even when the user declined or the deletion failed, so the panels always
                ' match the filter afterwards.
                cbFilter_SelectionChanged(Nothing, Nothing)

                Return _deactivationOK

            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
                Return False
            End Try
        End Function

#End Region

#Region "Init Form"

        ''' <summary>
        ''' Runs from the constructor before the window shows. With an ApplicationName argument the
        ''' window acts as a licence gate: it reads the editor, version and PDM arguments, checks
        ''' validity and, in most outcomes, ends the process with the validity as exit code.
        ''' Otherwise it handles the Properties and Register arguments.
        ''' </summary>
        Private Sub Init_Form()
            Dim _IsCloseByExit As String = StringTable.LoadString20()
            Dim _applicationName As String
            Dim _propertiesArg As String
            Dim myLicensePath As String
            Dim _isEpdmTools As Boolean
            Dim _EditorName As String
            Dim _VersionTools As String
            Dim result As Integer

            Try
                RG_GLOBAL.Library.LoadNLS(StringTable.LoadString131())
                RG_GLOBAL.Library.CreateLogFile(StringTable.LoadString29())

                _applicationName = RG_GLOBAL.Functions.GetArgument(Service.Args.ApplicationName, Me)

                ' Stores twice the whole OLE Automation date of now under key LoadString132. CInt
                ' rounds first, so 45000.7 becomes 45001 and then 90002.
                SaveSetting(StringTable.LoadString29(), StringTable.LoadString29(), StringTable.LoadString132(), CStr(CInt(Now.ToOADate) * 2))

                If _applicationName <> String.Empty Then
                    _isEpdmTools = False
                    _EditorName = StringTable.LoadString20()
                    _VersionTools = StringTable.LoadString20()

                    Try
                        _EditorName = RG_GLOBAL.Functions.GetArgument(Service.Args.EditorName, Me)

                        ' For editors LoadString9 and LoadString7, LoadString133 is appended while
                        ' connected.
                        If _EditorName = StringTable.LoadString9() OrElse _EditorName = StringTable.LoadString7() Then
                            If RG_GLOBAL.Library.IsConnected() Then
                                _EditorName &= StringTable.LoadString133()
                            End If
                        End If
                        _VersionTools = RG_GLOBAL.Functions.GetArgument(Service.Args.ToolsVersion, Me)
                        ' Treated as a PDM tool only when the argument equals LoadString134.
                        _isEpdmTools = RG_GLOBAL.Functions.GetArgument(Service.Args.EpdmTools, Me) = StringTable.LoadString134()
                        ' The serial from the argument replaces whatever the suite constructor
                        ' copied in.
                        RG_GLOBAL.Functions.SerialSOLIDWORKSPDM = RG_GLOBAL.Functions.GetArgument(Service.Args.SerialPDM, Me)

                    Catch ex As Exception
                        RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
                    End Try

                    _epdmVaultName = RG_GLOBAL.Functions.GetArgument(Service.Args.EpdmVaultName, Me)
                    MacAddressEPDM = RG_GLOBAL.Functions.GetArgument(Service.Args.EpdmMacAddress, Me)
                    ' LoadString134 keeps the window open after the check; LoadString135 exits
                    ' with the validity.
                    _IsCloseByExit = RG_GLOBAL.Functions.GetArgument(Service.Args.ForceShowDialog, Me)

                    ' A licensed machine sets BlackList and LoadString135 and then exits the Sub.
                    ' Finally sees LoadString135 and ends the process with the BlackList value.
                    If RG_GLOBAL.Functions.IsLicensedMachine() Then
                        MessageBox.Show(Me, RG_GLOBAL.Library.Translate(StringTable.LoadString58(), Nothing), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        _packageValidity = Service.ValidityType.BlackList
                        _IsCloseByExit = StringTable.LoadString135()
                        Exit Sub
                    End If

                    If _isEpdmTools Then
                        NameTools = _EditorName
                        VersionTools = _VersionTools
                        EPDMTools = True
                        _packageValidity = RG_GLOBAL.Functions.CheckToolPDM(_EditorName, _applicationName, _VersionTools, result, _epdmVaultName, MacAddressEPDM, False)
                    Else
                        _packageValidity = RG_GLOBAL.Functions.CheckTool(_EditorName, _applicationName, _VersionTools, result, True)
                    End If

                    ' The first Warning, as judged by the shared GetDontShowWarningToday, sets the
                    ' marker and returns, so the window opens. Failure or NoEvaluate become Valid
                    ' when the editor's serial is allowed, and the exit below then follows.
                    Select Case _packageValidity
                        Case Service.ValidityType.Warning
                            If Not RG_GLOBAL.Functions.GetDontShowWarningToday() Then
                                RG_GLOBAL.Functions.SetDontShowWarningToday()
                                Exit Sub
                            End If
                        Case Service.ValidityType.Failure, Service.ValidityType.NoEvaluate
                            If RG_GLOBAL.Library.IsSerialAllowed(_EditorName) Then
                                _packageValidity = Service.ValidityType.Valid
                            End If
                    End Select

                    If _IsCloseByExit = StringTable.LoadString134() Then
                        Exit Sub
                    End If

                    If _IsCloseByExit = StringTable.LoadString135() Then
                        Environment.Exit(CInt(_packageValidity))
                    Else
                        ' These states end the process at once; the window never appears.
                        If _packageValidity = Service.ValidityType.Valid Or _packageValidity = Service.ValidityType.Evaluation Or _packageValidity = Service.ValidityType.EvaluationButOldCustomer Then
                            Environment.Exit(CInt(_packageValidity))
                        End If

                        ' A later Warning records today, under application name LoadString7, when
                        ' no earlier date exists or DateDiff with interval LoadString137 is
                        ' positive, and lets the window open. Otherwise the process exits.
                        If _packageValidity = Service.ValidityType.Warning Then
                            Dim _lastWarning As String = GetSetting(StringTable.LoadString7(), StringTable.LoadString113(), StringTable.LoadString136(), StringTable.LoadString20())
                            If String.IsNullOrWhiteSpace(_lastWarning) OrElse DateDiff(StringTable.LoadString137(), _lastWarning, DateTime.Now) > 0 Then
                                SaveSetting(StringTable.LoadString7(), StringTable.LoadString113(), StringTable.LoadString136(), DateTime.Today.ToString())
                            Else
                                Environment.Exit(CInt(_packageValidity))
                            End If
                        End If
                    End If
                End If

                _propertiesArg = RG_GLOBAL.Functions.GetArgument(Service.Args.Properties, Me)
                If _propertiesArg <> StringTable.LoadString20() Then
                    ' A Properties argument opens ToolWindow modally before the main window
                    ' appears.
                    Dim myWin As New ToolWindow(_propertiesArg) With {.Owner = Me}
                    myWin.ShowDialog()
                End If

                myLicensePath = RG_GLOBAL.Functions.GetArgument(Service.Args.Register, Me)
                If myLicensePath <> StringTable.LoadString20() Then
                    ' The Register path must exist and have an extension equal to LoadString138,
                    ' compared in upper case. Loading it into LicenceTextBox starts validation;
                    ' any other path shows a message and skips the tooltips.
                    If File.Exists(myLicensePath) AndAlso Path.GetExtension(myLicensePath).ToUpper() = StringTable.LoadString138() Then
                        LicenceTextBox.Text = RG_GLOBAL.Functions.ReadLicenseFile(myLicensePath)
                    Else
                        MessageBox.Show(Me, String.Format(RG_GLOBAL.Library.Translate(StringTable.LoadString139(), Nothing), myLicensePath), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Exit Sub
                    End If
                End If

                StateReduceImage.ToolTip = RG_GLOBAL.Library.Translate(StringTable.LoadString140(), Nothing)
                ApplicationCloseImage.ToolTip = RG_GLOBAL.Library.Translate(StringTable.LoadString141(), Nothing)

            Catch ex As Exception
                RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
            Finally
                ' Runs even after the Exit Sub statements above, which is how the licensed-machine
                ' path ends the process.
                If _IsCloseByExit = StringTable.LoadString135() Then Environment.Exit(CInt(_packageValidity))

                ' On every path that does not exit, the serial box stays read-only unless the user
                ' is authorized.
                SerialTextBox.IsReadOnly = Not RG_GLOBAL.Functions.IsAuthorizedUser()
            End Try
        End Sub

#End Region

#Region "Activation panel"

        ''' <summary>
        ''' Enabling opens the automatic panel, closes the manual one, runs doActivate and hides
        ''' LinkButton; disabling does the reverse. The expander changes raise their handlers, which
        ''' call doExpander. Errors show their full text in a message box.
        ''' </summary>
        Public Sub EnableActivation(ByVal _Enable As Boolean)
            Try
                AutoActivateExpander.IsEnabled = _Enable
                AutoActivateExpander.IsExpanded = _Enable
                ManualActivateExpander.IsExpanded = Not _Enable

                If _Enable Then
                    doActivate()
                    LinkButton.Visibility = Windows.Visibility.Hidden
                Else
                    LinkButton.Visibility = Windows.Visibility.Visible
                End If

            Catch ex As Exception
                MessageBox.Show(Me, ex.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Checks the selected tool with application name LoadString142 and enables ActivateButton
        ''' unless the result is Valid or Warning. This method only ever enables the button.
        ''' </summary>
        Private Sub doActivate()
            Dim result As Integer
            Dim _Tool As Service.ValidityType = RG_GLOBAL.Functions.CheckTool(CStr(FilterComboBox.SelectedValue), StringTable.LoadString142(), StringTable.LoadString20(), result, True)

            If Not (_Tool = Service.ValidityType.Valid Or _Tool = Service.ValidityType.Warning) Then
                ActivateButton.IsEnabled = True
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Licence fields numbered 0 to 5. The calls in this class pass LightLibrary.CodeElement
        ''' and not this enum.
        ''' </summary>
        Public Enum CodeElement As Integer
            Editor = 0
            Type = 1
            Tools = 2
            Serial = 3
            VersionTools = 4
            EndValue = 5
        End Enum

    End Class
End Namespace

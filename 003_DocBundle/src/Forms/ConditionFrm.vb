' A Windows Forms dialog for editing one condition that decides which documents a bundle section
' covers. It serves as the IConditionView for a ConditionPresenter that it creates during Load.
' Data goes back and forth through the interface properties, most of which read and write controls
' directly, and through events the form raises. On Apply it raises ValidateStartCmd, checks the
' section and extension inputs, then raises ValidateCmd with Condition and closes. EnableControls
' recomputes which controls are usable whenever one of the governing radio or check boxes changes,
' and every handler logs its exceptions instead of passing them on.
Imports DocBundle.Core

Namespace Forms
Public Class ConditionFrm

    Implements View.IConditionView

    Private _AdvancedAddSettingsId As Integer
    Private _EdmFileId As Integer
    Private _EdmFolderId As Integer
    ''' <summary>
    ''' Used to give FormLogger its context and to load vault data into the two variable pickers.
    ''' </summary>
    Private _EdmVault As EPDM.Interop.epdm.EdmVault5


    Private Sub ConditionFrm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Both variable pickers accept fixed values and the first-son, PDM, PDM folder and
            ' system variable sources, but not the list counter.
            Me.UcConcatFileNamePropertyName.mcShowFirstSonVar = True
            Me.UcConcatFileNamePropertyName.mcShowFixValue = True
            Me.UcConcatFileNamePropertyName.mcShowListCounter = False
            Me.UcConcatFileNamePropertyName.mcShowPDMVar = True
            Me.UcConcatFileNamePropertyName.mcShowPDMVarFolder = True
            Me.UcConcatFileNamePropertyName.mcShowSysVar = True

            Me.swftbConditionPropertyValue.mcShowFirstSonVar = True
            Me.swftbConditionPropertyValue.mcShowFixValue = True
            Me.swftbConditionPropertyValue.mcShowListCounter = False
            Me.swftbConditionPropertyValue.mcShowPDMVar = True
            Me.swftbConditionPropertyValue.mcShowPDMVarFolder = True
            Me.swftbConditionPropertyValue.mcShowSysVar = True

            'Traduction des menus et des boutons de l'interface
            _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

            UserPanel2.Title = ""
            '--- Position par défaut de la fenêtre ---
            AddHandler Me.FormClosed, Sub() _Shared.Standard.mcControl.SaveFormState2(Me, False, "", "", "", "")
            Me.StartPosition = FormStartPosition.CenterParent
            Me.TopMost = False
            ' Binds the combo to the Text and Value members of the anonymous items that the
            ' Sections setter adds.
            Call WindowsFormTools.GetWindowsFormTools().SetMembers(Me.ComboBox1, "Text", "Value")
            ' The presenter is created only after the pickers are configured. It receives the
            ' form, and the local variable is not used again.
            Dim p = New DocBundle.Presenter.ConditionPresenter(Me)

            ' If nothing is selected after the presenter has run, the first section is chosen. An
            ' empty list leaves the index at -1.
            If ComboBox1.SelectedIndex = -1 AndAlso ComboBox1.Items.Count > 0 Then
                ComboBox1.SelectedIndex = 0
            End If
            ' Brings the enabled states into line with the initial check states, because no
            ' CheckedChanged event may have fired yet.
            EnableControls()

        Catch ex As Exception
            FormLogger.Instance(Me.IsTaskMode, _Shared.Standard, Me.EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub swfbCancel_Click(sender As System.Object, e As System.EventArgs) Handles swfbCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            FormLogger.Instance(Me.IsTaskMode, _Shared.Standard, Me.EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub swfbApply_Click(sender As System.Object, e As System.EventArgs) Handles swfbApply.Click
        Try
            RaiseEvent ValidateStartCmd()
            ' Each check throws so that the Catch logs the error and the dialog stays open; Close
            ' is reached only when both pass.
            If Me.SectionId <= 0 Then
                Throw New DocBundle.Core.DocBundleException(DocBundleErrorCode.CONDITION_WITHOUT_SECTION, Nothing)
            End If
            If Me.OnlyExtensions AndAlso String.IsNullOrEmpty(Me.Extensions) Then
                Throw New DocBundle.Core.DocBundleException(DocBundleErrorCode.CONDITION_WITHOUT_EXTENSION, Nothing)
            End If
            RaiseEvent ValidateCmd(Me.Condition)
            Me.Close()
        Catch ex As Exception
            FormLogger.Instance(Me.IsTaskMode, _Shared.Standard, Me.EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub swfbAddSection_Click(sender As System.Object, e As System.EventArgs) Handles swfbAddSection.Click
        Try
            ' An empty answer from the prompt raises nothing.
            Dim c = WindowsFormTools.GetWindowsFormTools().ShowPrompt(Me, _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg015", "", "", "", "", "", ""), "")
            If Not String.IsNullOrEmpty(c) Then
                ' AddSectionCmd carries the new name, and SectionAdded follows it so listeners can
                ' react after the section exists.
                RaiseEvent AddSectionCmd(c)

                RaiseEvent SectionAdded()
            End If

        Catch ex As Exception
            FormLogger.Instance(Me.IsTaskMode, _Shared.Standard, Me.EdmVault).Log(Me, ex)
        End Try
    End Sub

    Private Sub ConditionFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Me.Owner IsNot Nothing Then
            ' Centers the form over its owner. For example, an owner at X=100 with width 800 and a
            ' form 400 wide gives 100+400-200=300. The divisions produce Doubles, so CInt rounds
            ' the result.
            Me.Location = New Point(CInt(Me.Owner.Location.X + (Me.Owner.Width / 2) - (Me.Width / 2)), CInt(Me.Owner.Location.Y + (Me.Owner.Height / 2) - (Me.Height / 2)))
        End If
    End Sub

    Private Sub ExtensionsRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles ExtensionsRadioButton.CheckedChanged
        Me.EnableControls()
    End Sub

    ''' <summary>
    ''' The extension checkbox and the property checkbox are enabled only in extension mode. The
    ''' extension text box also needs its checkbox, and the property name, rule and value also need
    ''' the property checkbox.
    ''' </summary>
    Private Sub EnableControls()
        Me.ExtensionsCheckBox.Enabled = Me.ExtensionsRadioButton.Checked
        Me.ExtensionsTextBox.Enabled = Me.ExtensionsRadioButton.Checked AndAlso Me.ExtensionsCheckBox.Checked
        Me.swfcbSelectionWithProperties.Enabled = Me.ExtensionsRadioButton.Checked
        Me.UcConcatFileNamePropertyName.Enabled = Me.ExtensionsRadioButton.Checked AndAlso Me.swfcbSelectionWithProperties.Checked
        Me.swfcbConditionPropertyRule.Enabled = Me.ExtensionsRadioButton.Checked AndAlso Me.swfcbSelectionWithProperties.Checked
        Me.swftbConditionPropertyValue.Enabled = Me.ExtensionsRadioButton.Checked AndAlso Me.swfcbSelectionWithProperties.Checked
    End Sub

    Private Sub ExtensionsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ExtensionsCheckBox.CheckedChanged
        Me.EnableControls()
    End Sub

    Private Sub swfcbSelectionWithProperties_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbSelectionWithProperties.CheckedChanged
        Me.EnableControls()
    End Sub

    Private Sub ExtensionsTextBox_TextChanged(sender As Object, e As EventArgs) Handles ExtensionsTextBox.TextChanged

    End Sub

    Public Property AdvancedAddSettingsId As Integer Implements View.IConditionView.AdvancedAddSettingsId
        Get
            Return _AdvancedAddSettingsId
        End Get
        Set(value As Integer)
            _AdvancedAddSettingsId = value
        End Set
    End Property

    Public Property SectionId As Integer Implements View.IConditionView.SectionId
        Get
            ' Reads Value late-bound from the anonymous item that the Sections setter creates.
            Return Me.ComboBox1.SelectedItem.Value
        End Get
        Set(value As Integer)
            ' Linear search that stops at the first item whose Value matches. If no item matches,
            ' the current selection is left as it was.
            Dim c = 0, s = False
            While Not s AndAlso c < Me.ComboBox1.Items.Count
                If Me.ComboBox1.Items(c).Value = value Then
                    s = True
                    Me.ComboBox1.SelectedItem = Me.ComboBox1.Items(c)
                End If
                c += 1
            End While
        End Set
    End Property

    Public Property EdmFileId As Integer Implements View.IConditionView.EdmFileId
        Get
            Return _EdmFileId
        End Get
        Set(value As Integer)
            _EdmFileId = value
        End Set
    End Property

    Public Property EdmFolderId As Integer Implements View.IConditionView.EdmFolderId
        Get
            Return _EdmFolderId
        End Get
        Set(value As Integer)
            _EdmFolderId = value
        End Set
    End Property

    Public Property EdmVault As EPDM.Interop.epdm.EdmVault5 Implements View.IConditionView.EdmVault
        Get
            Return _EdmVault
        End Get
        Set(value As EPDM.Interop.epdm.EdmVault5)
            _EdmVault = value
        End Set
    End Property

    Public Property Sections As List(Of KeyValuePair(Of Integer, String)) Implements View.IConditionView.Sections
        Get
            ' Returns the list kept in Tag, not the combo items, so the original pairs survive.
            Return Me.ComboBox1.Tag
        End Get
        Set(value As List(Of KeyValuePair(Of Integer, String)))
            ' Items are cleared before the new list is stored. Nothing or an empty list leaves the
            ' combo with no sections.
            Me.ComboBox1.Items.Clear()
            Me.ComboBox1.Tag = value
            If value IsNot Nothing AndAlso value.Count > 0 Then
                For Each kvp In value
                    Me.ComboBox1.Items.Add(New With {.Text = kvp.Value, .Value = kvp.Key})
                Next
            End If
        End Set
    End Property

    Public Event ValidateCmd As Action(Of Condition) Implements View.IConditionView.ValidateCmd

    Public Event AddSectionCmd As Action(Of String) Implements View.IConditionView.AddSectionCmd

    Public Property Id As Integer Implements View.IConditionView.Id

    Public Event SectionAdded As Action Implements View.IConditionView.SectionAdded

    ''' <summary>
    ''' This is what ValidateCmd sends; the form itself never assigns it.
    ''' </summary>
    Public Property Condition As Condition Implements View.IConditionView.Condition

    Public Event ValidateStartCmd As Action Implements View.IConditionView.ValidateStartCmd

    Public Property IsTaskMode As Boolean Implements View.IConditionView.IsTaskMode

    Public Property AllDocumentType As Boolean Implements View.IConditionView.AllDocumentType
        Get
            Return Me.swfrbConditionAlways.Checked
        End Get
        Set(value As Boolean)
            ' The radio button is set to the opposite value, and its CheckedChanged handler then
            ' refreshes the enabled states.
            Me.swfrbConditionAlways.Checked = value
            Me.ExtensionsRadioButton.Checked = Not value
        End Set
    End Property

    Public Property OnlyExtensions As Boolean Implements View.IConditionView.OnlyExtensions
        Get
            Return Me.ExtensionsCheckBox.Checked
        End Get
        Set(value As Boolean)
            Me.ExtensionsCheckBox.Checked = value
        End Set
    End Property

    Public Property Extensions As String Implements View.IConditionView.Extensions
        Get
            ' Removes spaces and turns semicolons into commas, so "pdf; docx ;dwg" becomes
            ' "pdf,docx,dwg".
            Return Me.ExtensionsTextBox.Text.Replace(" ", "").Replace(";", ",")
        End Get
        Set(value As String)
            Me.ExtensionsTextBox.Text = value
        End Set
    End Property

    Public Property WithProperties As Boolean Implements View.IConditionView.WithProperties
        Get
            Return Me.swfcbSelectionWithProperties.Checked
        End Get
        Set(value As Boolean)
            Me.swfcbSelectionWithProperties.Checked = value
        End Set
    End Property

    Public Property CheckInConfig As Boolean Implements View.IConditionView.CheckInConfig
        Get
            Return Me.swfcbRefConfig.Checked
        End Get
        Set(value As Boolean)
            Me.swfcbRefConfig.Checked = value
        End Set
    End Property

    Public Property PropertyName As String Implements View.IConditionView.PropertyName
        Get
            Return Me.UcConcatFileNamePropertyName.TextValue
        End Get
        Set(value As String)
            ' The picker loads vault data only when EdmVault is already set, so the vault should
            ' be assigned before this property.
            If EdmVault IsNot Nothing Then
                Me.UcConcatFileNamePropertyName.loadData(EdmVault, _Shared.Language)
            End If
            Me.UcConcatFileNamePropertyName.TextValue = value
        End Set
    End Property

    Public Property PropertyRule As PropertyRule Implements View.IConditionView.PropertyRule
        Get
            ' Reads the tuple behind the selected rule. With no selection the rule falls back to
            ' EQUALS; otherwise the tuple's first item is the rule.
            Dim s = myPDMStandard2013.PDMMessage.Common.Tools.ComboboxTools.GetSelectedItem(Of PropertyRule)(Me.swfcbConditionPropertyRule)
            If s Is Nothing Then
                Return PropertyRule.EQUALS
            End If
            Return s.Item1
        End Get
        Set(value As PropertyRule)
            myPDMStandard2013.PDMMessage.Common.Tools.ComboboxTools.SelectItem(Of PropertyRule)(Me.swfcbConditionPropertyRule, value)
        End Set
    End Property

    Public Property PropertyValue As String Implements View.IConditionView.PropertyValue
        Get
            Return Me.swftbConditionPropertyValue.TextValue
        End Get
        Set(value As String)
            ' Works like the PropertyName setter: the picker is loaded from the vault, when one is
            ' set, before the text is assigned.
            If EdmVault IsNot Nothing Then
                Me.swftbConditionPropertyValue.loadData(EdmVault, _Shared.Language)
            End If
            Me.swftbConditionPropertyValue.TextValue = value
        End Set
    End Property

    Public WriteOnly Property PropertiesRules As List(Of Tuple(Of PropertyRule, String)) Implements View.IConditionView.PropertiesRules
        Set(value As List(Of Tuple(Of PropertyRule, String)))
            ' Passing Nothing leaves the existing rule list unchanged. Otherwise the combo is
            ' filled with pairs of a rule and its label.
            If value IsNot Nothing Then
                myPDMStandard2013.PDMMessage.Common.Tools.ComboboxTools.Populate(Me.swfcbConditionPropertyRule, value)
            End If
        End Set
    End Property

End Class
End Namespace

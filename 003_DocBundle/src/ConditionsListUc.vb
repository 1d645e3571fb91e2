' A WinForms user control serving as the passive view of a conditions list in a
' model-view-presenter setup. Its properties expose the edit fields (all document types or a list
' of extensions, plus an optional property filter with name, rule and value) and the rows of
' ConditionModel items. Its events pass clicks, shortcuts and field edits on to a presenter. That
' presenter is built in LoadPresenter when the control loads, receiving the control itself, and it
' works the control back through the interface members. Rows are turned into four display columns,
' and the vault handle is fetched lazily from the hosting ConditionFrm.
Imports System.ComponentModel
Imports DocBundle.Core
Imports DocBundle.Models
Imports DocBundle.Services
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Common
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views

Public Class ConditionsListUc
    Implements View.IConditionsListView

    ''' <summary>
    ''' The value is read from the "always" radio button alone. The setter also sets the extensions
    ''' radio button to the opposite value, so setting it from code never leaves both checked or
    ''' both clear.
    ''' </summary>
    Public Property AllDocumentType As Boolean Implements View.IConditionsListView.AllDocumentType
        Get
            Return swfrbConditionAlways.Checked
        End Get
        Set(Value As Boolean)
            swfrbConditionAlways.Checked = Value
            ' When a value actually changes, each assignment raises the CheckedChanged handlers
            ' further down, so setting this property also raises EditListViewItemFired.
            ExtensionsRadioButton.Checked = Not Value
        End Set
    End Property

    Public Property Extensions As String Implements View.IConditionsListView.Extensions
        Get
            Return ExtensionsTextBox.Text
        End Get
        Set(Value As String)
            ExtensionsTextBox.Text = Value
        End Set
    End Property

    Public Property WithProperties As Boolean Implements View.IConditionsListView.WithProperties
        Get
            Return swfcbSelectionWithProperties.Checked
        End Get
        Set(Value As Boolean)
            swfcbSelectionWithProperties.Checked = Value
        End Set
    End Property

    Public Property PropertyName As String Implements View.IConditionsListView.PropertyName
        Get
            Return Me.UcConcatFileNamePropertyName.TextValue
        End Get
        Set(Value As String)
            ' The name picker is reloaded with vault data on every set before its text is
            ' assigned. When Vault yields Nothing, for instance before the control sits on a
            ' ConditionFrm, only the text is set.
            If Vault IsNot Nothing Then
                Me.UcConcatFileNamePropertyName.loadData(Vault, _Shared.Language)
            End If

            Me.UcConcatFileNamePropertyName.TextValue = Value
        End Set
    End Property

    Public Property PropertyRule As PropertyRule Implements View.IConditionsListView.PropertyRule
        Get
            ' The helper returns the selected (rule, label) pair, or Nothing when the combo has no
            ' selection.
            Dim result As Tuple(Of [PropertyRule], String) = myPDMStandard2013.PDMMessage.Common.Tools.ComboboxTools.GetSelectedItem(Of [PropertyRule])(swfcbConditionPropertyRule)

            If result Is Nothing Then
                ' With nothing selected the getter falls back to EQUALS, so callers always get a
                ' usable rule.
                Return [PropertyRule].EQUALS
            Else
                Return result.Item1
            End If
        End Get
        Set(Value As PropertyRule)
            myPDMStandard2013.PDMMessage.Common.Tools.ComboboxTools.SelectItem(Of [PropertyRule])(swfcbConditionPropertyRule, Value)
        End Set
    End Property

    Public Property PropertyValue As String Implements View.IConditionsListView.PropertyValue
        Get
            Return swftbConditionPropertyValue.Text
        End Get
        Set(Value As String)
            swftbConditionPropertyValue.Text = Value
        End Set
    End Property

    Public Property ListViewItems As List(Of ConditionModel) Implements View.IConditionsListView.ListViewItems
        Get
            ' The models are read back from the list view rows, in the order the helper returns
            ' them.
            Return myPDMStandard2013.PDMMessage.Common.Tools.ListViewTools.GetAllItems(Of ConditionModel)(ConditionsListView)
        End Get
        Set(Value As List(Of ConditionModel))
            ' The setter appends each model through AddListViewItem and leaves rows already
            ' present in place. A Nothing list is ignored.
            If Value IsNot Nothing Then
                For Each item As ConditionModel In Value
                    Me.AddListViewItem(item)
                Next
            End If
        End Set
    End Property

    Public Property SelectedListViewItems As List(Of ConditionModel) Implements View.IConditionsListView.SelectedListViewItems
        Get
            Return myPDMStandard2013.PDMMessage.Common.Tools.ListViewTools.GetSelectedItems(Of ConditionModel)(ConditionsListView)
        End Get
        Set(Value As List(Of ConditionModel))
            ' Each model is selected in turn through SelectListViewItem, and any existing
            ' selection is not cleared first. A Nothing list is ignored.
            If Value IsNot Nothing Then
                For Each item As ConditionModel In Value
                    Me.SelectListViewItem(item)
                Next
            End If
        End Set
    End Property

    Public Property ListViewColumns As List(Of String) Implements View.IConditionsListView.ListViewColumns
        Get
            ' The getter always returns Nothing, so the columns can only be written, not read
            ' back.
            Return Nothing
        End Get
        Set(Value As List(Of String))
            myPDMStandard2013.PDMMessage.Common.Tools.ListViewTools.AddColumns(Me.ConditionsListView, Value)
        End Set
    End Property

    Public Property Id As Guid Implements View.IConditionsListView.Id

    Public Property ViewEnabled As Boolean Implements View.IConditionsListView.ViewEnabled

    Public Property OwnerView As IView Implements View.IConditionsListView.OwnerView

    Public Property InitConditions As List(Of ConditionModel) Implements View.IConditionsListView.InitConditions

    Public WriteOnly Property PropertiesRules As List(Of Tuple(Of [PropertyRule], String)) Implements View.IConditionsListView.PropertiesRules
        Set(Value As List(Of Tuple(Of [PropertyRule], String)))
            ' Fills the rule combo with (rule, label) pairs. A Nothing list leaves the current
            ' entries untouched.
            If Value IsNot Nothing Then
                myPDMStandard2013.PDMMessage.Common.Tools.ComboboxTools.Populate(Of [PropertyRule])(Me.swfcbConditionPropertyRule, Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cache behind Vault, filled either by the setter or on first runtime read from the hosting
    ''' form.
    ''' </summary>
    Private _vault As IEdmVault5
    Public Property Vault As IEdmVault5 Implements View.IConditionsListView.Vault
        Get
            ' In the designer the cached field is returned as is, and no form lookup is tried.
            If Me.DesignMode Then
                Return _vault
            Else
                If _vault Is Nothing Then
                    ' CType throws if the hosting form is some other form type, so at runtime this
                    ' control must live on a ConditionFrm. FindForm gives Nothing while the
                    ' control is not yet on a form.
                    Dim frm As Forms.ConditionFrm = CType(Me.FindForm, Forms.ConditionFrm)

                    ' Nothing is returned without caching, so a later read tries the lookup again.
                    If frm Is Nothing Then Return Nothing

                    _vault = frm.EdmVault
                End If

                Return _vault
            End If
        End Get
        Set(value As IEdmVault5)
            _vault = value
        End Set
    End Property

    Public Property VaultName As String Implements View.IConditionsListView.VaultName

    Public Property Identification As Integer Implements View.IConditionsListView.Identification

    ''' <summary>
    ''' Each event below is raised only by this control's own UI handlers or by
    ''' ShowConfrimDeleteListViewItemsMessage. The sender is the control and the args are always
    ''' EventArgs.Empty.
    ''' </summary>
    Public Event AddListViewItemFired As EventHandler Implements View.IConditionsListView.AddListViewItemFired
    Public Event EditListViewItemFired As EventHandler Implements View.IConditionsListView.EditListViewItemFired
    Public Event DeleteListViewItemsFired As EventHandler Implements View.IConditionsListView.DeleteListViewItemsFired
    Public Event ConfirmDeleteListViewItemsFired As EventHandler Implements View.IConditionsListView.ConfirmDeleteListViewItemsFired
    Public Event MoveListViewItemUpFired As EventHandler Implements View.IConditionsListView.MoveListViewItemUpFired
    Public Event MoveListViewItemDownFired As EventHandler Implements View.IConditionsListView.MoveListViewItemDownFired
    Public Event ListViewSelectionChanged As EventHandler Implements View.IConditionsListView.ListViewSelectionChanged
    Public Event SelectAllListViewItemsFired As EventHandler Implements View.IConditionsListView.SelectAllListViewItemsFired
    Public Event CopySelectedListViewItemFired As EventHandler Implements View.IConditionsListView.CopySelectedListViewItemFired
    Public Event PastCopiedListViewItemFired As EventHandler Implements View.IConditionsListView.PastCopiedListViewItemFired
    Public Event ListViewRowDoubleClicked As EventHandler Implements View.IConditionsListView.ListViewRowDoubleClicked
    Public Event Apply As EventHandler Implements View.IConditionsListView.Apply
    Public Event Cancel As EventHandler Implements View.IConditionsListView.Cancel

    Public Sub AddListViewItem(item As ConditionModel) Implements View.IConditionsListView.AddListViewItem
        ' The service is created per call and is used only to turn the rule into its display name.
        Dim service As New ConditionService

        ' Column 1 shows the translated "always" label when every document type is accepted,
        ' otherwise the extensions text. For example, AllDocumentType False with Extensions
        ' "sldprt" gives "sldprt".
        Dim col1 = If(item.AllDocumentType, _Shared.Standard.mcmyCAD.Traduction2("ConditionFrm.swfrbConditionAlways.Text", "", "", "", "", "", ""), item.Extensions)
        ' Columns 2 to 4 stay empty unless the property filter is on. A model with WithProperties
        ' False therefore shows only column 1, whatever name, rule or value it holds.
        Dim col2 = If(item.WithProperties, item.PropertyName, "")
        Dim col3 = If(item.WithProperties, service.GetPropertyRuleName(item.PropertyRule), "")                 'PropertyRuleLabel
        Dim col4 = If(item.WithProperties, item.PropertyValue, "")

        ' The model object itself is handed over with its four column texts, and the generic
        ' getters above read rows back as ConditionModel.
        myPDMStandard2013.PDMMessage.Common.Tools.ListViewTools.AddItem(Of ConditionModel)(ConditionsListView, item, 0, False, col1, col2, col3, col4)
    End Sub

    ''' <summary>
    ''' Uses the same column mapping as AddListViewItem. The two must stay in step, or an edited row
    ''' would read differently from a freshly added one.
    ''' </summary>
    Public Sub UpdateListViewItem(item As ConditionModel) Implements View.IConditionsListView.UpdateListViewItem
        Dim service As New ConditionService

        Dim col1 = If(item.AllDocumentType, _Shared.Standard.mcmyCAD.Traduction2("ConditionFrm.swfrbConditionAlways.Text", "", "", "", "", "", ""), item.Extensions)
        Dim col2 = If(item.WithProperties, item.PropertyName, "")
        Dim col3 = If(item.WithProperties, service.GetPropertyRuleName(item.PropertyRule), "")                 'PropertyRuleLabel
        Dim col4 = If(item.WithProperties, item.PropertyValue, "")

        myPDMStandard2013.PDMMessage.Common.Tools.ListViewTools.UpdateItem(Of ConditionModel)(Me.ConditionsListView, item, 0, col1, col2, col3, col4)
    End Sub

    Public Sub DeleteListViewItem(item As ConditionModel) Implements View.IConditionsListView.DeleteListViewItem
        myPDMStandard2013.PDMMessage.Common.Tools.ListViewTools.RemoveItem(Of ConditionModel)(Me.ConditionsListView, item)
    End Sub

    Public Sub MoveListViewItemUp(item As ConditionModel) Implements View.IConditionsListView.MoveListViewItemUp

    End Sub

    Public Sub MoveListViewItemDown(item As ConditionModel) Implements View.IConditionsListView.MoveListViewItemDown

    End Sub

    Public Sub EnableListViewEditing(enable As Boolean) Implements View.IConditionsListView.EnableListViewEditing
        ''Do nothing, editing is enabled only on element selection
    End Sub

    Public Sub EnableListViewDeleting(enable As Boolean) Implements View.IConditionsListView.EnableListViewDeleting
        ' Gates both the button and the context menu entry. The Delete key in the list view is not
        ' affected and still raises DeleteListViewItemsFired.
        Me.DeleteButton.Enabled = enable
        Me.DeleteMenuItem.Enabled = enable
    End Sub

    Public Sub EnableListViewMovingUp(enable As Boolean) Implements View.IConditionsListView.EnableListViewMovingUp

    End Sub

    Public Sub EnableListViewMovingDown(enable As Boolean) Implements View.IConditionsListView.EnableListViewMovingDown

    End Sub

    Public Sub EnableListViewCoping(enable As Boolean) Implements View.IConditionsListView.EnableListViewCoping
        ' Only the menu entry is gated, and Ctrl+C in the list view still raises the copy event.
        Me.CopyMenuItem.Enabled = enable
    End Sub

    Public Sub EnableListViewPasting(enable As Boolean) Implements View.IConditionsListView.EnableListViewPasting
        ' Only the menu entry is gated, and Ctrl+V in the list view still raises the paste event.
        Me.PasteMenuItem.Enabled = enable
    End Sub

    Public Sub SelectListViewItem(item As ConditionModel) Implements View.IConditionsListView.SelectListViewItem
        myPDMStandard2013.PDMMessage.Common.Tools.ListViewTools.SelectItem(Of ConditionModel)(Me.ConditionsListView, item)
    End Sub

    Public Sub ClearListViewSelection() Implements View.IConditionsListView.ClearListViewSelection
        myPDMStandard2013.PDMMessage.Common.Tools.ListViewTools.ClearSelection(Me.ConditionsListView)
    End Sub

    Public Sub ResizeListViewColumns() Implements View.IConditionsListView.ResizeListViewColumns
        ' Sizes the columns to their header texts through the shared list view helper.
        myPDMStandard2013.PDMMessage.Common.Tools.ListViewTools.ResizeColumns(Me.ConditionsListView, myPDMStandard2013.PDMMessage.Common.Tools.ColumnHeaderAutoResizeMode.HeaderSize, True, 50)
    End Sub

    Public Sub ShowConfrimDeleteListViewItemsMessage(message As String) Implements View.IConditionsListView.ShowConfrimDeleteListViewItemsMessage
        ' Deletion takes two steps. The request events come from the button, the menu or the
        ' Delete key, and ConfirmDeleteListViewItemsFired is raised only when the user answers
        ' Yes. No raises nothing.
        If MessageBox.Show(message, "DocBundle", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            RaiseEvent ConfirmDeleteListViewItemsFired(Me, EventArgs.Empty)
        End If
    End Sub

    Public Sub CloseView() Implements View.IConditionsListView.CloseView

    End Sub

    Public Sub ShowMessage(message As String, messageType As MessageType) Implements View.IConditionsListView.ShowMessage
        ' Only the Error type shows a message box. Every other message type is dropped without any
        ' display.
        Select Case messageType
            Case myPDMStandard2013.PDMMessage.Common.MVP.Views.MessageType.Error
                MessageBox.Show(message, "DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
    End Sub

    Public Sub LoadPresenter() Implements View.IConditionsListView.LoadPresenter
        ' Skipped in the designer, so no presenter runs on a design surface.
        If Me.DesignMode Then Return

        ' The presenter receives this view in its constructor and is not kept in a field here.
        Dim conditionsPresenter As New Presenter.ConditionsListPresenter(Me)
    End Sub

    Public Sub LoadSubPresenters() Implements View.IConditionsListView.LoadSubPresenters

    End Sub

    Private Sub ConditionsListUc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The presenter exists only once Load has run. Events raised before that, for example by
        ' property setters, have no handler and do nothing.
        Me.LoadPresenter()
    End Sub

    Private Sub DeleteMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteMenuItem.Click
        RaiseEvent DeleteListViewItemsFired(Me, EventArgs.Empty)
    End Sub

    Private Sub CopyMenuItem_Click(sender As Object, e As EventArgs) Handles CopyMenuItem.Click
        RaiseEvent CopySelectedListViewItemFired(Me, EventArgs.Empty)
    End Sub

    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        RaiseEvent DeleteListViewItemsFired(Me, EventArgs.Empty)
    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        RaiseEvent AddListViewItemFired(Me, EventArgs.Empty)
    End Sub

    Private Sub PasteMenuItem_Click(sender As Object, e As EventArgs) Handles PasteMenuItem.Click
        RaiseEvent PastCopiedListViewItemFired(Me, EventArgs.Empty)
    End Sub

    Private Sub ConditionsListView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ConditionsListView.SelectedIndexChanged
        RaiseEvent ListViewSelectionChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub ConditionsListView_KeyDown(sender As Object, e As KeyEventArgs) Handles ConditionsListView.KeyDown
        ' With Ctrl held, A, C and V map to select all, copy and paste, and any other Ctrl
        ' combination, including Ctrl+Delete, raises nothing.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.A
                    RaiseEvent SelectAllListViewItemsFired(Me, EventArgs.Empty)
                    Return
                Case Keys.C
                    RaiseEvent CopySelectedListViewItemFired(Me, EventArgs.Empty)
                    Return
                Case Keys.V
                    RaiseEvent PastCopiedListViewItemFired(Me, EventArgs.Empty)
                    Return
            End Select
        Else
            Select Case e.KeyCode
                ' Only the Delete key without Ctrl raises the delete request. The confirmation
                ' still goes through ShowConfrimDeleteListViewItemsMessage.
                Case Keys.Delete
                    RaiseEvent DeleteListViewItemsFired(Me, EventArgs.Empty)
            End Select
        End If
    End Sub

    Private Sub swfrbConditionAlways_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbConditionAlways.CheckedChanged
        ' The edit event is raised before the text box state changes. The extensions text box is
        ' then enabled only while "always" is unchecked.
        RaiseEvent EditListViewItemFired(Me, EventArgs.Empty)

        Me.ExtensionsTextBox.Enabled = Not swfrbConditionAlways.Checked
    End Sub

    Private Sub swfcbSelectionWithProperties_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbSelectionWithProperties.CheckedChanged
        ' The name picker, rule combo and value text box are enabled only while the property
        ' filter is checked. The edit event is raised first, as for the radio button.
        RaiseEvent EditListViewItemFired(Me, EventArgs.Empty)

        Me.UcConcatFileNamePropertyName.Enabled = Me.swfcbSelectionWithProperties.Checked
        Me.swfcbConditionPropertyRule.Enabled = Me.swfcbSelectionWithProperties.Checked
        Me.swftbConditionPropertyValue.Enabled = Me.swfcbSelectionWithProperties.Checked
    End Sub

    Private Sub ExtensionsRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles ExtensionsRadioButton.CheckedChanged
        RaiseEvent EditListViewItemFired(Me, EventArgs.Empty)
    End Sub

    Private Sub ExtensionsTextBox_Validating(sender As Object, e As CancelEventArgs) Handles ExtensionsTextBox.Validating
        ' Validating runs when focus leaves the field. The event args are never cancelled, so
        ' focus is never held back here.
        RaiseEvent EditListViewItemFired(Me, EventArgs.Empty)
    End Sub

    Private Sub swfcbConditionPropertyName_Validating(sender As Object, e As CancelEventArgs)
        ' This handler has no Handles clause, so nothing in this class attaches it to an event.
        RaiseEvent EditListViewItemFired(Me, EventArgs.Empty)
    End Sub

    Private Sub swfcbConditionPropertyRule_Validating(sender As Object, e As CancelEventArgs) Handles swfcbConditionPropertyRule.Validating
        ' The rule combo reports its edits on leaving focus, like the text fields, and never
        ' cancels validation.
        RaiseEvent EditListViewItemFired(Me, EventArgs.Empty)
    End Sub

    Private Sub swftbConditionPropertyValue_Validating(sender As Object, e As CancelEventArgs) Handles swftbConditionPropertyValue.Validating
        ' Like the other Validating handlers, this one only notifies and never cancels, so focus
        ' always moves on.
        RaiseEvent EditListViewItemFired(Me, EventArgs.Empty)
    End Sub

    Public Sub ShowErrorForExtensions(errorMsg As String) Implements View.IConditionsListView.ShowErrorForExtensions
        ' The error icon is placed on the extensions text box with the given message.
        ErrorProvider1.SetError(Me.ExtensionsTextBox, errorMsg)
    End Sub

    Public Sub ShowErrorForPropertyName(errorMsg As String) Implements View.IConditionsListView.ShowErrorForPropertyName
        ' The error icon is placed on the whole property name picker control, since its inner
        ' fields are not reachable here.
        ErrorProvider1.SetError(Me.UcConcatFileNamePropertyName, errorMsg)
    End Sub

    Public Sub ShowErrorForPropertyValue(errorMsg As String) Implements View.IConditionsListView.ShowErrorForPropertyValue
        ' The error icon is placed next to the property value text box with the given message.
        ErrorProvider1.SetError(Me.swftbConditionPropertyValue, errorMsg)
    End Sub

End Class

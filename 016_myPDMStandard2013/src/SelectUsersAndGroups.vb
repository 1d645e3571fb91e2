' Acts as a recipients view that stores the vault, vault name, recipient text, user and group id
' lists and e-mail suggestions as plain properties for whichever presenter is attached.
' LoadPresenter builds a RecipientsPresenter around this instance. OpenSelectPdmRecipientsView
' opens a modal SelectPdmRecipientsForm that gets this instance as its OwnerView and the same
' Vault. Vault should therefore be assigned before the dialog is opened, and winFormParent, when
' set, owns the dialog.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Presenters
Imports myPDMStandard2013.PDMMessage.Views

'***********************************************************************

' Module		: SelectUsersAndGroups.vb
' Type     		: VB file module
' Description	: Manage presenter and view for
'                 select users and groups
' Libraries   	: 
'               myPDMStandard2013.PDMMessage.Common.MVP.Views
'               myPDMStandard2013.PDMMessage.Presenters
'               myPDMStandard2013.PDMMessage.Views
'               EPDM.Interop.epdm

'-----------------------------------------------------------------------

Public Class SelectUsersAndGroups
    Implements IRecipientsView

    ''' <summary>
    ''' Owner for the modal selection dialog; it stays Nothing unless a caller assigns it, and then
    ''' the dialog opens without an explicit owner.
    ''' </summary>
    Private _winFormParent As System.Windows.Forms.Form

    ''' <summary>
    ''' Win32 style windows owner (form)
    ''' </summary>
    Public Property winFormParent() As System.Windows.Forms.Form
        Get
            Return Me._winFormParent
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            Me._winFormParent = value
        End Set
    End Property

    Public Sub LoadPresenter() Implements IView.LoadPresenter

        ' The presenter gets this view through its constructor and is not kept in a field, so this
        ' method holds no reference to it after returning.
        Dim recipientsPresenter = New RecipientsPresenter(Me)

    End Sub
    Public Sub LoadSubPresenters() Implements IView.LoadSubPresenters

    End Sub

    Public Sub CloseView() Implements IView.CloseView

    End Sub

    Private _Id As Guid
    Public Property Id As Guid Implements IView.Id
        Get
            Return _Id
        End Get
        Set(ByVal value As Guid)
            _Id = value
        End Set
    End Property

    Private _OwnerView As IView
    Public Property OwnerView() As IView Implements IView.OwnerView
        Get
            Return _OwnerView
        End Get
        Set(ByVal value As IView)
            _OwnerView = value
        End Set
    End Property

    Public Sub ShowMessage(ByVal message As String, ByVal messageType As MessageType) Implements IView.ShowMessage

    End Sub

    Private _ViewEnabled As Boolean
    Public Property ViewEnabled As Boolean Implements IView.ViewEnabled
        Get
            Return _ViewEnabled
        End Get
        Set(ByVal value As Boolean)
            _ViewEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Passes this view and the current Vault to a new form and blocks until the user closes it;
    ''' later assignments to this view's Vault do not reach a dialog that is already open.
    ''' </summary>
    Public Sub OpenSelectPdmRecipientsView() Implements IRecipientsView.OpenSelectPdmRecipientsView
        Dim selectPdmRecipientsForm As New SelectPdmRecipientsForm

        selectPdmRecipientsForm.OwnerView = Me
        selectPdmRecipientsForm.Vault = Vault

        ' With an owner the dialog stays above that form; without one, WinForms uses the currently
        ' active window as owner.
        If Not (Me.winFormParent Is Nothing) Then
            selectPdmRecipientsForm.ShowDialog(Me.winFormParent)
        Else
            selectPdmRecipientsForm.ShowDialog()
        End If

        ' A form shown with ShowDialog is hidden rather than disposed when it closes, so it is
        ' released here once the user is done.
        selectPdmRecipientsForm.Dispose()

    End Sub

    Private Event OpenSelectPdmRecipientsViewBtnClicked As EventHandler Implements IRecipientsView.OpenSelectPdmRecipientsViewFired

    Private _Recipients As String
    ''' <summary>
    ''' Recipients are held as one free-text string; this property neither parses nor validates it.
    ''' </summary>
    Public Property Recipients As String Implements IRecipientsViewModel.Recipients
        Get
            Return _Recipients
        End Get
        Set(ByVal value As String)
            _Recipients = value
        End Set
    End Property

    Private _Vault As IEdmVault5
    Public Property Vault As IEdmVault5 Implements IEdmView.Vault
        Get
            Return _Vault
        End Get
        Set(ByVal value As IEdmVault5)
            _Vault = value
        End Set
    End Property

    Private _EdmGroups As List(Of Integer)
    ''' <summary>
    ''' Integer ids of the chosen groups; Nothing until assigned, and the list instance is shared
    ''' with whoever set it, not copied.
    ''' </summary>
    Public Property EdmGroups As List(Of Integer) Implements IRecipientsViewModel.EdmGroups
        Get
            Return _EdmGroups
        End Get
        Set(ByVal value As List(Of Integer))
            _EdmGroups = value
        End Set
    End Property

    Private _EdmUsers As List(Of Integer)
    ''' <summary>
    ''' Integer ids of the chosen users; like EdmGroups, Nothing until assigned and shared by
    ''' reference.
    ''' </summary>
    Public Property EdmUsers As List(Of Integer) Implements IRecipientsViewModel.EdmUsers
        Get
            Return _EdmUsers
        End Get
        Set(ByVal value As List(Of Integer))
            _EdmUsers = value
        End Set
    End Property

    Private _VaultName As String
    Public Property VaultName As String Implements IEdmView.VaultName
        Get
            Return _VaultName
        End Get
        Set(ByVal value As String)
            _VaultName = value
        End Set
    End Property

    Private _AddressEmailSuggestions As List(Of String)
    ''' <summary>
    ''' Suggested e-mail addresses; Nothing until assigned, and the list is held by reference.
    ''' </summary>
    Public Property AddressEmailSuggestions As List(Of String) Implements IRecipientsViewModel.AddressEmailSuggestions
        Get
            Return _AddressEmailSuggestions
        End Get
        Set(ByVal value As List(Of String))
            _AddressEmailSuggestions = value
        End Set
    End Property

    ''' <summary>
    ''' Of the four recipient events, only TextValidated has a raising method in this class.
    ''' </summary>
    Public Event TextValidated As EventHandler Implements IRecipientsView.TextValidated

    Public Event DotCommaTyped As EventHandler Implements IRecipientsView.DotCommaTyped

    Public Event DotCommaDeleted As EventHandler Implements IRecipientsView.DotCommaDeleted

    Public Event RecipientsTextChanged As EventHandler Implements IRecipientsView.RecipientsTextChanged

    ''' <summary>
    ''' Lets outside code fire TextValidated with this view as sender and EventArgs.Empty; handlers
    ''' run synchronously on the calling thread, and with no subscribers nothing happens.
    ''' </summary>
    Public Sub RaiseEventTextValidated()
        RaiseEvent TextValidated(Me, EventArgs.Empty)
    End Sub

End Class

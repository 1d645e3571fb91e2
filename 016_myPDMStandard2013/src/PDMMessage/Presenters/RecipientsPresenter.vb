' Keeps a semicolon-separated recipients field in step with a list of email addresses stored in
' the vault. InitView reads the stored list once into initAddressEmails and gives it to the view
' as the first suggestions. When the text is validated, the stored list is read again and any new
' valid addresses from the field are added, compared without case. The list is saved only when
' something was added. Typing or deleting a semicolon rebuilds the suggestions on a background
' task: each suggestion is the current text plus one stored address that is not yet present. The
' same four handlers are attached by RegisterToViewEvents and detached by DeleteToViewEvents.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Presenters
Imports myPDMStandard2013.PDMMessage.Views
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Common

Namespace PDMMessage.Presenters
    Public Class RecipientsPresenter
        Inherits Presenter(Of IRecipientsView)
        ''' <summary>
        ''' Snapshot of the stored addresses, taken only in InitView. Addresses saved later by
        ''' OnTextChanged do not reach it. Both semicolon handlers do nothing while it is Nothing or
        ''' empty.
        ''' </summary>
        Private initAddressEmails As List(Of String)

#Region "Constructor"
        Public Sub New(view As IRecipientsView)
            MyBase.New(view)
        End Sub
#End Region

#Region "Init View"
        ''' <summary>
        ''' Dans cette method on initialize la liste de suggestion
        ''' </summary>
        Protected Overrides Sub InitView()
            ' The vault must be set before InitView runs, because the address context is built
            ' from it.
            If _View.Vault Is Nothing Then Throw New ArgumentNullException
            Dim res = New Context.EmailAdressesContext(_View.Vault)

            initAddressEmails = res.SerializedItemValue
            _View.AddressEmailSuggestions = initAddressEmails
        End Sub

        Protected Overrides Sub RegisterToViewEvents()
            ' Each handler attached here has a matching RemoveHandler in DeleteToViewEvents, so
            ' that detaching leaves no handler behind.
            AddHandler _View.OpenSelectPdmRecipientsViewFired, AddressOf OnOpenSelectPdmRecipientsViewBtnClicked
            AddHandler _View.TextValidated, AddressOf OnTextChanged
            AddHandler _View.DotCommaTyped, AddressOf OnDotCommaTyped
            AddHandler _View.DotCommaDeleted, AddressOf OnDotCommaDeleted
        End Sub

        Protected Overrides Sub DeleteToViewEvents()
            RemoveHandler _View.OpenSelectPdmRecipientsViewFired, AddressOf OnOpenSelectPdmRecipientsViewBtnClicked
            RemoveHandler _View.TextValidated, AddressOf OnTextChanged
            RemoveHandler _View.DotCommaTyped, AddressOf OnDotCommaTyped
            RemoveHandler _View.DotCommaDeleted, AddressOf OnDotCommaDeleted
        End Sub
#End Region

#Region "Open View"

        Private Sub OnOpenSelectPdmRecipientsViewBtnClicked(sender As Object, e As EventArgs)
            _View.OpenSelectPdmRecipientsView()
        End Sub

#End Region

        Private Sub OnTextChanged(sender As Object, e As EventArgs)
            ' Reads the stored list fresh from the vault each time instead of using
            ' initAddressEmails, so it adds to whatever was saved most recently.
            Dim res = New Context.EmailAdressesContext(_View.Vault)

            Dim addresssEmails = res.SerializedItemValue

            ' A missing stored list becomes an empty one, so that Contains and Add below work on a
            ' first save.
            If addresssEmails Is Nothing Then addresssEmails = New List(Of String)
            Dim adds As List(Of String) = Tools.StringTools.ConvertToList(_View.Recipients, ";")
            Dim c = New Common.Tools.Comparers.StringIgnoreCaseComparer
            Dim change As Boolean = False

            For Each add In adds
                If Not String.IsNullOrEmpty(add) AndAlso Tools.StringTools.IsEmailAddress(add) AndAlso Not addresssEmails.Contains(add, c) Then
                    addresssEmails.Add(add)
                    change = True
                End If
            Next
            ' Nothing is written back to the vault unless at least one address was added.
            If change Then
                res.SerializedItemValue = addresssEmails
                res.SaveChanges()
            End If
        End Sub

#Region "Add conditional List"

        ''' <summary>
        ''' Methode lancé après coup pour générer la liste de suggestion
        ''' </summary>
        Private Sub OnDotCommaTyped(sender As Object, e As EventArgs)
#Disable Warning BC42016 ' Conversion implicite de « Sub() ... End Sub » en « Func(Of Task) ».
            ' The returned Task is not awaited, so the handler returns at once. The lambda reads
            ' Recipients and sets AddressEmailSuggestions from the worker thread.
            System.Threading.Tasks.Task.Run(Sub()
#Enable Warning BC42016 ' Conversion implicite de « Sub() ... End Sub » en « Func(Of Task) ».
                                                If initAddressEmails IsNot Nothing AndAlso initAddressEmails.Count > 0 Then
                                                    Dim recipients = Tools.StringTools.ConvertToList(_View.Recipients, ";")
                                                    recipients.RemoveAll(AddressOf String.IsNullOrEmpty)
                                                    Dim c = New Common.Tools.Comparers.StringIgnoreCaseComparer
                                                    Dim adds = New List(Of String)
                                                    For Each initAddressEmail In initAddressEmails
                                                        If Not recipients.Contains(initAddressEmail, c) Then
                                                            adds.Add(_View.Recipients & If(Not String.IsNullOrEmpty(_View.Recipients) AndAlso Not _View.Recipients.EndsWith(";"), ";", "") & initAddressEmail)
                                                        End If
                                                    Next
                                                    _View.AddressEmailSuggestions = adds
                                                End If
                                            End Sub)
        End Sub

        Private Sub OnDotCommaDeleted(sender As Object, e As EventArgs)
#Disable Warning BC42016 ' Conversion implicite de « Sub() ... End Sub » en « Func(Of Task) ».
            System.Threading.Tasks.Task.Run(Sub()
#Enable Warning BC42016 ' Conversion implicite de « Sub() ... End Sub » en « Func(Of Task) ».
                                                If initAddressEmails IsNot Nothing AndAlso initAddressEmails.Count > 0 Then
                                                    Dim index As Integer = _View.Recipients.LastIndexOf(";")
                                                    Dim iniRecipient = _View.Recipients.Substring(0, If(index > -1, index, 0))

                                                    Dim recipients = Tools.StringTools.ConvertToList(iniRecipient, ";")
                                                    recipients.RemoveAll(AddressOf String.IsNullOrEmpty)
                                                    Dim c = New Common.Tools.Comparers.StringIgnoreCaseComparer
                                                    Dim adds = New List(Of String)
                                                    For Each initAddressEmail In initAddressEmails
                                                        If Not recipients.Contains(initAddressEmail, c) Then
                                                            ' A ";" is inserted whenever the prefix is
                                                            ' non-empty, without checking what it ends with.
                                                            adds.Add(iniRecipient & If(Not String.IsNullOrEmpty(iniRecipient), ";", "") & initAddressEmail)
                                                        End If
                                                    Next
                                                    _View.AddressEmailSuggestions = adds
                                                End If
                                            End Sub)
        End Sub

#End Region

    End Class
End Namespace

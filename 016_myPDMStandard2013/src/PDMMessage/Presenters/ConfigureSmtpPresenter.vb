' Presenter for the SMTP settings dialog, built on the apply/cancel base. It loads Options from
' the vault through OptionsContext and saves it back on apply. It also forwards radio button
' changes from the view back to the view.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Presenters
Imports myPDMStandard2013.PDMMessage.Context
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Views

Namespace PDMMessage.Presenters
Public Class ConfigureSmtpPresenter : Inherits SimpleApplyCancelPresenter(Of Options, IConfigureSmtpView)

#Region "Attributes"

    Private _Context As OptionsContext

#End Region

#Region "Constructors"

    Public Sub New(ByVal view As IConfigureSmtpView)
        MyBase.New(view)
    End Sub

#End Region

#Region "Methods"

    Protected Overrides Sub RegisterToViewEvents()
        MyBase.RegisterToViewEvents()
        ' The base registration runs first, then the radio button handler is added on top.
        AddHandler Me._View.RadioButtonSelectedValueChanged, AddressOf OnRadioButtonSelectedValueChanged
    End Sub

    Private Sub OnRadioButtonSelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Passes the view's current radio value back to the view so it can update itself.
        Me._View.OnRadioButtonSelectedValueChanged(Me._View.RadioButtonSelectedValue)
    End Sub

    Public Overrides Function LoadViewModel() As Options
        ' This is where _Context is created, so ApplyViewModel depends on this method having run
        ' first.
        Me._Context = New OptionsContext(Me._View.Vault)
        ' When nothing is stored yet, the dialog starts from a new, default Options.
        Return If(Me._Context.SerializedItemValue, New Options)
    End Function

    Public Overrides Sub ApplyViewModel(ByVal viewModel As Options)
        ' Replaces the whole stored Options with the edited one and then persists it.
        Me._Context.SerializedItemValue = viewModel
        Me._Context.SaveChanges()
    End Sub

#End Region

End Class
End Namespace

Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Models

Namespace PDMMessage.Views
    ''' <summary>The combo box of the message models, with add, edit and delete.</summary>
    Public Interface ISelectMsgModelView
        Inherits IEdmView, ICrudComboboxView(Of MsgModel)
    End Interface

    ''' <summary>The SMTP settings window; the authentication kind is chosen with radio buttons.</summary>
    Public Interface IConfigureSmtpView
        Inherits IEdmView, IApplyCancelView, IConfigureSmtpViewModel, IRadioButtonView(Of SMTPAuthenticationType)

        ReadOnly Property RadioButtonSelectedValue As SMTPAuthenticationType
    End Interface
End Namespace

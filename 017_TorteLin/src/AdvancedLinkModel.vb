' Serializable model of one advanced link; the service looks links up by CommandId, not by the
' inherited Id.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models
Imports myPDMStandard2013.PDMMessage.Services

<Serializable()>
Friend Class AdvancedLinkModel
    Inherits Model

    Property Name As String
    Property MessageModelId As Guid
    Property MessageModelName As String
    Property SendMode As SendMode

    Property CommandId As Integer
End Class

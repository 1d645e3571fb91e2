Imports myPDMStandard2013.PDMMessage.Common.MVP.Views

''' <summary>The list of advanced links on the CopyLink settings page.</summary>
Friend Interface IAdvancedLinksView
    Inherits IListViewView(Of AdvancedLinkModel), IHasApplyChildView(Of AdvancedLinkModel), IEdmView

    Property Configuration As myPDMStandard2013.myPDMtools.TaskConfigData
    Property Standard As myPDMStandard2013.Standard
End Interface

''' <summary>The link's name, kept apart from the form's own Name.</summary>
Friend Interface ILinkViewModel
    Property Name As String
End Interface

''' <summary>The dialog that edits one advanced link.</summary>
Friend Interface ILinkView
    Inherits IApplyCancelView, IEdmView, ILinkViewModel

    Property Configuration As myPDMStandard2013.myPDMtools.TaskConfigData
    Property MessageModelId As Guid
    Property SendMode As myPDMStandard2013.PDMMessage.Services.SendMode
    Property CommandId As Integer
    Property Standard As myPDMStandard2013.Standard
End Interface

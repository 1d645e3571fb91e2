' Maps the enum values of the message models to the English labels shown in lists, and picks which
' text field of a default recipient describes it. Each function is a stateless Select on the kind,
' with a Case Else that catches every value not named before it.
Imports myPDMStandard2013.PDMMessage.Models

Namespace PDMMessage.Services
    ''' <summary>
    ''' Texts shown for the message models' settings in lists: the names of the kinds of columns,
    ''' links, task information and default recipients, and the description of a default recipient.
    ''' </summary>
    Public NotInheritable Class SharedService
        ''' <summary>
        ''' The private constructor blocks instances from outside, since the class holds only Shared
        ''' functions.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Shared Function GetDefaultRecipientTypeLabel(ByVal type As DefaultRecipientType) As String
            Select Case type
                Case DefaultRecipientType.FIXE : Return "Fixed"
                Case DefaultRecipientType.PDM_VAR : Return "PDM variable"
                Case DefaultRecipientType.DEFINED_BY_FOLDER_LOCATION : Return "Folder location"
                ' Any other kind, including a value outside the enum, is labelled Condition.
                Case Else : Return "Condition"
            End Select
        End Function

        ''' <summary>
        ''' Uses the same kind order as the label function, so a list row shows the label beside the
        ''' one field that kind uses; a PDM_VAR recipient gives PdmVar and its other three fields
        ''' are ignored.
        ''' </summary>
        Public Shared Function GetDefaultRecipientDescription(ByVal recipient As DefaultRecipient) As String
            Select Case recipient.Type
                Case DefaultRecipientType.FIXE : Return recipient.Recipients
                Case DefaultRecipientType.PDM_VAR : Return recipient.PdmVar
                Case DefaultRecipientType.DEFINED_BY_FOLDER_LOCATION : Return recipient.FolderLocationExpression
                Case Else : Return recipient.ConditionExpression
            End Select
        End Function

        Public Shared Function GetMsgColumnTypeLabel(ByVal type As MsgColumnType) As String
            Select Case type
                Case MsgColumnType.PROP : Return "Property"
                Case MsgColumnType.LINK : Return "Link"
                Case Else : Return "Task information"
            End Select
        End Function

        Public Shared Function GetLinkTypeLabel(ByVal type As LinkType) As String
            Select Case type
                Case LinkType.OPEN : Return "Open"
                Case LinkType.SHOW : Return "Show"
                Case LinkType.OBTAIN : Return "Get"
                Case LinkType.PROPERTIES : Return "Properties"
                Case LinkType.HISTORY : Return "History"
                Case Else : Return "Explore"
            End Select
        End Function

        Public Shared Function GetTaskInfoLabel(ByVal info As TaskInfo) As String
            ' Only COMMENT gives Comment; every other TaskInfo value gives Result.
            Return If(info = TaskInfo.COMMENT, "Comment", "Result")
        End Function
    End Class
End Namespace

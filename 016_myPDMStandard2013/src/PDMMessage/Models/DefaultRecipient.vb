' Holds one default-recipient rule as a serializable model, with plain backing fields behind
' pass-through properties, and builds display strings from them. ConditionExpression and
' FolderLocationExpression build their quoted, arrow-separated text from the current field values
' on every read, so they reflect later changes without any refresh step. TypeLabel and Description
' hand off to SharedService, passing either Type alone or the whole instance. No setter checks its
' input, so callers must keep Type consistent with the fields they fill in.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models
Imports myPDMStandard2013.PDMMessage.Services
Imports PDMMessageCommon.Standard

Namespace PDMMessage.Models
''' <summary>
''' One default-recipient rule. Which fields matter depends on Type: the property fields feed
''' ConditionExpression and the folder fields feed FolderLocationExpression.
''' </summary>
<Serializable()> _
Public Class DefaultRecipient : Inherits Model

#Region "Attributes"

    Private _Type As DefaultRecipientType
    ''' <summary>
    ''' Recipients closes both expressions, always wrapped in quotes after an arrow.
    ''' </summary>
    Private _Recipients As String
    Private _PdmVar As String

    Private _PropertyName As String
    Private _PropertyValue As String
    ''' <summary>
    ''' Until set, this holds the enum's zero value, and ConditionExpression throws unless that
    ''' value is EQUALS or NOT_EQUALS.
    ''' </summary>
    Private _PropertyRule As PropertyRule

    Private _FolderLocation As String
    ''' <summary>
    ''' Neither expression reads this id, because the folder text comes only from FolderLocation.
    ''' </summary>
    Private _FolderEdmId As Integer
    ''' <summary>
    ''' This defaults to False, so an unset rule takes the msg005 branch in
    ''' FolderLocationExpression.
    ''' </summary>
    Private _SubFolder As Boolean

    ''' <summary>
    ''' These lists are not created here and stay Nothing until assigned.
    ''' </summary>
    Private _EdmUsers As List(Of Integer)
    Private _EdmGroups As List(Of Integer)

#End Region

#Region "Properties"

    Public Property [Type]() As DefaultRecipientType
        Get
            Return Me._Type
        End Get
        Set(ByVal value As DefaultRecipientType)
            Me._Type = value
        End Set
    End Property

    Public Property Recipients() As String
        Get
            Return Me._Recipients
        End Get
        Set(ByVal value As String)
            Me._Recipients = value
        End Set
    End Property

    Public Property PdmVar() As String
        Get
            Return Me._PdmVar
        End Get
        Set(ByVal value As String)
            Me._PdmVar = value
        End Set
    End Property

    Public Property PropertyName() As String
        Get
            Return Me._PropertyName
        End Get
        Set(ByVal value As String)
            Me._PropertyName = value
        End Set
    End Property

    Public Property PropertyValue() As String
        Get
            Return Me._PropertyValue
        End Get
        Set(ByVal value As String)
            Me._PropertyValue = value
        End Set
    End Property

    Public Property PropertyRule() As PropertyRule
        Get
            Return Me._PropertyRule
        End Get
        Set(ByVal value As PropertyRule)
            Me._PropertyRule = value
        End Set
    End Property

    Public Property FolderLocation() As String
        Get
            Return Me._FolderLocation
        End Get
        Set(ByVal value As String)
            Me._FolderLocation = value
        End Set
    End Property

    Public Property FolderEdmId() As Integer
        Get
            Return Me._FolderEdmId
        End Get
        Set(ByVal value As Integer)
            Me._FolderEdmId = value
        End Set
    End Property

    Public Property SubFolder() As Boolean
        Get
            Return Me._SubFolder
        End Get
        Set(ByVal value As Boolean)
            Me._SubFolder = value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands back the stored list itself, so a caller who adds or removes items changes
    ''' this rule's contents directly.
    ''' </summary>
    Public Property EdmUsers() As List(Of Integer)
        Get
            Return Me._EdmUsers
        End Get
        Set(ByVal value As List(Of Integer))
            Me._EdmUsers = value
        End Set
    End Property

    Public Property EdmGroups() As List(Of Integer)
        Get
            Return Me._EdmGroups
        End Get
        Set(ByVal value As List(Of Integer))
            Me._EdmGroups = value
        End Set
    End Property

    ''' <summary>
    ''' Both labels come from SharedService on every read and are never stored.
    ''' </summary>
    Public ReadOnly Property TypeLabel() As String
        Get
            ' The label depends only on Type, so two rules with the same Type get the same label.
            Return SharedService.GetDefaultRecipientTypeLabel(Me.Type)
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            ' The whole instance is passed, so the description can draw on any field of this rule.
            Return SharedService.GetDefaultRecipientDescription(Me)
        End Get
    End Property

    Public ReadOnly Property ConditionExpression() As String
        Get
            ' When PropertyName is Nothing, string concatenation treats it as empty, which gives
            ' an empty pair of quotes rather than an error.
            Dim st As String = """" + Me.PropertyName + """"

            Select Case Me.PropertyRule
                Case PropertyRule.EQUALS
                    st = st + " " + "=" + " "
                Case PropertyRule.NOT_EQUALS
                    st = st + " " + "≠" + " "
                ' The throw comes before anything else is appended, so no partial text is
                ' returned.
                Case Else
                    ' Only EQUALS and NOT_EQUALS are supported, and any other rule throws when
                    ' this property is read.
                    Throw New NotSupportedException
            End Select

            ' With PropertyName Status, rule EQUALS, PropertyValue Released and Recipients Team,
            ' the result is "Status" = "Released" → "Team".
            st = st + """" + Me.PropertyValue + """" + " " + "→" + " " + """" + Me.Recipients + """"

            Return st
        End Get
    End Property

    Public ReadOnly Property FolderLocationExpression() As String
        Get
            ' SubFolder selects the translated text msg004 when True and msg005 when False. The
            ' result then takes the form "location" text → "recipients".
            Dim st As String = """" + Me.FolderLocation + """" + " "

            ' Comparing with True gives the same result as testing SubFolder directly.
            If Me.SubFolder = True Then
                st = st + PDMMessageCommon.Standard.mcmyCAD.Traduction2("msg004", "", "", "", "", "", "")
            Else
                st = st + PDMMessageCommon.Standard.mcmyCAD.Traduction2("msg005", "", "", "", "", "", "")
            End If

            ' With FolderLocation \Projects and SubFolder True, the result is "\Projects" followed
            ' by the msg004 text, then → "Team".
            st = st + " " + "→" + " " + """" + Me.Recipients + """"

            Return st
        End Get
    End Property

#End Region

End Class
End Namespace

Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace CardActions
    ''' <summary>
    ''' One configured action of a card button: the command it runs and that command's settings.
    ''' The status, error and file are those of the last run and are not stored.
    ''' </summary>
    <Serializable>
    Public Class CardAction
        Public Property Name As String = ""
        Public Property Command As ECardActionsCommands
        Public Property SerializedActionSetting As String = ""

        <NonSerialized> Private _actionStatus As ActionStatus
        <NonSerialized> Private _error As String
        <NonSerialized> Private _ePDMFile As ePDMFile

        Public Property ActionStatus As ActionStatus
            Get
                Return _actionStatus
            End Get
            Set(value As ActionStatus)
                _actionStatus = value
            End Set
        End Property

        Public Property [Error] As String
            Get
                Return _error
            End Get
            Set(value As String)
                _error = value
            End Set
        End Property

        Public Property ePDMFile As ePDMFile
            Get
                Return _ePDMFile
            End Get
            Set(value As ePDMFile)
                _ePDMFile = value
            End Set
        End Property
    End Class

    ''' <summary>State handed from one action to the next during one press of a card button.</summary>
    Public Class RunData
        ''' <summary>True once a check-out action has checked the file out, until a check-in action checks it in.</summary>
        Public Property CheckedOutByCardAction As Boolean
    End Class
End Namespace

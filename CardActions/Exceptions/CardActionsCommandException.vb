Namespace CardActions.Exceptions
    ''' <summary>An action of a card button that failed, with the command that ran it.</summary>
    Public Class CardActionsCommandException
        Inherits Exception

        Public ReadOnly Property Command As ICardActionsCommand

        Public Sub New(message As String, command As ICardActionsCommand)
            MyBase.New(message)
            Me.Command = command
        End Sub
    End Class
End Namespace

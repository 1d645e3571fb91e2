Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports CardActions.Exceptions

Namespace CardActions
    ''' <summary>
    ''' Runs the actions configured for a card button. The buttons are kept in the add-in's options
    ''' (TaskConfigData.CardActions_Datas) by name; a button's comment "myPDMtools.CardActions.Name"
    ''' names it. Its actions run in their order, each by its command, sharing one RunData.
    ''' </summary>
    Public Class CardActionsModel
        Private ReadOnly _vault As IEdmVault5
        Private ReadOnly _standard As Standard
        Private ReadOnly _commands As List(Of ICardActionsCommand)
        Private ReadOnly _parentWnd As Integer

        ''' <summary>The configured buttons: name to actions in running order.</summary>
        Public ReadOnly Property CardButtons As Dictionary(Of String, List(Of CardAction))

        Public Sub New(vault As IEdmVault5, standard As Standard, config As myPDMtools_SaveLoadOptions(Of TaskConfigData), commands As List(Of ICardActionsCommand), parentWnd As Integer)
            _vault = vault
            _standard = standard
            _commands = commands
            _parentWnd = parentWnd
            [Shared]._rtOptions = config
            CardButtons = LoadCardButtons(config)
        End Sub

        ''' <summary>The buttons stored in the options; none when nothing is stored.</summary>
        Public Shared Function LoadCardButtons(config As myPDMtools_SaveLoadOptions(Of TaskConfigData)) As Dictionary(Of String, List(Of CardAction))
            Dim buttons As Dictionary(Of String, List(Of CardAction)) = TryCast([Shared].DeserializeObject(config.Configuration.CardActions_Datas), Dictionary(Of String, List(Of CardAction)))
            Return If(buttons, New Dictionary(Of String, List(Of CardAction))(StringComparer.OrdinalIgnoreCase))
        End Function

        ''' <summary>
        ''' Runs the pressed button's actions in order. An action that returns False is marked Failed
        ''' and stops the button with a CardActionsCommandException carrying its error; the actions
        ''' after it stay READY. An exception of a command goes to the caller as it is.
        ''' </summary>
        Public Function RunCommands(ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, ByRef mpoExtra As Object) As Boolean
            Dim parts() As String = poCmd.mbsComment.Split("."c)
            Dim buttonName As String = If(parts.Length > 2, parts(2), "")
            Dim actions As List(Of CardAction) = Nothing
            If Not CardButtons.TryGetValue(buttonName, actions) Then
                _standard.myCAD_WriteInLog("CardActions: no action is configured for the button """ & buttonName & """")
                Return False
            End If

            For Each action As CardAction In actions
                action.ActionStatus = ActionStatus.READY
                action.Error = Nothing
            Next

            Dim runData As New RunData
            For Each action As CardAction In actions
                Dim command As ICardActionsCommand = _commands.Find(Function(c) c IsNot Nothing AndAlso c.Command = action.Command)
                If command Is Nothing Then
                    action.ActionStatus = ActionStatus.Failed
                    action.Error = "CardActions: the command " & action.Command.ToString() & " is not available"
                    Throw New CardActionsCommandException(action.Error, Nothing)
                End If
                _standard.myCAD_WriteInLog("CardActions: " & command.CommandName & " " & action.Name)
                If Not command.Run(action, _standard, poCmd, ppoData, mpoExtra, runData) Then
                    action.ActionStatus = ActionStatus.Failed
                    Throw New CardActionsCommandException(action.Error, command)
                End If
            Next
            Return True
        End Function
    End Class
End Namespace

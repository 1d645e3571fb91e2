' Holds the command kind and icon index that each concrete card action fixes in its constructor,
' and answers the interface's descriptive members from these two fields. Run and Config are left
' to each subclass. CommandName is the enum member's name, such as "Pause". The runner writes it
' to the log, and the configuration page lists it and builds new action names from it.
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace CardActions
    ''' <summary>What the card actions' own commands share: their command, its name, one icon and no condition.</summary>
    <Serializable>
    Public MustInherit Class CardActionsCommandSimple
        Implements ICardActionsCommand

        Private ReadOnly _command As ECardActionsCommands
        Private ReadOnly _iconIndex As Integer

        ''' <summary>
        ''' The index is stored as given, with no range check here.
        ''' </summary>
        Protected Sub New(command As ECardActionsCommands, iconIndex As Integer)
            _command = command
            _iconIndex = iconIndex
        End Sub

        Public ReadOnly Property Command As ECardActionsCommands Implements ICardActionsCommand.Command
            Get
                Return _command
            End Get
        End Property

        Public ReadOnly Property CommandName As String Implements ICardActionsCommand.CommandName
            Get
                Return _command.ToString
            End Get
        End Property

        Public ReadOnly Property IconIndex As Integer Implements ICardActionsCommand.IconIndex
            Get
                Return _iconIndex
            End Get
        End Property

        ''' <summary>
        ''' The hover icon uses the same index as the normal icon.
        ''' </summary>
        Public ReadOnly Property IconHoverIndex As Integer Implements ICardActionsCommand.IconHoverIndex
            Get
                Return _iconIndex
            End Get
        End Property

        ''' <summary>
        ''' False for every command built on this class.
        ''' </summary>
        Public ReadOnly Property CommandConditionAvailable As Boolean Implements ICardActionsCommand.CommandConditionAvailable
            Get
                Return False
            End Get
        End Property

        Public MustOverride Function Run(action As CardAction, standard As Standard, ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, ByRef mpoExtra As Object, ByRef runData As RunData) As Boolean Implements ICardActionsCommand.Run

        Public MustOverride Function Config(action As CardAction, standard As Standard, vault As EdmVault5) As Form Implements ICardActionsCommand.Config
    End Class
End Namespace

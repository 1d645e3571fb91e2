' Holds product-wide constants for the name, version and resource name, builds the service-pack
' label from the version date, and assembles the ordered list of card action commands.
Imports CardActions
Imports DocPublication
Class MPT_Global
    Public Const VERSION As String = "2025"  'Version - 
    Public Const PRODUCT_NAME As String = "myPDMtools"


    Public Const NLS_RESSOURCE As String = "TorteLin.NLSmyPDMtools.xml"
    Public Const PRODUCT_VERSIONDATE As Integer = 20250603

    ''' <summary>The service pack of this version, with its build date when withDate is set.</summary>
    Public Shared Function BUILD(ByVal withDate As Boolean) As String
        ' The & operator turns the integer date into text, so True yields " SP1.1 - 20250603".
        If withDate Then Return " SP1.1 - " & PRODUCT_VERSIONDATE
        Return " SP1.1"
    End Function

    ''' <summary>
    ''' Each call creates a new list with new command instances, and the order of the Add calls is
    ''' the order of the list.
    ''' </summary>
    Public Shared Function InitializeCardActionsCommands() As List(Of CardActions.ICardActionsCommand)
        Dim cmds As List(Of CardActions.ICardActionsCommand) = New List(Of CardActions.ICardActionsCommand)
        cmds.Add(New CardActionsCommandTaskProperties())
        cmds.Add(New CardActionsCommandTaskPropertiesFree())
        cmds.Add(New DynamicList_2014.CardActionsCommandDynamicList())
        ' The list holds Nothing items between groups, so any code walking it must handle null
        ' elements.
        cmds.Add(Nothing)
        cmds.Add(New CardActionsCommandCopyFile)
        cmds.Add(New CardActionsCommandRename)
        cmds.Add(New CardActionsCommandStampPDF)
        cmds.Add(Nothing)
        cmds.Add(New Publish.CardActionsCommandPublish)
        cmds.Add(New CardActionsCommandStartTask)
        cmds.Add(New Start.CardActionsCommandStart)
        cmds.Add(Nothing)
        cmds.Add(New Pause.CardActionsCommandPause)
        cmds.Add(New Message.CardActionsCommandMessage)
        cmds.Add(Nothing)
        cmds.Add(New CardActionsCommandCheckOut)
        cmds.Add(New CardActionsCommandCheckIn)
        Return cmds
    End Function

End Class

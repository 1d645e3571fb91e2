Namespace CardActions
    ''' <summary>The commands a card button can run; a command's name is its member's name.</summary>
    Public Enum ECardActionsCommands
        TASK_PROPERTIES
        TASK_PROPERTIES_FREE
        DynamicList
        CopyFile
        Rename
        StampPDF
        Publish
        Start_Task
        eConfig
        Pause
        Message
        Custom_CheckOut
        Custom_Checkin
    End Enum

    ''' <summary>
    ''' Where an action stands. The commands name the same three states in their own words, so
    ''' those names are the same values: waiting, running, finished well, failed.
    ''' </summary>
    Public Enum ActionStatus
        READY
        Running
        Executing = Running
        Processing = Running
        eInvoked = Running
        Success
        Done = Success
        COMPLETED = Success
        Complete = Success
        Executed = Success
        eFinished = Success
        Failed
        [ERROR] = Failed
    End Enum
End Namespace

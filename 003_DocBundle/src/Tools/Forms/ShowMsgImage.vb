' Icon categories for a message dialog, ranging from Info to UnderConstruction.
Namespace Tools.Forms
    Public Enum ShowMsgImage
        Info
        Alert
        Confirm
        Critical
        Security
        UnderConstruction
    End Enum
End Namespace

' Button sets that a message dialog can offer, from OkOnly up to YesNoCancel.
Namespace Tools.Forms
    Public Enum ShowMsgButtons
        OkOnly
        ContinueCancel
        YesNo
        YesNoCancel
    End Enum
End Namespace

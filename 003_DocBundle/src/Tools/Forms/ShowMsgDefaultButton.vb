' Which of up to three dialog buttons is the default, counted from the first.
Namespace Tools.Forms
    Public Enum ShowMsgDefaultButton
        Button1
        Button2
        Button3
    End Enum
End Namespace

' Three placement values, Center, Left and Right, used as the type of the Dialing setting in the
' footer settings view.
Namespace Core
    Public Enum Dialing
        Center
        Left
        Right
    End Enum
End Namespace

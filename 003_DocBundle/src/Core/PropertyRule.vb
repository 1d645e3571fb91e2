' Comparison rules for property conditions, where a PropertyRule is paired with a property name
' and a value in the condition view.
Namespace Core
    Public Enum PropertyRule
        EQUALS
        NOT_EQUALS
        CONTAINS
        NOT_CONTAINS
    End Enum
End Namespace

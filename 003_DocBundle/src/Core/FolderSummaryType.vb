' Three folder summary kinds: HTML, PDF, or NONE.
Namespace Core
    Public Enum FolderSummaryType
        HTML
        PDF
        NONE
    End Enum
End Namespace

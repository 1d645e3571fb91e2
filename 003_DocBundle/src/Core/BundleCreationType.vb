Namespace Core
    Public Enum BundleCreationType
        PDF
        FOLDER
    End Enum
End Namespace

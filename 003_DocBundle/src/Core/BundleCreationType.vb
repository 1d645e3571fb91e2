Namespace Core
    Public Enum BundleCreationType
        PDF
        FOLDER
        ' A bundle without a type yet.
        NONE
        ' The names the merged-PDF steps use for PDF.
        LIST = PDF
        Normal = PDF
    End Enum
End Namespace

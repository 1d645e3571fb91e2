' Three ways of obtaining files: generating them, retrieving existing files, or retrieving source
' files.
Namespace Core
    Public Enum ObtainFilesMode
        GENERATE_FILES
        RETRIEVE_EXISTING_FILES
        RETRIEVE_SOURCE_FILES
    End Enum
End Namespace

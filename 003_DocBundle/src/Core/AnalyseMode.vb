Namespace Core
    Public Enum AnalyseMode
        FILE
        FOLDER

        ''' <summary>
        ''' Add file without going deeper in dependencies
        ''' </summary>
        FILEWITHOUTDEPENDENCIES
    End Enum
End Namespace

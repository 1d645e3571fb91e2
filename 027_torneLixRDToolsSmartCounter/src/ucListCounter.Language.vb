Partial Public Class ucListCounter

    ''' <summary>Values of the language property, as the library's LanguageOptions takes them.</summary>
    Public Enum enLanguage
        None = -1
        FR = 0
        EN = 1
        DE = 2
        ZH = 3
        PL = 4
    End Enum

End Class

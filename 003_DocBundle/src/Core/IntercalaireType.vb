Namespace Core
    ''' <summary>
    ''' The kind of separator page in Settings.IntercalaireType: 0 is the HTML template, any other
    ''' value a Word template from the vault.
    ''' </summary>
    Public Enum IntercalaireType
        NONE = 0
    End Enum
End Namespace

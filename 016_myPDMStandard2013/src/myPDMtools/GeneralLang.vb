Namespace myPDMtools
    ''' <summary>
    ''' Langue générale des outils ; la valeur est celle que Standard attend (clmyCAD.e_Languages).
    ''' </summary>
    Public Enum GeneralLang
        French = 0
        English = 1
        German = 2
        Chinese = 3
        Polish = 4
    End Enum
End Namespace

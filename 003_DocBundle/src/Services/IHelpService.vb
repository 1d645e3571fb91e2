' Contract that exposes a single ShowHelp operation with no arguments and no result.
Namespace Services
    Public Interface IHelpService
        Sub ShowHelp()
    End Interface
End Namespace

' Contract that exposes a single SaveChanges operation with no arguments and no result.
Namespace Data
    Public Interface IContext
        Sub SaveChanges()
    End Interface
End Namespace

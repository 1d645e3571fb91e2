' Exception type for this module, with no members of its own.
Namespace PDMMessage.Services
Public Class PDMMessageException
    Inherits Exception
End Class
End Namespace

' Declares the application class, with no members of its own in this code.
Namespace Registrations
Public Class Application

End Class
End Namespace

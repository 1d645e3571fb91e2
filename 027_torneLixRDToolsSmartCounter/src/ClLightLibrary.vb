''' <summary>
''' The counters' name for the shared translation and settings helper of BelsaZo.Legacy.
''' </summary>
Public Class ClLightLibrary
    Inherits BelsaZo.Legacy.ClLightLibrary
End Class

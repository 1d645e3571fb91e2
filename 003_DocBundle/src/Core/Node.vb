' Abstract serializable base for named entries, holding a name and the Expended flag for
' subclasses.
Namespace Core
<Serializable()>
Public MustInherit Class Node
    Inherits Entity

#Region " Properties "

    Public Property Name As String
    Public Property Expended As Boolean

#End Region

#Region " Constructors "

    Protected Sub New()

    End Sub

#End Region

End Class
End Namespace

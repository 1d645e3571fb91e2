' Adds a vault object id and a live vault object reference to Model. EdmId is serialized, while
' EdmObject is marked NonSerialized and is left out when the model is serialized.
Imports EPDM.Interop.epdm

Namespace PDMMessage.Common.MVP.Models
    <System.Serializable>
    Public MustInherit Class EdmModel(Of TEdm As IEdmObject5)
        Inherits Model
        Protected Sub New()
            MyBase.New()
        End Sub

        Private _EdmId As Integer
        Public Property EdmId() As Integer
            Get
                Return _EdmId
            End Get
            Set(ByVal value As Integer)
                _EdmId = value
            End Set
        End Property
        <NonSerialized>
        Public EdmObject As TEdm
    End Class
End Namespace

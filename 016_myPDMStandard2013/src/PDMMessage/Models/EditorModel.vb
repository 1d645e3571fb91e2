' Model holding a single Content string, the text edited by an editor view.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models

Namespace PDMMessage.Models
Public Class EditorModel : Inherits Model

#Region "Attributes"

    Private _Content As String

#End Region

#Region "Properties"

    Public Property Content() As String
        Get
            Return Me._Content
        End Get
        Set(ByVal value As String)
            Me._Content = value
        End Set
    End Property

#End Region

End Class
End Namespace

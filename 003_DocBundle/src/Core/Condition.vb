' Stores one condition record: a section, an extension filter, a property rule with its value, and
' the AdvancedAddSettingsId that GetConditions matches to find it.
Namespace Core
<Serializable()>
Public Class Condition
    Inherits Entity

    Public Property SectionId As Integer
    Public Property AllDocumentType As Boolean
    Public Property OnlyExtensions As Boolean
    Public Property Extensions As String
    Public Property WithProperties As Boolean

    Public Property PropertyName As String

    Public Property PropertyRule As PropertyRule

    Public Property PropertyValue As String

    Public Property AdvancedAddSettingsId As Integer

    Public Property CheckInConfig As Boolean

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public FavoriteItem As FavoriteItem

End Class
End Namespace

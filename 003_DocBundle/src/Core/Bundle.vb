' Holds a bundle's persisted settings and relays notifications: callers use the RaiseEvent methods
' to fire Info, DetachInfo or AttachInfo to attached handlers.
Namespace Core
<Serializable()>
Public Class Bundle
    Inherits Entity

    ''' <summary>
    ''' NonSerialized keeps subscribed handlers out of binary serialization.
    ''' </summary>
    <NonSerialized>
    Public Event Info As Action(Of String, String, String)
    <NonSerialized>
    Public Event DetachInfo As Action
    <NonSerialized>
    Public Event AttachInfo As Action


    ''' <summary>
    ''' Omitted values reach handlers as empty strings.
    ''' </summary>
    Public Sub RaiseEventInfo(ByVal traductionKey As String, Optional ByVal stValue1 As String = "",
                              Optional ByVal stValue2 As String = "")
        RaiseEvent Info(traductionKey, stValue1, stValue2)
    End Sub

    Public Sub RaiseEventDetachInfo()
        RaiseEvent DetachInfo()
    End Sub

    Public Sub RaiseEventAttachInfo()
        RaiseEvent AttachInfo()
    End Sub

    Public Property SettingsId As Integer
    Public Property Numbering As Boolean
    Public Property SortSectionsChecked As Boolean
    Public Property SortDocumentsChecked As Boolean
    Public Property DocPublicationSettings As String

    ''' <summary>
    ''' These are fields rather than properties, so Entity's reflection-based Equals and Clone skip
    ''' them, as do both serializers.
    ''' </summary>
    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public Favorite As String

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public IgnoreNotFoundFiles As Boolean


    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public IgnoreNotPossibleConversion As Boolean

End Class
End Namespace

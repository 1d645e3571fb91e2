' Serializable section entry tied to a bundle, with flags for generated and auto-grouped children;
' computed values are kept out of XML.
Imports System.Xml.Serialization

Namespace Core
<Serializable()>
Public Class Section
    Inherits Node

#Region " Properties "

    Public Property BundleId As Integer
    Public Property IsGenerated As Boolean
    Public Property IsAdvancedAddSettings As Boolean
    ''' <summary>
    ''' Because XmlSerializer skips this property, it comes back False after an XML round trip.
    ''' </summary>
    <XmlIgnore()>
    Public Property IsAdvancedAddSettingsGenerated As Boolean
    'Calculed field
    <XmlIgnore()>
    Public Property NameCalculed As String
    Public Property ParentSectionId As Integer  'AutoGroupingSection
    Public Property IsGeneratedChildOfAutoGroupingSection As Boolean

#End Region

End Class
End Namespace

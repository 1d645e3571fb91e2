' Describes one document entry. Persisted properties locate it in the vault and link it to a
' section and to advanced-add settings. NonSerialized fields hold run-time results such as
' calculated names, conversions, page count and vault objects.
Namespace Core
<Serializable()>
Public Class Document
    Inherits Node

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public CalculatedName As String

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public CalculatedNameWithoutNumbering As String

    Public Property EdmId As Integer

    Public Property EdmParentFolderId As Integer

    Public Property SectionId As Integer

    Public Property LastSavedPath As String

    Public Property Version As Integer


    Public Property Configuration As String

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public Conversions As Dictionary(Of String, String)

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public NumberOfPages As Integer

    ''' <summary>
    ''' GetDocument matches this value against an AdvancedAddSettings Id and returns the first such
    ''' document.
    ''' </summary>
    Public Property AdvancedAddSettings As Integer

    ''' <summary>
    ''' GetLinkedDocuments matches this value and returns every document carrying the settings Id.
    ''' </summary>
    Public Property LinkedToAdvancedAddId As Integer

    ''' <summary>
    ''' Live vault interfaces are fields, so Entity.Clone does not copy them.
    ''' </summary>
    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public EdmFile As EPDM.Interop.epdm.IEdmFile5

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public EdmFolder As EPDM.Interop.epdm.IEdmFolder5

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public FieldConverter As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public ResultFile As String

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public Comment As String

    <NonSerialized, System.Xml.Serialization.XmlIgnore>
    Public AlreadyAnalyse As Boolean

End Class
End Namespace

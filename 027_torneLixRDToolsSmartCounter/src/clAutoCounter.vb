''' <summary>
''' Saves as a CounterAuto element with name and value attributes, not yet attached; the caller must
''' append it.
''' </summary>
Public Class clAutoCounter

    Public Property Name As String
    Public Property Value As Object
    Public Sub New(ByVal _Name As String, ByVal _Value As String)
        Me.Name = _Name
        Me.Value = _Value
    End Sub

    ''' <summary>
    ''' Create new instance and initialize it with values from XmlNode. Call to load property values for current instance.
    ''' <example>An example of usage: oAutoCounter As New clAutoCounter(oNode)</example>
    ''' </summary>
    ''' <param name="onode">XmlNode from which to initialize property values.</param>
    Public Sub New(ByVal onode As Xml.XmlNode)

        ' A missing "name" or "value" attribute makes the indexer return Nothing and throws
        ' NullReferenceException, so these names must match the ones written by Save.
        Me.Name = onode.Attributes("name").InnerText
        Me.Value = onode.Attributes("value").InnerText

    End Sub

    ''' <summary>
    ''' Provide a way to save the current object to XmlNode object. Call to save the current instance property values to XmlNode object.
    ''' </summary>
    ''' <param name="XmlDoc">XmlDocument used to create the XmlNode that holds the current instance property values.</param>
    ''' <returns>XmlNode</returns>
    Public Function Save(ByVal XmlDoc As Xml.XmlDocument) As Xml.XmlNode

        ' Create node
        Dim oNode As Xml.XmlNode = XmlDoc.CreateNode(Xml.XmlNodeType.Element, "CounterAuto", "")

        ' Add attribute
        Dim oAttr As Xml.XmlAttribute = XmlDoc.CreateAttribute("name")
        oAttr.Value = Me.Name
        oNode.Attributes.Append(oAttr)
        oAttr = Nothing

        ' Add attribute
        oAttr = XmlDoc.CreateAttribute("value")
        ' Value is an Object, so CStr converts it to attribute text; a value CStr cannot convert
        ' throws InvalidCastException.
        oAttr.Value = CStr(Me.Value)
        oNode.Attributes.Append(oAttr)
        oAttr = Nothing

        ' Return
        Return oNode

    End Function

End Class

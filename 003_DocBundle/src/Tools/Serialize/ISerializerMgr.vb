' Contract for saving and loading a T as an XML, binary or JSON file, plus XML to and from a
' string. Each write method has a matching read method of the same format.
Namespace Tools.Serialize
    Public Interface ISerializerMgr(Of T)

        Sub SerializeAsXml(obj As T, outPath As String)
        Function DeserializeFromXml(outPath As String) As T

        Sub SerializeAsBinary(obj As T, outPath As String)
        Function DeserializeFromBinary(outPath As String) As T

        Sub SerializeAsJson(obj As T, outPath As String)
        Function DeserializeFromJson(outPath As String) As T

        Function SerializeAsXmlToString(obj As T) As String
        Function DeserializeFromString(st As String) As T

    End Interface
End Namespace

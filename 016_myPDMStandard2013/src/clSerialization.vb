Imports System.Runtime.Serialization

''' <summary>
''' Turns a value into XML text and back, to keep it in a task value or pass it between programs.
''' </summary>
Public Class clSerialization(Of T)

    ''' <summary>The value as XML text.</summary>
    Public Function SerializeData(ByVal data As T) As String
        Dim serializer As New DataContractSerializer(GetType(T))
        Using writer As New IO.StringWriter()
            Using xml As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(writer)
                serializer.WriteObject(xml, data)
            End Using
            Return writer.ToString()
        End Using
    End Function

    ''' <summary>The value read back from SerializeData's text; Nothing for an empty text.</summary>
    Public Function DeserializeData(ByVal text As String) As T
        If String.IsNullOrEmpty(text) Then Return Nothing
        Dim serializer As New DataContractSerializer(GetType(T))
        Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(New IO.StringReader(text))
            Return CType(serializer.ReadObject(reader), T)
        End Using
    End Function

End Class

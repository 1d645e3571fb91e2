' Saves and loads objects of type T in three file formats: SOAP through SoapFormatter, binary
' through BinaryFormatter and JSON through DataContractJsonSerializer. It also converts to and
' from an in-memory XML string with XmlSerializer. Each method builds a new formatter per call, so
' the class keeps no state and its calls need no set order. Both formatter-based readers attach
' the same custom binder. The JSON reader also accepts raw JSON text in place of a path.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Json
Imports System.Text
Imports System.Xml.Serialization

Namespace PDMMessage.Common.Data.Serializer
    Public Class SerializerMgr(Of T)
        Implements ISerializerMgr(Of T)
        Public Sub SerializeAsXml(obj As T, outPath As String) Implements ISerializerMgr(Of T).SerializeAsXml
            ' A null object is rejected before File.Create runs, so a bad call leaves no empty
            ' output file behind.
            If obj Is Nothing Then Throw New ArgumentNullException(NameOf(obj))
            If String.IsNullOrEmpty(outPath) Then Throw New ArgumentNullException(NameOf(outPath))
            Dim formatter As SoapFormatter = New SoapFormatter
            ' File.Create overwrites any existing file at outPath, and the Using block closes the
            ' stream even if Serialize throws.
            Using aStream As Stream = File.Create(outPath)
                formatter.Serialize(aStream, obj)
            End Using
        End Sub

        Public Function DeserializeFromXml(outPath As String) As T Implements ISerializerMgr(Of T).DeserializeFromXml
            If String.IsNullOrEmpty(outPath) Then Throw New ArgumentNullException(NameOf(outPath))
            ' The custom binder is consulted to resolve the type names stored in the stream before
            ' objects are built.
            Dim formatter As SoapFormatter = New SoapFormatter With {.Binder = New Talsaro.ePDMCore.Library.Version1ToVersion2DeserializationBinder}
            Using aStream As Stream = File.OpenRead(outPath)
                ' CType throws InvalidCastException if the root of the stored graph is not a T.
                Return CType(formatter.Deserialize(aStream), T)
            End Using
        End Function

        Public Sub SerializeAsBinary(obj As T, outPath As String) Implements ISerializerMgr(Of T).SerializeAsBinary
            If obj Is Nothing Then Throw New ArgumentNullException(NameOf(obj))
            If String.IsNullOrEmpty(outPath) Then Throw New ArgumentNullException(NameOf(outPath))
            Dim formatter As BinaryFormatter = New BinaryFormatter
            ' The stream is closed in the Finally block rather than by Using, which has the same
            ' effect: it closes on both success and error.
            Dim aStream As Stream = File.Create(outPath)
            Try
                formatter.Serialize(aStream, obj)
            Catch ex As Exception
                Throw
            Finally
                aStream.Close()
            End Try
        End Sub

        Public Function DeserializeFromBinary(outPath As String) As T Implements ISerializerMgr(Of T).DeserializeFromBinary
            If String.IsNullOrEmpty(outPath) Then Throw New ArgumentNullException(NameOf(outPath))
            ' Uses the same binder as the SOAP reader, so both formats resolve stored types the
            ' same way.
            Dim formatter As BinaryFormatter = New BinaryFormatter With {.Binder = New Talsaro.ePDMCore.Library.Version1ToVersion2DeserializationBinder}
            Dim aStream As Stream = File.OpenRead(outPath)
            Try
                Return CType(formatter.Deserialize(aStream), T)
            Catch ex As Exception
                Throw
            Finally
                aStream.Close()
            End Try
        End Function

        Public Sub SerializeAsJson(obj As T, outPath As String) Implements ISerializerMgr(Of T).SerializeAsJson
            If obj Is Nothing Then Throw New ArgumentNullException(NameOf(obj))
            If String.IsNullOrEmpty(outPath) Then Throw New ArgumentNullException(NameOf(outPath))
            ' The data contract comes from GetType(T), not from obj's runtime type.
            Dim formatter As DataContractJsonSerializer = New DataContractJsonSerializer(GetType(T))
            Using aStream As Stream = File.Create(outPath)
                formatter.WriteObject(aStream, obj)
            End Using
        End Sub

        Public Function DeserializeFromJson(outPath As String) As T Implements ISerializerMgr(Of T).DeserializeFromJson
            If String.IsNullOrEmpty(outPath) Then Throw New ArgumentNullException(NameOf(outPath))
            Dim formatter As DataContractJsonSerializer = New DataContractJsonSerializer(GetType(T))

            ' outPath doubles as content: when no file exists at that path, the string itself is
            ' parsed as UTF-8 JSON, so passing {"Id":1} deserializes directly.
            If File.Exists(outPath) Then
                Using aStream As Stream = File.OpenRead(outPath)
                    Return CType(formatter.ReadObject(aStream), T)
                End Using
            Else
                Dim ms = New MemoryStream(Encoding.UTF8.GetBytes(outPath))
                Dim obj = CType(formatter.ReadObject(ms), T)
                ms.Close()
                Return obj
            End If
        End Function

        Public Function DeserializeFromString(toDeserialize As String) As T Implements ISerializerMgr(Of T).DeserializeFromString
            ' A null or empty input returns Nothing, the default of T, instead of throwing.
            If String.IsNullOrEmpty(toDeserialize) Then Return Nothing

            Dim serialiser As XmlSerializer = New XmlSerializer(GetType(T))
            Dim reader As StringReader = New StringReader(toDeserialize)

            Return CType(serialiser.Deserialize(reader), T)
        End Function

        Public Function SerializeAsXmlToString(toSerialize As T) As String Implements ISerializerMgr(Of T).SerializeAsXmlToString
            Dim serialiser As XmlSerializer = New XmlSerializer(GetType(T))

            Using writer As StringWriter = New StringWriter
                ' StringWriter reports UTF-16, so the XML declaration says utf-16. The result can
                ' be read back with DeserializeFromString.
                serialiser.Serialize(writer, toSerialize)

                Return writer.ToString()
            End Using
        End Function
    End Class
End Namespace

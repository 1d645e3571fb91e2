' Saves objects of type T to files as SOAP, binary or JSON, reads them back, and converts them to
' and from XML strings. Each file method checks its arguments before touching the disk. It opens
' its own stream and closes it before returning, so calls share no state. A file must be read back
' by the method for the format it was written in. The two string methods form a separate pair.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization.Json
Imports System.Runtime.Serialization.Formatters

Namespace Tools.Serialize
    Public Class SerializerMgr(Of T)
        Implements ISerializerMgr(Of T)

        ''' <summary>
        ''' SoapFormatter writes XML in SOAP form, which is laid out differently from the
        ''' XmlSerializer text of the string methods.
        ''' </summary>
        Public Sub SerializeAsXml(obj As T, outPath As String) Implements ISerializerMgr(Of T).SerializeAsXml

            ' These checks run before File.Create, so bad arguments never create or truncate the
            ' target file.
            If obj Is Nothing Then
                Throw New ArgumentNullException("obj")
            End If

            If String.IsNullOrEmpty(outPath) Then
                Throw New ArgumentNullException("outPath")
            End If

            Dim formatter As New SoapFormatter()

            Using fs As FileStream = File.Create(outPath)
                formatter.Serialize(fs, obj)
            End Using

        End Sub

        Public Function DeserializeFromXml(outPath As String) As T Implements ISerializerMgr(Of T).DeserializeFromXml

            If String.IsNullOrEmpty(outPath) Then
                Throw New ArgumentNullException("outPath")
            End If

            ' The assigned binder decides which runtime type each type name stored in the file
            ' resolves to.
            Dim formatter As New SoapFormatter() With {.Binder = New myPDMStandard2013.Talsaro.ePDMCore.Library.Version1ToVersion2DeserializationBinder()}

            Using fs As FileStream = File.OpenRead(outPath)
                ' Deserialize returns Object, and the implicit conversion to T throws
                ' InvalidCastException if the file holds a different type.
                Return formatter.Deserialize(fs)
            End Using

        End Function

        Public Sub SerializeAsBinary(obj As T, outPath As String) Implements ISerializerMgr(Of T).SerializeAsBinary

            If obj Is Nothing Then
                Throw New ArgumentNullException("obj")
            End If

            If String.IsNullOrEmpty(outPath) Then
                Throw New ArgumentNullException("outPath")
            End If

            Dim formatter As New BinaryFormatter()
            Dim fs As FileStream = File.Create(outPath)
            ' The Finally block closes the stream even when Serialize throws, and the exception
            ' still reaches the caller.
            Try
                formatter.Serialize(fs, obj)
            Catch ex As Exception
                Throw
            Finally
                fs.Close()
            End Try

        End Sub

        Public Function DeserializeFromBinary(outPath As String) As T Implements ISerializerMgr(Of T).DeserializeFromBinary

            If String.IsNullOrEmpty(outPath) Then
                Throw New ArgumentNullException("outPath")
            End If

            ' It uses the same binder as the SOAP reader, so types resolve the same way in both
            ' formats.
            Dim formatter As New BinaryFormatter() With {.Binder = New myPDMStandard2013.Talsaro.ePDMCore.Library.Version1ToVersion2DeserializationBinder()}
            Dim fs As FileStream = File.OpenRead(outPath)
            Try
                Return formatter.Deserialize(fs)
            Catch ex As Exception
                Throw
            Finally
                fs.Close()
            End Try

        End Function

        Public Sub SerializeAsJson(obj As T, outPath As String) Implements ISerializerMgr(Of T).SerializeAsJson

            If obj Is Nothing Then
                Throw New ArgumentNullException("obj")
            End If

            If String.IsNullOrEmpty(outPath) Then
                Throw New ArgumentNullException("outPath")
            End If

            ' T must be a type the data contract serializer accepts, or WriteObject throws.
            Dim formatter As New DataContractJsonSerializer(GetType(T))
            Using fs As FileStream = File.Create(outPath)
                formatter.WriteObject(fs, obj)
            End Using

        End Sub

        Public Function DeserializeFromJson(outPath As String) As T Implements ISerializerMgr(Of T).DeserializeFromJson

            If String.IsNullOrEmpty(outPath) Then
                Throw New ArgumentNullException("outPath")
            End If

            Dim formatter As New DataContractJsonSerializer(GetType(T))
            Using fs As FileStream = File.OpenRead(outPath)
                Return formatter.ReadObject(fs)
            End Using

        End Function

        Public Function DeserializeFromString(toDeserialize As String) As T Implements ISerializerMgr(Of T).DeserializeFromString
            ' XmlSerializer round-trips only public fields and properties and needs a
            ' parameterless constructor on T. It reads the output of SerializeAsXmlToString, not
            ' SOAP files.
            Dim serializer = New XmlSerializer(GetType(T))
            Dim reader = New StringReader(toDeserialize)
            Return CType(serializer.Deserialize(reader), T)
        End Function

        Public Function SerializeAsXmlToString(toSerialize As T) As String Implements ISerializerMgr(Of T).SerializeAsXmlToString
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(T))
            ' The StringWriter reports UTF-16, so the returned XML declares that encoding.
            Using writer = New StringWriter()
                serializer.Serialize(writer, toSerialize)
                Return writer.ToString()
            End Using
        End Function


    End Class
End Namespace

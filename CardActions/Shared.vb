Imports System.IO
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports myPDMStandard2013.myPDMtools

Namespace CardActions
    ''' <summary>What the card actions share while a button runs, and how their settings are stored.</summary>
    Public NotInheritable Class [Shared]
        ''' <summary>The add-in's options of the button being run (set by CardActionsModel).</summary>
        Public Shared _rtOptions As myPDMtools_SaveLoadOptions(Of TaskConfigData)

        ''' <summary>An object as text: its binary serialization in Base64.</summary>
        Public Shared Function SerializeObject(value As Object) As String
            Dim formatter As New BinaryFormatter With {.AssemblyFormat = FormatterAssemblyStyle.Simple}
            Using s As New MemoryStream()
                formatter.Serialize(s, value)
                Return Convert.ToBase64String(s.ToArray())
            End Using
        End Function

        ''' <summary>The object that SerializeObject wrote; Nothing for an empty text.</summary>
        Public Shared Function DeserializeObject(text As String) As Object
            If String.IsNullOrWhiteSpace(text) Then Return Nothing
            Dim formatter As New BinaryFormatter With {.AssemblyFormat = FormatterAssemblyStyle.Simple, .Binder = New myPDMStandard2013.Talsaro.ePDMCore.Library.Version1ToVersion2DeserializationBinder}
            Using s As New MemoryStream(Convert.FromBase64String(text))
                Return formatter.Deserialize(s)
            End Using
        End Function
    End Class
End Namespace

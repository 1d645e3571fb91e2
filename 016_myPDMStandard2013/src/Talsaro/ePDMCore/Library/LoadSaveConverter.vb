Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography

Namespace Talsaro.ePDMCore.Library
    ''' <summary>
    ''' Classe permettant de convertir des objet de n'importe quel type en chaine de caractère
    ''' via la sérialisation binaire encodée en Base64
    ''' </summary>
    ''' <typeparam name="T">Type de donnée à traiter</typeparam>
    Public Class LoadSaveConverter(Of T As {Class, New})

#Region "Membres"

        Protected _cdConfiguration As T
        Protected _bIsLoaded As Boolean = False

#End Region

#Region "Propriétés"

        ''' <summary>
        ''' Indique si la configuration a déjà été chargée (par @p LoadConfigurationFromConfiString ou autre).
        ''' </summary>
        ''' <value>Etat de chargement de la configuration.</value>
        ''' <returns><c>True</c> en cas de configuration chargée, <c>False</c> en cas de configuration non chargée.</returns>
        Public Property IsLoaded() As Boolean
            Get
                Return Me._bIsLoaded
            End Get
            Set(ByVal value As Boolean)
                Me._bIsLoaded = value
            End Set
        End Property

#End Region

#Region "Méthodes"

        ''' <summary>
        ''' Charger la configuration à partir d’une chaîne de caractère contenant la configuration.
        ''' </summary>
        ''' <param name="v_sCurrentConfig">La chaîne de caractère contenant la configuration.</param>
        ''' <returns>La function retourne <c>True</c> en cas de réussite et <c>False</c> en cas d’échec.</returns>
        Public Function LoadConfigurationFromConfigString(ByVal v_sCurrentConfig As String) As Boolean
            Dim bRet As Boolean
            Try
                Select Case v_sCurrentConfig
                    Case ""
                        Me._bIsLoaded = False
                        Return False
                    Case Else
                        Me._bIsLoaded = False
                        Dim formatter As New Binary.BinaryFormatter
                        formatter.AssemblyFormat = FormatterAssemblyStyle.Simple
                        formatter.Binder = (New Version1ToVersion2DeserializationBinder)

                        Dim buffer() As Byte = Convert.FromBase64String(v_sCurrentConfig)

                        If buffer.Length > 0 Then
                            Dim s As New MemoryStream(buffer)

                            Me._cdConfiguration = CType(formatter.Deserialize(s), T)
                            bRet = True
                        Else
                            bRet = False
                        End If
                End Select
            Catch ex As Exception
                bRet = False
            End Try
            Me._bIsLoaded = bRet
            Return bRet
        End Function

        ''' <summary>
        ''' Sauvegarder la configuration sous forme d’une chaîne de caractère.
        ''' </summary>
        ''' <param name="r_sCurrentConfig">La chaîne de caractère devant contenir la configuration.</param>
        ''' <returns>La function retourne <c>True</c> en cas de réussite et <c>False</c> en cas d’échec.</returns>
        Public Function SaveConfigurationToConfigString(ByRef r_sCurrentConfig As String) As Boolean
            Dim bRet As Boolean = False
            Try
                Dim sConfig As String = Nothing
                Dim formatter As New Binary.BinaryFormatter
                formatter.AssemblyFormat = FormatterAssemblyStyle.Simple
                Dim s As New MemoryStream()
                formatter.Serialize(s, Me._cdConfiguration)
                sConfig = Convert.ToBase64String(s.GetBuffer())

                If sConfig <> "" Then
                    r_sCurrentConfig = sConfig
                    bRet = True
                Else
                    r_sCurrentConfig = ""
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try
            Return bRet
        End Function

#End Region

    End Class


    ''' <summary>
    ''' Maps the names of settings stored by earlier versions to the current assemblies, and
    ''' refuses any type that stored settings can't hold.
    ''' </summary>
    Public NotInheritable Class Version1ToVersion2DeserializationBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' The plain framework values, collections and their comparers, memory streams and file infos
        ''' the settings classes' fields use.
        ''' </summary>
        Private Shared ReadOnly PlainTypes As Type() = {GetType(String), GetType(Decimal), GetType(Date), GetType(TimeSpan), GetType(Guid), GetType(Nullable(Of )),
            GetType(List(Of )), GetType(Dictionary(Of ,)), GetType(KeyValuePair(Of ,)), GetType(HashSet(Of )), GetType(Tuple(Of ,)), GetType(IO.MemoryStream), GetType(IO.FileInfo), GetType(Drawing.Color), GetType(Drawing.Font),
            Type.GetType("System.Collections.Generic.GenericEqualityComparer`1"), Type.GetType("System.Collections.Generic.ObjectEqualityComparer`1"), Type.GetType("System.Collections.Generic.EnumEqualityComparer`1"), Type.GetType("System.OrdinalComparer")}

        ''' <summary>
        ''' A type stored settings hold: a class of this library or of a part built on it, an enum,
        ''' a plain value, collection, memory stream or file info, or an array or generic of those.
        ''' </summary>
        Private Shared Function IsSettingsType(ByVal t As Type) As Boolean
            If t Is Nothing Then Return False
            If t.IsArray Then Return IsSettingsType(t.GetElementType)
            If t.IsGenericType Then
                If Not t.GetGenericArguments.All(AddressOf IsSettingsType) Then Return False
                t = t.GetGenericTypeDefinition
            End If
            Dim library = GetType(Version1ToVersion2DeserializationBinder).Assembly
            Return t.IsPrimitive OrElse t.IsEnum OrElse PlainTypes.Contains(t) OrElse t.Assembly Is library OrElse t.Assembly.GetReferencedAssemblies.Any(Function(a) a.Name = library.GetName.Name)
        End Function

        Public Overrides Function BindToType(ByVal assemblyName As [String], ByVal typeName As [String]) As Type
            Dim typeToDeserialize As Type = Nothing
            Dim firstTypeName = typeName
            Dim firstAssemblyName = assemblyName
            Try
                If typeName.Contains("DocPublication") Or typeName.Contains("TaskListDocPublication") Then
                    typeName = typeName.Replace("DocPublication, Version=2015.15.3.0, Culture=neutral, PublicKeyToken=d3975381818299f2", "DocPublication, Version=2019.19.2.0, Culture=neutral, PublicKeyToken=2284a76ad9bd98c0")


                    typeName = typeName.Replace("DocPublication, Version=2015.15.6.0, Culture=neutral, PublicKeyToken=dda52df9b16c5c2b", "DocPublication, Version=2019.19.2.0, Culture=neutral, PublicKeyToken=2284a76ad9bd98c0")


                    typeName = typeName.Replace("DocPublication, Version=2015.15.6.0", "DocPublication, Version=2019.19.2.0")


                End If


                If typeName.Contains("myPDMStandard") Then

                    typeName = typeName.Replace("2014", "")


                    typeName = typeName.Replace("myPDMStandard, Version=2015.15.3.0, Culture=neutral, PublicKeyToken=d3975381818299f2", "myPDMStandard, Version=2019.19.2.0, Culture=neutral, PublicKeyToken=2284a76ad9bd98c0")

                End If


                If assemblyName.Contains("2014") Then

                    assemblyName = assemblyName.Replace("2014", "")


                End If


                If typeName.Contains("RevisionTable") Then

                    assemblyName = "RevisionTable, Version=2019.19.2.0, Culture=neutral, PublicKeyToken=2284a76ad9bd98c0"

                End If


                If typeName.Contains("TaskProperties") Then

                    typeName = typeName.Replace("Version=2017.17.3.0", "Version=2019.19.2.0")

                End If


                If assemblyName.Contains("myPDMtools") Then
                    assemblyName = "myPDMtools, Version=2019.19.2.0, Culture=neutral, PublicKeyToken=2284a76ad9bd98c0"

                End If

                If assemblyName.Contains("myPDMStandard") Then
                    assemblyName = "myPDMStandard, Version=2019.19.2.0, Culture=neutral, PublicKeyToken=2284a76ad9bd98c0"

                End If


                If assemblyName.Contains("DocPublication") Then
                    assemblyName = "DocPublication, Version=2019.19.2.0, Culture=neutral, PublicKeyToken=2284a76ad9bd98c0"

                End If

                typeToDeserialize = Type.GetType(String.Format("{0}, {1}", typeName, assemblyName))


                If typeToDeserialize Is Nothing Then

                    typeToDeserialize = Type.GetType(String.Format("{0}, {1}", firstTypeName, assemblyName))
                End If

            Catch ex As Exception
            End Try

            ' Returning Nothing would let the formatter load any type itself: the type is loaded
            ' here by its name as stored and its assembly's simple name, as the formatter's simple
            ' style loads it, and refused unless stored settings can hold it.
            If typeToDeserialize Is Nothing Then typeToDeserialize = Type.GetType(String.Format("{0}, {1}", firstTypeName, New Reflection.AssemblyName(firstAssemblyName).Name))
            If Not IsSettingsType(typeToDeserialize) Then Throw New SerializationException("Type not allowed in stored settings: " & firstTypeName & ", " & firstAssemblyName)
            Return typeToDeserialize
        End Function
    End Class
End Namespace

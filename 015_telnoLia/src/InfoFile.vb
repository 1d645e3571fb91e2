''' <summary>
''' Holds the data describing one file or folder entry: its full path, status, extension, comment,
''' extractor text, document type, and folder and selection flags. The Serializable attribute lets
''' .NET serialization persist or copy instances, and every field is included in that. Each property
''' reads or writes its backing field directly, with no validation or side effects.
''' </summary>
<Serializable()>
Public Class InfoFile

    ''' <summary>
    ''' Holds the full path, exposed through the stFileName property.
    ''' </summary>
    Private stFilePathName As String
    Private enmFileStatus As eFileStatus
    Private stExtention As String
    Private stComment As String
    Private stExtractBy As String
    Private enmTypeDoc As eTypeDoc
    Private alList As ArrayList
    Private blisFolder As Boolean
    Private blisselected As Boolean

    ''' <summary>
    ''' After this constructor the strings are Nothing, TypeDoc is None, FileStatus is Ok and both
    ''' flags are False.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Property isFolder() As Boolean
        Get
            Return blisFolder
        End Get
        Set(ByVal value As Boolean)
            blisFolder = value
        End Set
    End Property

    Public Property isSelected() As Boolean
        Get
            Return blisselected
        End Get
        Set(ByVal value As Boolean)
            blisselected = value
        End Set
    End Property


    ''' <summary>
    ''' The value is stored and returned unchanged, so Extention is never derived from it and must
    ''' be set separately.
    ''' </summary>
    Public Property stFileName() As String
        Get
            Return stFilePathName
        End Get
        Set(ByVal value As String)
            stFilePathName = value
        End Set
    End Property

    Public Property FileStatus() As eFileStatus
        Get
            Return enmFileStatus
        End Get
        Set(ByVal value As eFileStatus)
            enmFileStatus = value
        End Set
    End Property

    Public Property Extention() As String
        Get
            Return stExtention
        End Get
        Set(ByVal value As String)
            stExtention = value
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return stComment
        End Get
        Set(ByVal value As String)
            stComment = value
        End Set
    End Property

    Public Property ExtractBy() As String
        Get
            Return stExtractBy
        End Get
        Set(ByVal value As String)
            stExtractBy = value
        End Set
    End Property

    Public Property TypeDoc() As eTypeDoc
        Get
            Return enmTypeDoc
        End Get
        Set(ByVal value As eTypeDoc)
            enmTypeDoc = value
        End Set
    End Property

    Public Enum eTypeDoc
        None
        EpdmDocument

    End Enum


    ''' <summary>
    ''' Ok is the zero member, so any entry whose status is never set reads as Ok.
    ''' </summary>
    Public Enum eFileStatus
        Ok
        No_Used
    End Enum

End Class

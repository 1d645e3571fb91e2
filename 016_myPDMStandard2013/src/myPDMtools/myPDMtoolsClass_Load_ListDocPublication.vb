' Applies the same converter pattern to TaskListDocPublication. That class holds a list of
' FileList records, each describing one file: its name, reference file path, vault file and parent
' folder IDs, version, user, and a timestamp taken when the record is created. FileList values are
' set only in its constructor and exposed through read-only properties.
Imports System.Runtime.Serialization.Formatters.Binary
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace myPDMtools
    Public Class ListDocPublication_SaveLoadOptions(Of T As {New,TaskListDocPublication})
        Inherits LoadSaveConverter(Of T)
        Public Sub New()
            _cdConfiguration = Activator.CreateInstance(Of T)
        End Sub

        ''' <summary>
        ''' The setter casts to T, so assigning a TaskListDocPublication that is not a T throws
        ''' InvalidCastException.
        ''' </summary>
        Public Property Configuration As TaskListDocPublication
            Get
                Return Me._cdConfiguration
            End Get

            Set(ByVal value As TaskListDocPublication)
                Me._cdConfiguration = CType(value, T)
            End Set
        End Property
    End Class

    <Serializable> Public Class TaskListDocPublication

        ''' <summary>
        ''' The list starts as Nothing, so a caller must create it before adding records.
        ''' </summary>
        Public DocPublication_ListFile As List(Of FileList) = Nothing

        ''' <summary>
        ''' FileList has no parameterless constructor and only read-only properties. It therefore
        ''' suits field-based formatters such as BinaryFormatter and not XmlSerializer.
        ''' </summary>
        <Serializable> Public Class FileList
            Private _riedmFileID As String
            Private _riedmParentFolderID As String
            Private _dtDate As String
            Private _stUserName As String
            Private _RefFileName As String
            Private _FileName As String
            Private _version As String

            ''' <summary>
            ''' The parameter order (name, file ID, folder ID, version, user, reference path)
            ''' differs from the field order. The integer version is stored as text through CStr, so
            ''' 3 becomes "3".
            ''' </summary>
            Sub New(ByVal _Name As String, ByVal v_riedmFileID As String, ByVal v_riedmParentFolderID As String, ByVal _Intversion As Integer, ByVal _stUser As String, ByVal _stRefFileName As String)
                _riedmFileID = v_riedmFileID
                _riedmParentFolderID = v_riedmParentFolderID
                _version = CStr(_Intversion)
                ' The local time is stored as text: day-month-year, then hours.minutes on a
                ' 24-hour clock. Because the day comes first, sorting DateToAdd as strings does
                ' not give chronological order.
                _dtDate = Date.Now.ToString("dd-MM-yyyy HH.mm")
                _RefFileName = _stRefFileName
                _FileName = _Name
                _stUserName = _stUser
            End Sub

            ReadOnly Property name() As String
                Get
                    Return _FileName
                End Get
            End Property

            ReadOnly Property PathNameRefFile() As String
                Get
                    Return _RefFileName
                End Get
            End Property

            ReadOnly Property EpdmFileID() As String
                Get
                    Return _riedmFileID
                End Get
            End Property

            ReadOnly Property ParentFolderID() As String
                Get
                    Return _riedmParentFolderID
                End Get
            End Property


            ReadOnly Property DateToAdd() As String
                Get
                    Return _dtDate
                End Get
            End Property

            ReadOnly Property UserToAdd() As String
                Get
                    Return _stUserName
                End Get
            End Property


            ReadOnly Property version() As String
                Get
                    Return _version
                End Get
            End Property
        End Class
    End Class


End Namespace

' Shared settings for the module plus a lazily built Standard instance. Language, LogPath, NumDay
' and CreateLogFile are read only when Standard is first created, so set them before the first
' read.
Imports Microsoft.VisualBasic
Imports SmartCounter
Imports System.Reflection
Public Class PDMMessageCommon

    Public Const RD_PASSWORD As String = "<RD_PASSWORD>"

    Public Shared Property VERSION As String = "2025"

    Public Shared Property PRODUCT_NAME As String = "PDMMessage"

    Public Shared Property NLS_NAME As String = ".nls_pdmmessage.xml"

    Public Shared Property Standard As Standard
        Get
            ' The first read builds the instance and loads the language XML named after this
            ' type's namespace. For a namespace "X", that file is "X.nls_pdmmessage.xml".
            If _Standard Is Nothing Then
                Dim assemblyName = GetType(PDMMessageCommon).Namespace
                _Standard = New Standard(RD_PASSWORD, Language, "")
                _Standard.mcmyCAD.LoadXml(assemblyName & NLS_NAME)
                If CreateLogFile Then
                    _Standard.oLogFile = _Standard.CreateLogFile(PRODUCT_NAME, LogPath, NumDay)
                End If

            End If
            Return _Standard
        End Get
        Set(value As Standard)
            ' Assigning a value replaces the instance and skips the XML and log setup.
            _Standard = value
        End Set
    End Property

    Public Shared Property Language As Integer = 0


    Public Shared Property LogPath As String = String.Empty

    Public Shared Property NumDay As Integer = 5

    Public Shared Property CreateLogFile As Boolean = False

    Private Shared _Standard As Standard


    Public Shared Sub Log(ex As Exception)
        ' Passes the VB Err object along with the exception.
        PDMMessageCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Sub
End Class

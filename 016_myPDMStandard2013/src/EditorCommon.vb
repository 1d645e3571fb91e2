''' <summary>
''' Holds shared settings and lazily builds the one Standard instance the forms use. Language,
''' LogPath, NumDay and CreateLogFile are read only when Standard is first built, so they must be
''' set before then.
''' </summary>
Public Class EditorCommon
    Public Const RD_PASSWORD As String = "<RD_PASSWORD>"
    Public Shared Property PRODUCT_NAME As String = "RdEditor"
    Public Shared Property NLS_NAME As String = ".nls_rdeditor.xml"
    Private Shared _Standard As Standard
    Public Shared Property Standard As Standard
        Get
            If _Standard Is Nothing Then
                _Standard = New Standard(RD_PASSWORD, Language, "")
                ' The translation resource name is this type's namespace followed by NLS_NAME.
                _Standard.mcmyCAD.LoadXml(GetType(EditorCommon).Namespace & NLS_NAME)
                If CreateLogFile Then _Standard.oLogFile = _Standard.CreateLogFile(PRODUCT_NAME, LogPath, NumDay)
            End If
            Return _Standard
        End Get
        Set(value As Standard)
            _Standard = value
        End Set
    End Property
    Public Shared Property Language As Integer = 0
    Public Shared Property LogPath As String = ""
    Public Shared Property NumDay As Integer = 5
    Public Shared Property CreateLogFile As Boolean = False

End Class

' Holds one bill-of-materials entry: a component's full path, its configuration name, a
' string-to-string information dictionary and a settable depth level. The constructor fixes the
' path, configuration and dictionary, which are then exposed read-only. The dictionary is kept as
' the same instance the caller passed in, so edits made through Informations also change the
' caller's dictionary.
Namespace Talsaro.ePDMCore.Library
    Public Class ePDMBomInfo
        Private _Info As Dictionary(Of String, String)
        Private _FullPath As String
        Private _Configuration As String
        Private _level As Integer

        ''' <summary>
        ''' Profondeur de l’élément dans la nomenclature
        ''' </summary>
        Public Property level() As Integer
            Get
                Return _level
            End Get
            Set(ByVal value As Integer)
                _level = value
            End Set
        End Property

        Public Sub New(ByVal v_FullPath As String, ByVal v_ConfigurationName As String, ByVal v_Info As Dictionary(Of String, String))
            _Info = v_Info
            _FullPath = v_FullPath
            _Configuration = v_ConfigurationName
        End Sub

        Public ReadOnly Property Informations() As Dictionary(Of String, String)
            Get
                Return _Info
            End Get
        End Property

        Public ReadOnly Property ComponentFullPath() As String
            Get
                Return _FullPath
            End Get
        End Property

        Public ReadOnly Property ConfigName() As String
            Get
                Return _Configuration
            End Get
        End Property

    End Class
End Namespace

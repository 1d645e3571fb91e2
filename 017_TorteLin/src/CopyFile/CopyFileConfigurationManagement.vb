' Wraps one CopyFileConfigData instance, created as type T on construction, behind the
' Configuration property. CopyFileservices fills it through the inherited
' LoadConfigurationFromConfigString and then reads its settings.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace CopyFile

<Serializable()>
Friend Class CopyFileConfigurationManagement(Of T As {New, CopyFileConfigData})
    Inherits LoadSaveConverter(Of T)

    Public Sub New()
        ' Starts with a default T, so Configuration holds an object even before any settings are
        ' loaded.
        _cdConfiguration = New T()
    End Sub

    ''' <summary>
    ''' Property configuration data.
    ''' </summary>
    ''' <value>configuration data</value>
    ''' <returns>the configuration data</returns>
    Public Property Configuration As CopyFileConfigData
        Get
            Return _cdConfiguration
        End Get
        Set(ByVal value As CopyFileConfigData)
            _cdConfiguration = value
        End Set
    End Property
End Class
End Namespace

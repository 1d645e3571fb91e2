' Wraps the inherited LoadSaveConverter, creating an empty T on construction and exposing it as
' Configuration, typed as the base TaskPropertiesConfigData.
Namespace TaskProperties
<Serializable()>
Class TaskPropertiesConfigurationManagement(Of T As {TaskPropertiesConfigData, New})
    Inherits myPDMStandard2013.Talsaro.ePDMCore.Library.LoadSaveConverter(Of T)

    Public Sub New()
        MyBase.New()

        ' Possible only through the New constraint on T; _cdConfiguration comes from the base
        ' class.
        _cdConfiguration = New T

    End Sub

    Public Property Configuration() As TaskPropertiesConfigData
        Get
            Return _cdConfiguration
        End Get
        Set(ByVal value As TaskPropertiesConfigData)
            _cdConfiguration = value
        End Set
    End Property
End Class
End Namespace

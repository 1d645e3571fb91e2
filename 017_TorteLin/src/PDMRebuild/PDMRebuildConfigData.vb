' Holds the settings of a rebuild task and wraps them in a generic manager that inherits its
' string load and save conversion from LoadSaveConverter. The manager creates a default T on
' construction, so Configuration is set before any load.
Namespace PDMRebuild
    <Serializable>
    Friend Class PDMRebuildConfigurationManagement(Of T As {New, PDMRebuildConfigData})
        Inherits myPDMStandard2013.Talsaro.ePDMCore.Library.LoadSaveConverter(Of T)

        Public Sub New()
            MyBase.New
            ' A new T carries the property defaults: extensions "sldasm;slddrw", ForceRebuild and
            ' ExtractDependencies True.
            _cdConfiguration = New T
        End Sub

        Public Property Configuration() As PDMRebuildConfigData
            Get
                Return _cdConfiguration
            End Get
            Set(ByVal value As PDMRebuildConfigData)
                _cdConfiguration = value
            End Set
        End Property

    End Class

    <Serializable>
    Friend Class PDMRebuildConfigData


        ''' <summary>
        ''' Values run from 0 to 2 in this order, which the rebuild combo index in ucPDMRebuild
        ''' relies on.
        ''' </summary>
        Public Enum enRebuild
            ForceRebuild
            EditRebuildAllConfiguration
            ForceRebuildAllConfiguration
        End Enum

        ''' <summary>
        ''' Extensions are separated by semicolons.
        ''' </summary>
        Public Property listExtension As String = "sldasm;slddrw"
        Public Property TypeRebuild As enRebuild = enRebuild.ForceRebuild
        Public Property ExtractDependencies As Boolean = True

    End Class
End Namespace

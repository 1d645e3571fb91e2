' Holds the saved settings of a start-task action, a task number and a task name, together with a
' generic manager. The manager's Configuration property reads and writes the settings object it
' creates in its constructor.
Namespace StartTask

    <Serializable()>
    Friend Class StartTaskConfigurationManagement(Of T As {New, StartTaskConfigData})
        Inherits myPDMStandard2013.Talsaro.ePDMCore.Library.LoadSaveConverter(Of T)

        Public Sub New()
            _cdConfiguration = Activator.CreateInstance(Of T)()
        End Sub

        Public Property Configuration As StartTaskConfigData
            Get
                Return _cdConfiguration
            End Get
            Set(ByVal value As StartTaskConfigData)
                ' Throws InvalidCastException if value is not a T.
                _cdConfiguration = CType(value, T)
            End Set
        End Property
    End Class

    <Serializable()>
    Friend Class StartTaskConfigData

        Public Sub New()
            Me.IdTask = 0
            Me.NameTask = ""
        End Sub

        Public Property IdTask As Integer
        Public Property NameTask As String


    End Class
End Namespace

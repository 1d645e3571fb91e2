' Holds the numeric ID and the display name of one chosen task as a serializable pair; ucStartTask
' compares IdTask with each vault task's ID to preselect the matching entry.
Namespace StartTask
<Serializable()>
Class StartTaskConfigData
    Private _nIdTask As Integer
    Private _stNameTask As String

    Public Property IdTask() As Integer
        Get
            Return _nIdTask
        End Get
        Set(ByVal value As Integer)
            _nIdTask = value
        End Set
    End Property

    Public Property NameTask() As String
        Get
            Return _stNameTask
        End Get
        Set(ByVal value As String)
            _stNameTask = value
        End Set
    End Property

End Class
End Namespace

Namespace DataRecovery
<Serializable>
Partial Public Class DataRecoveryConfigurationManagement(Of T As {DataRecoveryConfigData, New})
    Inherits myPDMStandard2013.Talsaro.ePDMCore.Library.LoadSaveConverter(Of T)


    Public Property Configuration As DataRecoveryConfigData
        Get
            Return _cdConfiguration
        End Get
        Set(value As DataRecoveryConfigData)
            _cdConfiguration = CType(CObj(value), T)
        End Set
    End Property


    Public Sub New()
        _cdConfiguration = Activator.CreateInstance(Of T)()
        ' Insert code required on object creation below this point.
    End Sub

End Class

<Serializable()>
Public Class DataRecoveryConfigData
    <Serializable>
    Public Class clMenu
        Property blChecked As Boolean
        Property sNameMenu As String
        Property sDescription As String
        Property Type As enType
        Property sUser As String
        Property sPassWord As String
        Property TimeProcess As enTimeProcess
        Property Time As String
        Property sID As String
        Property lstGroupsID As List(Of Integer) = New List(Of Integer)
    End Class

    <Serializable>
    Public Enum enType
        Normal
        Defined
        Time
        ' The type 017's DataRecovery menus add first: the menu form's first entry.
        PasswordRecovery = Normal
    End Enum
    <Serializable>
    Public Enum enTimeProcess
        UntilHour
        WhileTime
        ' The names 002 uses: a clock time, a duration, a clock time each day.
        Diurne = UntilHour
        Nocturne = WhileTime
        Everyday = UntilHour
        ' The default of 017's DataRecovery menus: run at once.
        ProcessNow
    End Enum
    Public lstClMenu As New List(Of clMenu)
    Public Sub New()
        ' Insert code required on object creation below this point.
    End Sub
End Class

End Namespace

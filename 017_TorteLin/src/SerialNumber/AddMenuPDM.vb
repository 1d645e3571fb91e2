' Holds the values for one PDM menu command and registers it with a command manager. The
' constructor copies all five values, and CreateMenuPDM passes them to AddCmd, adding -1 and 0 as
' its last two arguments.
Namespace SerialNumber

Class AddMenuPDM
    Public Property lCmdID As Integer
    Public Property Name As String
    Public Property flag As EPDM.Interop.epdm.EdmMenuFlags
    Public Property StatusBarHelp As String
    Public Property bsToolbarToolTip As String

    Sub New(ByVal _ID As Integer, ByVal _Name As String, ByVal _Flag As EPDM.Interop.epdm.EdmMenuFlags, ByVal _StatusBarHelp As String, ByVal _bsToolbarToolTip As String)
        lCmdID = _ID
        Name = _Name
        flag = _Flag
        StatusBarHelp = _StatusBarHelp
        bsToolbarToolTip = _bsToolbarToolTip
    End Sub


    ''' <summary>
    ''' Returns True once AddCmd completes. Any exception is caught, so callers only see False and
    ''' never the cause.
    ''' </summary>
    Function CreateMenuPDM(ByRef poCmdMgr As EPDM.Interop.epdm.IEdmCmdMgr5) As Boolean
        Try
            poCmdMgr.AddCmd(lCmdID, Name, flag, StatusBarHelp, bsToolbarToolTip, -1, 0)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class

End Namespace

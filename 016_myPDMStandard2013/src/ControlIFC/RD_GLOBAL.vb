' Holds shared constants and one Standard instance that the other classes use for the language,
' the folder lookup and saving form state.
Namespace ControlIFC
Public Class RD_GLOBAL
	Public Const RD_PASSWORD As String = "Rd2020"
	Public Const VERSION As String = "2021"
	Public Const PRODUCT_NAME As String = "RdTreeListIFC"
    Public Const NLS_RESSOURCE As String = "solteMex2020.RD.Controls.RdRenameFiles.NLS_RdTreeListIFC.xml"

    Private Shared _rdStandard As Standard
    Public Shared ReadOnly Property rdStandard() As Standard
        Get
            ' The instance is created on first access and reused afterwards.
            If _rdStandard Is Nothing Then
                _rdStandard = New Standard("FARO2014", 0, "")
            End If
            Return _rdStandard
        End Get
    End Property

End Class
End Namespace

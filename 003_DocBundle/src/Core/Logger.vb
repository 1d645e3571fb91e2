' Abstract error reporter that sorts an exception by its type. Library-specific errors are passed
' to the derived Alert. COM errors are turned into vault message text and either shown directly or
' handed to ShowOrLogMsg. Anything else is written to the standard error log. The shared vault and
' standard helper are static and must be set before Log runs, since Log dereferences them.
Imports EPDM.Interop
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace Core
Public MustInherit Class Logger

#Region " Variables "

    ''' <summary>
    ''' Shared by all instances; when True, a COM error with no owner form goes through ShowOrLogMsg
    ''' instead of a direct message box.
    ''' </summary>
    Protected Shared _IsTaskMode As Boolean
    Protected Shared _Standard As myPDMStandard2013.Standard
    Protected Shared _EdmVault As IEdmVault11

#End Region

#Region " Constructors "

    Protected Sub New()
    End Sub

#End Region

#Region " Public Methods "

    Public Sub Log(owner As Form, ex As Exception)
        If TypeOf ex Is DocBundleException Then
            Dim exCast As DocBundleException = DirectCast(ex, DocBundleException)
            Alert(owner, exCast.Code, exCast.Args)
            Return
        End If

        If TypeOf ex Is Runtime.InteropServices.COMException Then
            If owner Is Nothing AndAlso Not _IsTaskMode Then
                MessageBox.Show(_EdmVault.GetErrorMessage(ex.HResult), "DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Shown on the owner's UI thread, so Log can be called from worker threads; in task mode, logged.
                ShowOrLogMsg(owner, _EdmVault.GetErrorMessage(ex.HResult), {"DocBundle", MessageBoxButtons.OK, MessageBoxIcon.Error})
            End If
            Return
        End If

        ' Fallback for every other exception type, passing the VB Err object along with the
        ' exception.
        _Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
    End Sub

#End Region

    Public MustOverride Sub Alert(owner As Form, code As DocBundleErrorCode, Optional args As Object = Nothing)
    Public MustOverride Sub ShowOrLogMsg(owner As Form, message As String, Optional args As Object = Nothing, Optional showLogFile As Boolean = False)

End Class
End Namespace

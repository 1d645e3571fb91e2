Imports EPDM.Interop.epdm
Public Class swffEnLarge

    Private EdmVault As IEdmVault5
    Private myPDMStandard As Standard
    Private Value As String
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Keeps the vault, the Standard instance and the initial value so the Load handler can use
    ''' them once the form is shown.
    ''' </summary>
    Public Sub New(ByVal _EdmVault As IEdmVault5, ByVal _myPDMStandard As Standard, ByVal _Value As String)

        InitializeComponent()
        EdmVault = _EdmVault
        Me.myPDMStandard = _myPDMStandard
        Value = _Value
    End Sub
    Private Sub swffEnLarge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The user control is filled from the vault, using the Standard's language setting,
            ' before SetValue gets the stored value.
            UcConcatFileNameEnLarge.loadData(EdmVault, myPDMStandard.iLanguage)
            UcConcatFileNameEnLarge.SetValue(Value)
            ' Disables the fourth context-menu entry by index; any exception here is caught and
            ' logged.
            UcConcatFileNameEnLarge.UcConcatValue.swfpDefineName.ContextMenuStrip.Items(3).Enabled = False
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swffEnLarge_load")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it and returns OK from ShowDialog.
    ''' </summary>
    Private Sub swfbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub swfbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class

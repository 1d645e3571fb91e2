' Dialog whose OK and Cancel buttons close it with the matching DialogResult; on load it sets five
' display flags of ucfVarInfo to True.
Imports myPDMStandard2013
Imports VB = Microsoft.VisualBasic
Imports EPDM.Interop.epdm
Public Class ufAddVarAndname
    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        ' A caller using ShowDialog reads this value after Close to tell which button ended the
        ' dialog.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs) Handles Button_Cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ufAddVar_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Set in Load, before the form first appears.
        ucfVarInfo.mcShowFirstSonVar = True
        ucfVarInfo.mcShowFixValue = True
        ucfVarInfo.mcShowPDMVar = True
        ucfVarInfo.mcShowPDMVarFolder = True
        ucfVarInfo.mcShowSysVar = True
    End Sub

    Private Sub ufAddVar_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

End Class

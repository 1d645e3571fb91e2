' Dialog for choosing a variable value. The value is either typed into the variable-info control
' while the custom-value checkbox is ticked, or copied from the source combo box and wrapped in
' pipes. Value reads the control's text back out.
Imports myPDMStandard2013
Public Class swffAddVar
    ''' <summary>
    ''' Text without a pipe, such as "abc", comes back as "|String#abc|". Text that already contains
    ''' a pipe is returned unchanged.
    ''' </summary>
    Public Property Value As String
        Get
            If ucfVarInfo.TextValue.Contains("|") Then
                Return ucfVarInfo.TextValue
            Else
                Return "|String#" & ucfVarInfo.TextValue & "|"
            End If
        End Get
        Set(sValue As String)
            ucfVarInfo.TextValue = sValue
        End Set
    End Property

#Region "FORM"
    Private Sub swffAddVar_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles swfbOk.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

    Private Sub swffAddVar_Load(sender As Object, e As EventArgs) Handles Me.Load
        ucfVarInfo.ShowConfiguration = True
        ucfVarInfo.mcShowFirstSonVar = True
        ucfVarInfo.mcShowFixValue = True
        ucfVarInfo.mcShowPDMVar = True
        ucfVarInfo.mcShowPDMVarFolder = True
        ucfVarInfo.mcShowSysVar = True
    End Sub

    Private Sub swffAddVar_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin

    End Sub

    Private Sub swfcbCustomVal_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbCustomVal.CheckedChanged
        ucfVarInfo.Enabled = swfcbCustomVal.Checked
    End Sub

    ''' <summary>
    ''' Fires on both selection and typing, but only while the custom value is off. A source of "X"
    ''' becomes "|X|", and an empty source clears the control.
    ''' </summary>
    Private Sub cbSource_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSource.SelectedIndexChanged, cbSource.TextChanged
        If Not swfcbCustomVal.Checked Then
            If cbSource.Text <> "" Then
                ucfVarInfo.TextValue = "|" & cbSource.Text & "|"
            Else
                ucfVarInfo.TextValue = ""
            End If
        End If
    End Sub

    Private Sub swffAddVar_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Sets the control's enabled state to match the checkbox once the form is first shown.
        ' Passing Nothing works because the handler never reads its arguments.
        swfcbCustomVal_CheckedChanged(Nothing, Nothing)
    End Sub
End Class

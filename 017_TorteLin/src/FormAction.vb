' Edits the optional condition attached to a task action. loadData sets up two value-building
' controls, fills the comparison list with four translated entries and copies any stored condition
' into the controls. SaveData writes the checkbox, both texts and the selected comparison back
' into the action from those same controls. The condition checkbox enables or disables the
' condition panel, both at load and whenever it is toggled.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Friend Class FormAction

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' An empty name falls back to the title control's text before the dialog closes with OK.
        If swftbName.Text = "" Then swftbName.Text = UserControlTitle1.mcTitle
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FormAction_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The Remove button is disabled each time the form is shown.
        Me.UcTaskProperties1.swfbRemove.Enabled = False
    End Sub

    Private Sub FormAction_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

#Region "Condition"

    Public Sub loadData(Standard As myPDMStandard2013.Standard, vault As EdmVault5, oTaskAction As taskActions.TaskActionsConfigData.clAction)
        UcConcatFileNameEqual.loadData(vault, Standard.iLanguage)
        UcConcatFileNameEqual.mcShowFirstSonVar = True
        UcConcatFileNameEqual.mcShowFixValue = True
        UcConcatFileNameEqual.mcShowListCounter = False
        UcConcatFileNameEqual.mcShowPDMVar = True
        UcConcatFileNameEqual.mcShowPDMVarFolder = True
        UcConcatFileNameEqual.mcShowSysVar = True

        UcConcatFileNameIf.loadData(vault, Standard.iLanguage)
        UcConcatFileNameIf.mcShowFirstSonVar = True
        UcConcatFileNameIf.mcShowFixValue = True
        UcConcatFileNameIf.mcShowListCounter = False
        UcConcatFileNameIf.mcShowPDMVar = True
        UcConcatFileNameIf.mcShowPDMVarFolder = True
        UcConcatFileNameIf.mcShowSysVar = True

        ' The four entries are added in a fixed order because their list index is cast to and from
        ' enConditionToApply, so the order must match that enum's values.
        swfcbEqual.Items.Add(Standard.mcmyCAD.Traduction("TaskProperties.msg034", "", "", "", "", ""))
        swfcbEqual.Items.Add(Standard.mcmyCAD.Traduction("TaskProperties.msg035", "", "", "", "", ""))
        swfcbEqual.Items.Add(Standard.mcmyCAD.Traduction("TaskProperties.msg040", "", "", "", "", ""))
        swfcbEqual.Items.Add(Standard.mcmyCAD.Traduction("TaskProperties.msg040-1", "", "", "", "", ""))

        If oTaskAction IsNot Nothing Then
            swfcbConditionCheck.Checked = oTaskAction.ConditionToapply
            UcConcatFileNameIf.SetValue(oTaskAction.ConditionIf)
            UcConcatFileNameEqual.SetValue(oTaskAction.conditionValue)
            ' A stored value outside 0 to 3 makes this assignment throw.
            swfcbEqual.SelectedIndex = CInt(oTaskAction.conditionType)
        End If

        ' With no stored action the index is still -1, so the first entry becomes the default.
        If swfcbEqual.SelectedIndex = -1 AndAlso swfcbEqual.Items.Count > 0 Then
            swfcbEqual.SelectedIndex = 0
        End If

        ' This is set directly because CheckedChanged does not fire when Checked keeps its current
        ' value.
        Me.TableLayoutPanel3.Enabled = swfcbConditionCheck.Checked
        swfcbConditionCheck.Enabled = True
    End Sub

    Public Sub SaveData(oTaskAction As taskActions.TaskActionsConfigData.clAction)
        oTaskAction.ConditionToapply = swfcbConditionCheck.Checked
        oTaskAction.ConditionIf = UcConcatFileNameIf.TextValueWithIDCounter
        oTaskAction.conditionValue = UcConcatFileNameEqual.TextValueWithIDCounter
        oTaskAction.conditionType = CType(swfcbEqual.SelectedIndex, taskActions.TaskActionsConfigData.enConditionToApply)
    End Sub

#End Region

    Private Sub swfcbConditionCheck_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbConditionCheck.CheckedChanged
        Me.TableLayoutPanel3.Enabled = swfcbConditionCheck.Checked
    End Sub
End Class

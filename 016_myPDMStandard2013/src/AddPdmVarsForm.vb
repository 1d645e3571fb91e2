''' <summary>
''' Builds a text value from PDM, folder, first-son, system and fixed-value fields in the
''' concatenation control, and hands it back through the clipboard. On Load the form is translated,
''' its saved layout is restored, the control's field sources are switched on and its data is loaded
''' from Vault, so Vault must be set before the form loads. Shown runs after Load, so OpenAdd can
''' add a field to an already loaded control. Apply copies the text, raises Apply and closes.
''' Closing saves the layout under the keys Load reads.
''' </summary>
Public Class AddPdmVarsForm
    Property Vault As EPDM.Interop.epdm.IEdmVault5
    Property OpenAdd As Boolean
    Public Event Apply As EventHandler


    Private Sub AddPdmVarsForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Uses the same key arguments as GetFormState3 in Load, so the size and position saved
            ' here are the ones restored next time.
            EditorCommon.Standard.mcControl.SaveFormState2(Me, False, "", "2025", EditorCommon.PRODUCT_NAME, "")
        Catch ex As Exception
            EditorCommon.Standard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub AddPdmVars_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            EditorCommon.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            EditorCommon.Standard.mcControl.GetFormState3(Me, False, "", "2025", EditorCommon.PRODUCT_NAME, "", True)

            UcConcatFileName1.mcShowFirstSonVar = True
            UcConcatFileName1.mcShowFixValue = True
            UcConcatFileName1.mcShowListCounter = False
            UcConcatFileName1.mcShowPDMVar = True
            UcConcatFileName1.mcShowPDMVarFolder = True
            UcConcatFileName1.mcShowSysVar = True

            ' Called after the visibility flags are set, so the data loads with those field
            ' sources enabled.
            UcConcatFileName1.loadData(Vault, EditorCommon.Language)
        Catch ex As Exception
            EditorCommon.Standard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            EditorCommon.Standard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swfbApply_Click(sender As Object, e As EventArgs) Handles swfbApply.Click
        Try
            ' The text is copied before Apply is raised, so handlers can read the result from the
            ' clipboard.
            Clipboard.SetText(UcConcatFileName1.TextValue)
            RaiseEvent Apply(Me, EventArgs.Empty)
            Me.Close()
        Catch ex As Exception
            EditorCommon.Standard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub AddPdmVarsForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If OpenAdd Then
            UcConcatFileName1.AddField()
        End If
    End Sub
End Class

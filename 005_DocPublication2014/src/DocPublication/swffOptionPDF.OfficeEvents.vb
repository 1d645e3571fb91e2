Imports EPDM.Interop.epdm
Imports System.Xml.Serialization
Imports myPDMStandard2013

Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Imports DocPublication_2014.DocPublication.swffOptionPDF

Namespace DocPublication
Partial Public Class swffOptionPDF
    Inherits System.Windows.Forms.Form

#Region "Members"


#End Region

    Private Sub swfcbExportTIF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbExportTIF.SelectedIndexChanged
        If DocBundleTask = True AndAlso swfcbExportTIF.SelectedIndex = 1 Then
            System.Windows.Forms.MessageBox.Show(myCADStandard.mcmyCAD.Traduction2("DocPublication.msg125", "", "", "", "", "", ""), "DocPublication", MessageBoxButtons.OK, MessageBoxIcon.Information)
            swfcbExportTIF.SelectedIndex = 2
        End If
        Select Case swfcbExportTIF.SelectedIndex
            Case 3, 4
                swflNameSheetTIF.Visible = True
                swftxtNameSheetTIF.Visible = True
                swflJoker3.Visible = True
            Case Else
                swflNameSheetTIF.Visible = False
                swftxtNameSheetTIF.Visible = False
                swflJoker3.Visible = False
        End Select
    End Sub

    Private Sub swgfbExport02_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles swgfbExport02.Paint

    End Sub

    Private Sub swfAddTamponLayout_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfAddTamponLayout.CheckedChanged
        swfbTamponParam.Enabled = swfAddTamponLayout.Checked
    End Sub

    Private Sub swftxtDraftPPP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftxtDraftPPP.TextChanged
        If CInt(Val(swftxtDraftPPP.Text)) = 0 Then
            swftxtDraftPPP.Text = 150
        ElseIf CInt(Val(swftxtDraftPPP.Text)) > 600 Then
            swftxtDraftPPP.Text = 600
        End If
    End Sub

    Private Sub swfcbDraftUseStyle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbDraftUseStyle.CheckedChanged
        swfcbLayerStyleName.Enabled = swfcbDraftUseStyle.Checked
    End Sub

    Private Sub swfcbDraftPPP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbDraftPPP.CheckedChanged
        swftxtDraftPPP.Enabled = swfcbDraftPPP.Checked
    End Sub


    Private Sub swfcbOrientation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbOrientation.SelectedIndexChanged

    End Sub

    Private Sub swfcbIdSheetConfig_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbIdSheetConfig.SelectedIndexChanged
        If swfcbIdSheetConfig.SelectedIndex = 2 Then
            swftxtSeparateurSheet.Enabled = False
        Else
            swftxtSeparateurSheet.Enabled = True
        End If
    End Sub

    Private Sub swftvSettings_CausesValidationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftvSettings.CausesValidationChanged

    End Sub

    Private Sub swftvOffice_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles swftvOffice.AfterSelect

    End Sub

    Private Sub swftvOffice_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles swftvOffice.NodeMouseClick
        Dim objCurrentNode As System.Windows.Forms.TreeNode
        objCurrentNode = e.Node
        swftbOffice.SelectTab(CInt(objCurrentNode.Tag))
    End Sub


    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swflSousEchant.Click, swflSousEchantIf.Click

    End Sub

    Private Sub UserPanel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles upPublisherOptions.Paint

    End Sub

    Private Sub swfcbWordBookmarks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbWordBookmarks.CheckedChanged
        upWaterMarks.Enabled = swfcbWordBookmarks.Checked
    End Sub

    Private Sub swfcbStartMacro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbStartMacro.CheckedChanged
        swftxtMacroName.Enabled = swfcbStartMacro.Checked
    End Sub

    Private Sub swfcbWordUseISO19005_1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles swfcbWordUseISO19005_1.CheckedChanged
        If (swfcbWordUseISO19005_1.Checked) Then
            swfcbWordBitmapMissingFonts.Checked = True
            swfcbWordBitmapMissingFonts.Enabled = False
            swfcbWordIncludeDocProperties.Enabled = False
            swfcbWordIncludeDocProperties.Checked = True
        Else
            swfcbWordBitmapMissingFonts.Enabled = True
            swfcbWordIncludeDocProperties.Enabled = True
        End If
    End Sub

    Private Sub swfcbPUBUseISO19005_1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles swfcbPUBUseISO19005_1.CheckedChanged
        If (swfcbPUBUseISO19005_1.Checked) Then
            swfcbPUBBitmapMissingFonts.Checked = True
            swfcbPUBBitmapMissingFonts.Enabled = False
            swfcbPubIncludeDocProperties.Enabled = False
            swfcbPubIncludeDocProperties.Checked = True
        Else
            swfcbPUBBitmapMissingFonts.Enabled = True
            swfcbPubIncludeDocProperties.Enabled = True
        End If
    End Sub

    Private Sub swfcbVisioUseISO19005_1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles swfcbVisioUseISO19005_1.CheckedChanged
        If (swfcbVisioUseISO19005_1.Checked) Then
            swfcbVisioIncludeDocProperties.Enabled = False
            swfcbVisioIncludeDocProperties.Checked = True
        Else
            swfcbVisioIncludeDocProperties.Enabled = True
        End If
    End Sub

    Private Sub swfcbUseISO19005_1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles swfcbUseISO19005_1.CheckedChanged
        If (swfcbUseISO19005_1.Checked) Then
            swfcbBitmapMissingFonts.Checked = True
            swfcbBitmapMissingFonts.Enabled = False
            swfcbIncludeDocProperties.Enabled = False
            swfcbIncludeDocProperties.Checked = True
        Else
            swfcbBitmapMissingFonts.Enabled = True
            swfcbIncludeDocProperties.Enabled = True
        End If
    End Sub

    Private Sub lbCenter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbRight.CheckedChanged, lbLeft.CheckedChanged, lbCenter.CheckedChanged
        swfnudInsertImageX.Enabled = Not lbCenter.Checked
        swfnudInsertImageY.Enabled = Not lbCenter.Checked
    End Sub

    Private Sub swfcbExportPDFExcel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbExportPDFExcel.SelectedIndexChanged
        If DocBundleTask = True AndAlso swfcbExportPDFExcel.SelectedIndex = 1 Then
            System.Windows.Forms.MessageBox.Show(myCADStandard.mcmyCAD.Traduction2("DocPublication.msg125", "", "", "", "", "", ""), "DocPublication", MessageBoxButtons.OK, MessageBoxIcon.Information)
            swfcbExportPDFExcel.SelectedIndex = 2
        End If
    End Sub

    Private Sub rbImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbImage.CheckedChanged, rbNote.CheckedChanged
        Select Case True
            Case rbNote.Checked
                swfbInsertImagePathName.Enabled = False
                Me.UcConcatFileNameNote.Enabled = True
                Me.Label10.Visible = False
                Me.swfpbInsertImagePreview.Visible = False
                Me.pSizePicture.Visible = False
                Me.SettingText.Enabled = True
            Case rbImage.Checked
                swfbInsertImagePathName.Enabled = True
                Me.UcConcatFileNameNote.Enabled = False
                Me.Label10.Visible = True
                Me.swfpbInsertImagePreview.Visible = True
                Me.pSizePicture.Visible = True
                Me.SettingText.Enabled = False
        End Select
    End Sub

    Private Sub SettingText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingText.Click
        FontDialog.ShowColor = False
        FontDialog.ShowEffects = True

        If Me.SettingText.Tag Is Nothing Then
            Me.FontDialog.Font = New System.Drawing.Font("Arial", 30, FontStyle.Bold)
        Else
            Me.FontDialog.Font = Me.SettingText.Tag
        End If

        If Me.FontDialog.ShowDialog() = DialogResult.OK Then
            Me.SettingText.Tag = Me.FontDialog.Font
            Me.FontDialog.Color = Me.FontDialog.Color
        End If
    End Sub


    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint

    End Sub


    Private Sub swfrbEdrwManuel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbEdrwManuel.CheckedChanged
        If swfrbEdrwManuel.Checked Then

            Me.swfrbEdwVariable.Checked = False

        End If
        Me.Panel7.Enabled = Me.swfrbEdrwManuel.Checked
    End Sub


    Private Sub swfrbEdwVariable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbEdwVariable.CheckedChanged
        If swfrbEdwVariable.Checked Then

            Me.swfrbEdrwManuel.Checked = False

        End If
        Me.Panel8.Enabled = Me.swfrbEdwVariable.Checked
    End Sub
    Private Sub swfOptionsedrwFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfOptionsedrwFormat.Click
        Dim oFrmMapping As New frmMappingSizes(myCADStandard, rtcmTaskConfigMng)

        If oFrmMapping.ShowDialog() = DialogResult.OK Then
            rtcmTaskConfigMng = oFrmMapping.getOptionsFormat
            LoadListMapping()
        End If
    End Sub

    Private Sub swfedrwtxtLarg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfedrwtxtLarg.TextChanged
        If Not IsNumeric(Me.swfedrwtxtLarg.Text) Then
            Me.swfedrwtxtLarg.Text = Val(Me.swfedrwtxtLarg.Text)
            Me.swfedrwtxtLarg.SelectionStart = Me.swfedrwtxtLarg.TextLength
        End If
        Me.SelectFormatbySize(True)
    End Sub

    Private Sub swfedrwtxtHaut_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfedrwtxtHaut.TextChanged
        If Not IsNumeric(Me.swfedrwtxtHaut.Text) Then
            Me.swfedrwtxtHaut.Text = Val(Me.swfedrwtxtHaut.Text)
            Me.swfedrwtxtHaut.SelectionStart = Me.swfedrwtxtHaut.TextLength
        End If
        Me.SelectFormatbySize(True)
    End Sub


    Private Sub swfbEdrwCorrespondanceVar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbEdrwCorrespondanceVar.CheckedChanged
        Me.TableLayoutPanel24.Enabled = Me.swfbEdrwCorrespondanceVar.Checked
    End Sub

    Private Sub swfbEdrwHeightWith_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbEdrwHeightWith.CheckedChanged
        Me.TableLayoutPanel23.Enabled = Me.swfbEdrwHeightWith.Checked
    End Sub


    Private Sub swfcbRebuild_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbRebuild.CheckedChanged

    End Sub
    Private Sub swfcbOpenFullScreen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbOpenFullScreen.CheckedChanged

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfpName.TextChanged

    End Sub

    Private Sub swfcbOpenDrawingDetailing_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbOpenDrawingDetailing.CheckedChanged
        Me.Panel9.Enabled = Me.swfcbOpenDrawingDetailing.Checked
    End Sub

    Public Enum enmTypeOption
        Office = 0
        SolidWorks = 2
        Drafsight = 3
        edrawings = 4
    End Enum

End Class

<Serializable>
Public Class DocPublicationTaskConfigurationManagement(Of T As {New, DocPublicationTaskConfigData})
    Inherits LoadSaveConverter(Of T)
    Sub New()

        _cdConfiguration = New T
    End Sub
    Public Property Configuration As DocPublicationTaskConfigData
        Get
            Return DirectCast(_cdConfiguration, DocPublicationTaskConfigData)
        End Get
        Set(ByVal value As DocPublicationTaskConfigData)
            _cdConfiguration = DirectCast(value, T)

        End Set
    End Property
End Class
End Namespace

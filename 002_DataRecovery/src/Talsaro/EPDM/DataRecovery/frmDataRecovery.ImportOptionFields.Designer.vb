Namespace Talsaro.EPDM.DataRecovery
Partial Class frmDataRecovery
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox14 As PictureBox
    Friend WithEvents swfcbCheckDrawing As CheckBox
    Friend WithEvents swfcbCheckPart As CheckBox
    Friend WithEvents PictureBox13 As PictureBox
    Friend WithEvents swfupRefManually As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbReference As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents swftbNewReference As TextBox
    Friend WithEvents swfbNewPath As Button
    Friend WithEvents Label338 As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents swfupFolders As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel15 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftxtColunmExportFolder As TextBox
    Friend WithEvents swflColumnFolder As Label
    Friend WithEvents swfrbTypeFolders As RadioButton
    Friend WithEvents swfrbTypeFiles As RadioButton
    Friend WithEvents swfupFile As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents swftxtColumnLevel As TextBox
    Friend WithEvents swflColumnLevel As Label
    Friend WithEvents swftbColumnPermission As TextBox
    Friend WithEvents swfcbApplyPermissions As CheckBox
    Friend WithEvents swftbCopieOnlyExt As TextBox
    Friend WithEvents swftbExclureExt As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents upFilterCopy As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents upOptionsCheckIn As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfLabelCheckIn1 As Label
    Friend WithEvents swfbUnConnect As Button
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents swfcbReplaceCopy As CheckBox
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents swfcbExtractAllAuto As CheckBox
    Friend WithEvents swflProcessingOrder As Label
    Friend WithEvents swfcbProcessingOrder As ComboBox
    Friend WithEvents swflFileIdentifier As Label
    Friend WithEvents swfcbFileIdentifier As ComboBox
    Friend WithEvents swfcbFileIdentifierExport As ComboBox
    Friend WithEvents swflFileIdentifierExport As Label
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents swfcbTypeConfig As ComboBox
    Friend WithEvents swflImportConfig As Label
    Friend WithEvents swfbSettingModel As Button
    Friend WithEvents swfcbTypeModif As ComboBox
    Friend WithEvents swflTypeModif As Label
    Friend WithEvents swfbSettingsCheckIn As Button
    Friend WithEvents UserPanel16 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel99 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel9 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftlpColoneConfig As TableLayoutPanel
    Friend WithEvents swfcbConfigurationName As TextBox
    Friend WithEvents swflColConfig As Label
    Friend WithEvents swfcbFolderProcess As ComboBox
    Friend WithEvents swflFolderOptions As Label
    Friend WithEvents swflpColonneFolderTemplate As TableLayoutPanel
    Friend WithEvents swftxtColunmTemplateFolder As TextBox
End Class
End Namespace

Imports System.Windows.Forms.Integration
Namespace Talsaro.EPDM.DataRecovery
Partial Class frmDataRecovery
    Inherits System.Windows.Forms.Form

    Friend WithEvents swflTemplateFolder As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents swfcbVar As System.Windows.Forms.ComboBox
    Friend WithEvents ElementHost1 As ElementHost
    Friend WithEvents swfcbEmptyCell As CheckBox
    Friend WithEvents upFolderToCopy As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbSelectFileTxt As Button
    Friend WithEvents swftbFilePathToCopy As TextBox
    Friend WithEvents swfrbCopyTxtFile As RadioButton
    Friend WithEvents swfrbCopyExplorer As RadioButton
    Friend WithEvents tvWindows As TreeView
    Friend WithEvents Button4 As Button
    Friend WithEvents swftxtFolderEPDM As TextBox
    Friend WithEvents swfcbNamesFiles As CheckBox
    Friend WithEvents swftbNamesFiles As TextBox
    Friend WithEvents swfcbDateCreation As CheckBox
    Friend WithEvents swfdtpCreationDateBegin As DateTimePicker
    Friend WithEvents swfdtpCreationDateEnd As DateTimePicker
    Friend WithEvents swfcbDateModify As CheckBox
    Friend WithEvents swfdtpModifyDateBegin As DateTimePicker
    Friend WithEvents swfdtpModifyDateEnd As DateTimePicker
    Friend WithEvents swfcbCopieRecurcive As CheckBox
    Friend WithEvents upFolderToImport As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents upFileToImport As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents swfpCopyFolder As Panel
    Friend WithEvents swflau As Label
    Friend WithEvents swflDu1 As Label
    Friend WithEvents swflDu As Label
    Friend WithEvents swflau1 As Label
    Friend WithEvents swfcbCopieOnlyExt As CheckBox
    Friend WithEvents swfcbExclureExt As CheckBox
    Friend WithEvents upFolderDestination As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents swfpDateModification As Panel
    Friend WithEvents swfpDateCreate As Panel
    Friend WithEvents swfbAddPath As Button
    Friend WithEvents swfcbCorrespondingName As CheckBox
    Friend WithEvents upName As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbSelectFileCS As Button
    Friend WithEvents swftxtFileCorresponding As TextBox
    Friend WithEvents swflCorresponding As Label
    Friend WithEvents swfcbDependenciesOverwride As CheckBox
    Friend WithEvents swfrbChangeReference As RadioButton
    Friend WithEvents swfrbSeachPDM As RadioButton
    Friend WithEvents upSearchPDM As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbShowAnalyse As CheckBox
    Friend WithEvents upOptionsDependencies As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflDependencies1 As Label
    Friend WithEvents swfbSave As Button
    Friend WithEvents swfpbBusy As PictureBox
    Friend WithEvents UcCheckinOptions1 As myPDMStandard2013.ucCheckinOptions
    Friend WithEvents FolderSelect As Label
    Friend WithEvents swfcbCreateFolderPDM As CheckBox
    Friend WithEvents swftbPathStart As TextBox
    Friend WithEvents lbCopyFile As Label
    Friend WithEvents swfCheckMultiAuto As CheckBox
    Friend WithEvents swfcbOnlyExtExtract As CheckBox
End Class
End Namespace

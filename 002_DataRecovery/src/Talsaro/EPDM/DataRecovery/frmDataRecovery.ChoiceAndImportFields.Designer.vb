Namespace Talsaro.EPDM.DataRecovery
Partial Class frmDataRecovery
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnDestExcelExtract As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Identifiant As Label
    Friend WithEvents lblVaultName As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents swflComment1 As Label
    Friend WithEvents btnPrevious As Button
    Friend WithEvents swfbCancel As Button
    Friend WithEvents btnNext As Button
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents swfrbExportAttribut As RadioButton
    Friend WithEvents swfrbImportAttribut As RadioButton
    Friend WithEvents SwfrbArchiveEPDM As RadioButton
    Friend WithEvents SwfrbCopyToEPDM As RadioButton
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel4 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfupLocation As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel6 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents swftxtSQLPassword As TextBox
    Friend WithEvents swftxtSQLUser As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents swfupExcel As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label33 As Label
    Friend WithEvents swfcbColumnsName As TextBox
    Friend WithEvents PanelSQL As Panel
    Friend WithEvents UserPanel5 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftxtColunmExport As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents swftxtColumnConfig As TextBox
    Friend WithEvents UserPanel7 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel8 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftxtProcessConfigName As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents swfrbAllConfig As RadioButton
    Friend WithEvents swfrbConfig As RadioButton
    Friend WithEvents Panel5 As Panel
    Friend WithEvents swfcbCreateFiles As CheckBox
    Friend WithEvents swfcbColumnRevName As TextBox
    Friend WithEvents swfcbUpdateRev As CheckBox
    Friend WithEvents swflDependencies As Label
    Friend WithEvents swfrbDependencies As RadioButton
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents UserPanel11 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents swflInfo As Label
    Friend WithEvents UserPanel13 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbRecursivity As CheckBox
    Friend WithEvents swftbPath As TextBox
    Friend WithEvents swfbPath As Button
    Friend WithEvents UserPanel12 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PictureBox16 As PictureBox
    Friend WithEvents swfcbCheckAssembly As CheckBox
End Class
End Namespace

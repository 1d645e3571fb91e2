Namespace DocPublication
Partial Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    Friend WithEvents swfcbVarHaut As System.Windows.Forms.ComboBox
    Friend WithEvents swfcbVarLarg As System.Windows.Forms.ComboBox
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents swpManuel As System.Windows.Forms.Panel
    Friend WithEvents swfrbVariable As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbManuel As System.Windows.Forms.RadioButton
    Friend WithEvents swfcbMonochome As System.Windows.Forms.CheckBox
    Friend WithEvents swftxtSeparateurSheet As System.Windows.Forms.TextBox
    Friend WithEvents swflSeparator As System.Windows.Forms.Label
    Friend WithEvents swftxSepatorExcel As System.Windows.Forms.TextBox
    Friend WithEvents swflSeparatorExcel As System.Windows.Forms.Label
    Friend WithEvents swftxSepatorDWG As System.Windows.Forms.TextBox
    Friend WithEvents swflSeparatorDWG As System.Windows.Forms.Label
    Friend WithEvents swfcbVarCorr As System.Windows.Forms.ComboBox
    Friend WithEvents swflNameFormat As System.Windows.Forms.Label
    Friend WithEvents swfbHeightWith As System.Windows.Forms.RadioButton
    Friend WithEvents swfbCorrespondanceVar As System.Windows.Forms.RadioButton
    Friend WithEvents swfOptionsSW As System.Windows.Forms.Button
    Friend WithEvents swfupAuto As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfrbAuto As System.Windows.Forms.RadioButton
    Friend WithEvents swfupManuel As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfupVar As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbMappingTable As System.Windows.Forms.Button
    Friend WithEvents swfcbFormatAuto As System.Windows.Forms.ComboBox
    Friend WithEvents swflFormatAuto As System.Windows.Forms.Label
    Friend WithEvents swflAutoInfo As System.Windows.Forms.Label
    Friend WithEvents swfcbByDefault As System.Windows.Forms.ComboBox
    Friend WithEvents swflDefault As System.Windows.Forms.Label
    Friend WithEvents swfupTempoExcel As System.Windows.Forms.NumericUpDown
    Friend WithEvents swflTempoExcel As System.Windows.Forms.Label
    Friend WithEvents swfcbTempExcel As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbUpdateLinks As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanelLayer As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfrbMapSW As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbMapePDM As System.Windows.Forms.RadioButton
    Friend WithEvents UserPanelLayerSW As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanelLayerPDM As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents LabelLayer1 As System.Windows.Forms.Label
    Friend WithEvents swfcbGenerateByLayer As System.Windows.Forms.CheckBox
    Friend WithEvents LabelLayer2 As System.Windows.Forms.Label
    Friend WithEvents swfdgvMappingVar As System.Windows.Forms.DataGridView
    Friend WithEvents swfcVariable As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents swfcLayer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LabelLayer4 As System.Windows.Forms.Label
    Friend WithEvents swfdgvMappingLayersName As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents swfdgvLayerSW As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LabelLayer3 As System.Windows.Forms.Label
    Friend WithEvents swfpLayer As System.Windows.Forms.Panel
    Friend WithEvents UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbTools As System.Windows.Forms.ComboBox
    Friend WithEvents swflToolsDWG As System.Windows.Forms.Label
End Class
End Namespace

Namespace myPDMtools
Partial Class frmTaskOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents swfbSelectPathPDF As Button
    Friend WithEvents swfpLevel As Panel
    Friend WithEvents swfrbDetail As RadioButton
    Friend WithEvents swfrbLevel As RadioButton
    Friend WithEvents swfcbAddColumn As CheckBox
    Friend WithEvents tpDynamicList As TabPage
    Friend WithEvents CuGroup1 As DynamicList_2014.cuGroup
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbSelectReport As Button
    Friend WithEvents swftbGlobReport As TextBox
    Friend WithEvents swftvOptions As TreeView
    Friend WithEvents tpPDMSearch As TabPage
    Friend WithEvents CuControlPDMSearch1 As PDMSearch_2014.cuControlPDMSearch
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents lbSQL_Server As Label
    Friend WithEvents lbSQL_PassWord As Label
    Friend WithEvents swftbUserSQL As TextBox
    Friend WithEvents swftbPassWord_sa As TextBox
    Private WithEvents swflLanguage As Label
    Private WithEvents ComboBoxLanguage As ComboBox
    Friend WithEvents tpPDMCheck As TabPage
    Friend WithEvents tpCopyLink As TabPage
    Friend WithEvents CuCopyLink1 As TorteLin.CopyLink.cuCopyLink
    Friend WithEvents swfbLoadData As Button
    Friend WithEvents swfbSaveData As Button
    Friend WithEvents swfupFav As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents TpAccess As TabPage
    Friend WithEvents swfupAcces As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflAccess As Label
    Friend WithEvents swflvAccessOptions As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents Groupes As ColumnHeader
    Friend WithEvents tpSerialNumber As TabPage
    Friend WithEvents CuOptions As CacheRefresh.cuOptions
    Friend WithEvents swftxtNameMenuAdvancedBOM As TextBox
    Friend WithEvents swftxtNameMenuPDMRebuild As TextBox
    Friend WithEvents tpPDMProperties As TabPage
    Friend WithEvents PDMProperties_UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbPDMPropertiesStart As Button
    Friend WithEvents swftxtNameMenuPDMProperties As TextBox
    Friend WithEvents PDMProperties_swfcbActivate As CheckBox
    Friend WithEvents swfcbCheckState As CheckBox
    Friend WithEvents upPDMRebuildStat As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents swfbDeleteState As Button
    Friend WithEvents swfbAddState As Button
    Friend WithEvents swflvState As ListView
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents tpDataRecovery As TabPage
    Friend WithEvents swfcbAdvancedBOMForceUser As CheckBox
    Friend WithEvents swfpUserAdvancedBOM As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftxtPasswordAdvancedBOM As TextBox
    Friend WithEvents swftxtuserAdvancedBOM As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents tpViewer As TabPage
    Friend WithEvents UpOptionsViewer As myPDMStandard2013.myPDMPanel.UserPanel
End Class
End Namespace

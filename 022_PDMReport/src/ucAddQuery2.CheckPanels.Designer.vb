Partial Class ucAddQuery2
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents PDMReport_Label6 As Label
    Friend WithEvents swftbMachineName As TextBox
    Friend WithEvents PDMReport_LabelJoker As Label
    Friend WithEvents PDMReport_swfpNoSetting As Panel
    Friend WithEvents PDMReport_Label7 As Label
    Friend WithEvents PDMReport_swfpSizeOfProject As Panel
    Friend WithEvents swftsIcoProjects As ToolStrip
    Friend WithEvents swftsAddProject As ToolStripButton
    Friend WithEvents swftsDeleteProject As ToolStripButton
    Friend WithEvents swflbProjects As ListBox
    Friend WithEvents PDMReport_swfpRevisions As Panel
    Friend WithEvents PDMReport_Label11 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents PDMReport_Button2 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents PDMReport_Label10 As Label
    Friend WithEvents PDMReport_Label12 As Label
    Friend WithEvents PDMReport_swfpDeleteFiles As Panel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents PDMReport_swftbFolder As Label

    Friend WithEvents PDMReport_Button1 As Button
    Friend WithEvents swftbFolder As TextBox
    Friend WithEvents ImageList10 As ImageList

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents swfcmsListQueries As ContextMenuStrip
    Friend WithEvents swfcmsDelete As ToolStripMenuItem
    Friend WithEvents swfcmsDuplicate As ToolStripMenuItem

    Friend WithEvents PDMReport_swftsDelete As Button
    Friend WithEvents Panel7 As Panel
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents swfcbAutoWasInState As ComboBox
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents PDMReport_swflBegin As Label
    Friend WithEvents PDMReport_swflEnd As Label
    Friend WithEvents swfdtpWasInStateBegin As DateTimePicker
    Friend WithEvents swfdtpWasInStateEnd As DateTimePicker
    Friend WithEvents PDMReport_swfpBOMLatest As Panel
    Friend WithEvents swftbExtBomLatest As TextBox
    Friend WithEvents swflListExt As Label
    Friend WithEvents swfcbFirstLevel As CheckBox
    Friend WithEvents PDMReport_swfpCharProhibited As Panel
    Friend WithEvents swftbCharProhibited As TextBox
    Friend WithEvents swflCharProhibited As Label
    Friend WithEvents PDMReport_swfpDrw3D As Panel
    Friend WithEvents UcDrw3D1 As myPDMStandard2013.ucDrw3D
    Friend WithEvents PDMReport_swfp3Din3D As Panel
    Friend WithEvents UcDrw3D2 As myPDMStandard2013.ucDrw3D
    Friend WithEvents PDMReport_swfpBomBadStatus As Panel
    Friend WithEvents UcBadStatus1 As myPDMStandard2013.ucBadStatus
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents swftbExtensionsBomBadStatus As TextBox
    Friend WithEvents PDMReport_lstExt_BomBadStatus As Label
    Friend WithEvents PDMReport_swfcbFirstNiv_BomBadStatus As CheckBox
    Friend WithEvents PDMReport_swfpVerifyName As Panel
    Friend WithEvents UcVerifyName1 As myPDMStandard2013.ucVerifyName
    Friend WithEvents swfbAddUsersAndGroupsTasks As Button
    Friend WithEvents swftbUsersAndGroupsTasks As TextBox
    Friend WithEvents swfbAddUsersAndGroupsWasIn As Button
End Class

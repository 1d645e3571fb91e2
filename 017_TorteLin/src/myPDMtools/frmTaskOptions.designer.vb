Namespace myPDMtools
Partial Class frmTaskOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents swfbApply As System.Windows.Forms.Button
    Friend WithEvents swfmcpOptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfupAdvancedBom As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbOptions As System.Windows.Forms.TabControl
    Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents UserPanel4 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents tpAdvancedBOM As System.Windows.Forms.TabPage
    Friend WithEvents tpCacheRefresh As System.Windows.Forms.TabPage
    Friend WithEvents swfcbCreateLog As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents swftxtPathLog As System.Windows.Forms.TextBox
    Friend WithEvents swfbSelectPathLog As System.Windows.Forms.Button
    Friend WithEvents swfnudDayLog As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents CmsListViewMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfcbActiveAvancedBOM As System.Windows.Forms.CheckBox
    Friend WithEvents swfupAdvancedBomOptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftxtExportPathPDF As System.Windows.Forms.TextBox
    Friend WithEvents swftxtExportPathBOM As System.Windows.Forms.TextBox
    Friend WithEvents AdvancedBOMLabel1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tpPDMRebuild As System.Windows.Forms.TabPage
    Friend WithEvents swfcuPDMRebuild As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfckPDMRebuild As System.Windows.Forms.CheckBox
    Friend WithEvents swfcuPDMRebuildState As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflstImage As System.Windows.Forms.ImageList
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents swfupLicence As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbShowLicence As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfSeparateur As System.Windows.Forms.TextBox
    Friend WithEvents swflSeparateur As System.Windows.Forms.Label
    Friend WithEvents swftxtPathPDF As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swftxtNamePDF As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swfcbAddAuto As System.Windows.Forms.CheckBox
    Friend WithEvents upPDMRebuildAuto As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfSelectFolder As System.Windows.Forms.RadioButton
    Friend WithEvents swfAllFolder As System.Windows.Forms.RadioButton
    Friend WithEvents swfpFolderRebuild As System.Windows.Forms.Panel
    Friend WithEvents swfbRemoveFolder As System.Windows.Forms.Button
    Friend WithEvents swfbAddFolder As System.Windows.Forms.Button
    Friend WithEvents swftvFolderRebuild As System.Windows.Forms.TreeView
    Friend WithEvents swflvFolder As System.Windows.Forms.ImageList
    Friend WithEvents swftbPDMRComment As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents swfbSelectPathExportPDF As System.Windows.Forms.Button
    Friend WithEvents swfbSelectPathBOM As System.Windows.Forms.Button
End Class
End Namespace

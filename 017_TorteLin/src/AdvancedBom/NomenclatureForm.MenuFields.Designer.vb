Namespace AdvancedBom
Partial Class NomenclatureForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents swfilIcons As ImageList
    Friend WithEvents cmsMainMenu As ContextMenuStrip
    Friend WithEvents tsmiOpenFile As ToolStripMenuItem
    Friend WithEvents tsmiOpen2D As ToolStripMenuItem
    Friend WithEvents tsmiPrintDRW As ToolStripMenuItem
    Friend WithEvents tsmiGoTo As ToolStripMenuItem
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cbxConfiguration As ComboBox
    Friend WithEvents lblFileVersion As Label
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swffTreeListView As myPDMStandard2013.myPDMTreeListView.TreeListView
    Friend WithEvents btnClose As Button
    Friend WithEvents btnPrint As Button
    Friend WithEvents tsmiOpenPDF As ToolStripMenuItem
    Friend WithEvents tsmiExpandAll As ToolStripMenuItem
    Friend WithEvents tsmiCollapseAll As ToolStripMenuItem
    Friend WithEvents Label6 As Label
    Friend WithEvents cbxBomsLayouts As ComboBox
    Friend WithEvents btnGo As Button
    Friend WithEvents lblFileName As Label
    Friend WithEvents cmsPrintMenu As ContextMenuStrip
    Friend WithEvents tsmiPrintAll As ToolStripMenuItem
    Friend WithEvents tsmiPrintSelected As ToolStripMenuItem
    Friend WithEvents tsmiPrintOnlyAssembly As ToolStripMenuItem
    Friend WithEvents Button1 As Button
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents lblSearchResult As Label
    Public WithEvents swfpbProgress As ProgressBar
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents swftsbCallapse As ToolStripButton
    Friend WithEvents swftsbExpand As ToolStripButton
    Friend WithEvents swftsbExportAllPDF As ToolStripButton
    Friend WithEvents swftsbExportSelectPDF As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents swfsbAllExportExcel As ToolStripButton
    Friend WithEvents swftsbSelectExportExport As ToolStripButton
    Friend WithEvents swftsbASMExportExcel As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents swftsbExportAllCSV As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents swftsbExportListDrw As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents swftscbType As ToolStripComboBox
    Friend WithEvents swflTypeBOM As ToolStripLabel
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
End Class
End Namespace

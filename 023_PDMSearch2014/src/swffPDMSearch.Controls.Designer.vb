Partial Class swffPDMSearch
    Inherits System.Windows.Forms.Form

    Friend WithEvents UserPanelSearchLevelN As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbPath As System.Windows.Forms.Button
    Friend WithEvents swftbEmplacement As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents swftvLevels As System.Windows.Forms.TreeView
    Friend WithEvents swflNbrFiles As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OuvrirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllerÀToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents swfpbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents swflSearchProcess As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents swfbAddNmore As System.Windows.Forms.Button
    Friend WithEvents swfbMultiDelete As System.Windows.Forms.Button
    Friend WithEvents swfbAddNless As System.Windows.Forms.Button
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ArchiverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtraireToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsFavorite As System.Windows.Forms.ToolStrip
    Friend WithEvents swftsbNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbDeleteSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents swtsmOpenWith As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftbSearch As System.Windows.Forms.TabControl
    Friend WithEvents tbDefinition As System.Windows.Forms.TabPage
    Friend WithEvents tbResult As System.Windows.Forms.TabPage
    Friend WithEvents UserPanelSearch As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbAdvanced As System.Windows.Forms.RadioButton
    Friend WithEvents swfcbSimple As System.Windows.Forms.RadioButton
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Protected Friend WithEvents UserPanelSearchLevels As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbFavorites As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents swfbClosePDMSearch As System.Windows.Forms.Button
    Friend WithEvents swfbSearch As System.Windows.Forms.Button
    Friend WithEvents swftsbSaveAs As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents swflSeachInfo As Label
End Class

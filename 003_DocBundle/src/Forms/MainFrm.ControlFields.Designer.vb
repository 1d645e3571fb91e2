Namespace Forms
Partial Class MainFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AjoutDeDocumentsAvancéToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents AjouterDesFichiersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents swfupPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflPropertyDown001 As Label
    Friend WithEvents swflPropertyUp001 As Label
    Friend WithEvents swftsSteps As ToolStrip
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents ToolStripButton6 As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripButton8 As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents swftsbAddFavorite As ToolStripButton
    Friend WithEvents swftscbFavoritesStep As ToolStripComboBox
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripButton7 As ToolStripButton
    Friend WithEvents ToolStripButton9 As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents swftsbHelp As ToolStripButton
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents AjouterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RenommerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SupprimerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents swfbCancel As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents ElementHost1 As Integration.ElementHost
    Friend WithEvents ToolStripButton10 As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents swftsbCollapse As ToolStripButton
    Friend WithEvents swftsbExpand As ToolStripButton
    Friend WithEvents swftsbExplore As ToolStripButton
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
End Class
End Namespace

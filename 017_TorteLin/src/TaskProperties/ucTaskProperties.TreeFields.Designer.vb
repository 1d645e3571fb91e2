Namespace TaskProperties
Partial Class ucTaskProperties
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents Label1 As Label
    Friend WithEvents swflstvType As ListView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents swftsbCollapseAll As ToolStripButton
    Friend WithEvents swftdbExpandAll As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents swfTreeUp As ToolStripButton
    Friend WithEvents swfTreeDown As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents swfbRemove As ToolStripButton
    Friend WithEvents Label2 As Label
    Friend WithEvents swftreeListItem As TreeView
    Friend WithEvents swUpListMembers As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents lstImage As ImageList
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents swftsmCopy As ToolStripMenuItem
    Friend WithEvents swftsmPaste As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsmDelete As ToolStripMenuItem
    Friend WithEvents swUpGroup As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbGroupName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents swUpConditionGroup As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfrbSysVarValue As RadioButton
    Friend WithEvents swfrbVarValue As RadioButton
    Friend WithEvents swfrbAlways As RadioButton
    Friend WithEvents swftbVarValue As TextBox
    Friend WithEvents swfcbTypeCondition As ComboBox
    Friend WithEvents swfcbVar As ComboBox
    Friend WithEvents swftbSysVarValue As TextBox
    Friend WithEvents swfcbSysTypeCondition As ComboBox
    Friend WithEvents UcConcatFileNameGroup As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swUpCounter As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UcListCounter1 As torneLix.RD.Tools.SmartCounter.ucListCounter
    Friend WithEvents Label5 As Label
    Friend WithEvents swfcbListVarCounter As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents swUpCustomField As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents swfcbListVarCustomFiled As ComboBox
    Friend WithEvents UcConcatFileNameCustomField As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swUpMAJ As myPDMStandard2013.myPDMPanel.UserPanel
End Class
End Namespace

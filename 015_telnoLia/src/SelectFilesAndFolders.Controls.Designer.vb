Partial Class SelectFilesAndFolders
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents swfcbEnlarge As System.Windows.Forms.CheckBox

    Friend WithEvents swfbPathFiles As System.Windows.Forms.Button
    Friend WithEvents swfbTypeFiles As System.Windows.Forms.Button
    Friend WithEvents swfbPathFolder As System.Windows.Forms.Button
    Friend WithEvents swfliIcons16 As System.Windows.Forms.ImageList
    Friend WithEvents swftbActiveDoc As System.Windows.Forms.Button
    Friend WithEvents swfcbRecursivity As System.Windows.Forms.CheckBox
    Friend WithEvents swfofdAddFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents swfttToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents swfcmsDocumentList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miSaveList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miCreateFavorite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents miOpenList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAddFavori As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents miDeleteSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miManageColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miSeparato3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents miShowList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miDissolve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miShowExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfsfdSaveFiles As System.Windows.Forms.SaveFileDialog
    Friend WithEvents swfpbPreview As System.Windows.Forms.PictureBox
    Friend WithEvents miRecentsFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFile01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFile02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFile03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFile04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFile05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFile06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFile07 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFile08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFile09 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFile10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpenInSolidWorks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfliIcons32 As System.Windows.Forms.ImageList
    Friend WithEvents swfppPoint As System.Windows.Forms.PictureBox
    Friend WithEvents miOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents miProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents miAddCSVFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsTools As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbShowFiles As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiListReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiListLargeIcon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiListLittleIcon As System.Windows.Forms.ToolStripMenuItem
End Class

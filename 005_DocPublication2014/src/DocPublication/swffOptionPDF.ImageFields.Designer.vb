Namespace DocPublication
Partial Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    Friend WithEvents swfcbDXFExportEntity07 As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbDXFExportEntity06 As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbDXFExportEntity05 As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbDXFExportEntity04 As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbDXFExportEntity03 As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbDXFExportEntity02 As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbDXFExportEntity01 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents UserPanel6 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents swfnudInsertImageRotate As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents swfnudInsertImageY As System.Windows.Forms.NumericUpDown
    Friend WithEvents swfnudInsertImageX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents swfnudInsertImageHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents swfnudInsertImageWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents swfcbInsertImageRadio As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents swfpbInsertImagePreview As System.Windows.Forms.PictureBox
    Friend WithEvents swftbInsertImagePathName As System.Windows.Forms.TextBox
    Friend WithEvents swfbInsertImagePathName As System.Windows.Forms.Button
    Friend WithEvents swfnudInsertImageOnSheet As System.Windows.Forms.NumericUpDown
    Friend WithEvents swfrbInsertImageAllSheets As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbInsertImageOnSheet As System.Windows.Forms.RadioButton
    Friend WithEvents swfcbInsertImage As System.Windows.Forms.CheckBox
    Friend WithEvents swfcmsFormat As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDeselectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swffbdFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents swfcdDocumentColor As System.Windows.Forms.ColorDialog
    Friend WithEvents swfcmsListing As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents swfcmsListing_SaveList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfcmsListing_LoadList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfcmsRestartSW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfcmsListing_AllSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfcmsListing_Clear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfcmsListing_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfcmsListing_Groups As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfofdFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents swfilIcones16x16 As System.Windows.Forms.ImageList
    Friend WithEvents swftxtLarg As System.Windows.Forms.TextBox
    Friend WithEvents swftxtHaut As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents swfcbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents UserPanel8 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfobConfigActive As System.Windows.Forms.RadioButton
    Friend WithEvents swfobConfigAll As System.Windows.Forms.RadioButton
    Friend WithEvents swfobConfigFirst As System.Windows.Forms.RadioButton
    Friend WithEvents swfobConfigName As System.Windows.Forms.RadioButton
    Friend WithEvents swftbNameConfig As System.Windows.Forms.TextBox
    Friend WithEvents swfcbExportJPGTif As System.Windows.Forms.ComboBox
    Friend WithEvents Label511 As System.Windows.Forms.Label
    Friend WithEvents swfpVAR As System.Windows.Forms.Panel

End Class
End Namespace

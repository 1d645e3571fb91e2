Partial Class swffMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents swftsmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmOpenSW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmGoto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents upProperties As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents tpPropertiesPDM As System.Windows.Forms.TabPage
    Friend WithEvents upAttEpdm As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbConfigePDM As System.Windows.Forms.Label
    Friend WithEvents swflvPropertiesePDM As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents swfcbListConfigurationsPDM As System.Windows.Forms.ComboBox
    Friend WithEvents swfilIconesSummary16x16 As System.Windows.Forms.ImageList
    Friend WithEvents swftsmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfpbInfo As System.Windows.Forms.ProgressBar
    Friend WithEvents miPropertiesCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

    Private WithEvents swftsEdrawingToolbar As System.Windows.Forms.ToolStrip
    Private WithEvents tsbEdrawingSelect As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbEdrawingPan As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbEdrawingRotate As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbEdrawingZoomUpDown As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbEdrawingZoomRectangle As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbEdrawingZoomToFit As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbEdrawingDisplay As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tsbEdrawingDisplayPerspective As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingDisplayOcclusion As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingOrientation As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tsbEdrawingOrientationIso As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingOrientationFront As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingOrientationBack As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingOrientationLeft As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingOrientationRight As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingOrientationUp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingOrientationDown As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingStyle As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tsbEdrawingStyleEdge As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingStyleSolidEdge As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingStyleSolid As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingTools As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tsbEdrawingOrientationHome As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingToolsMeasure As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbEdrawingToolsMoveComponent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
End Class

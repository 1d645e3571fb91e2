Namespace DocPublication
Partial Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelAutoCAD As System.Windows.Forms.Panel
    Friend WithEvents swfcbStylePrint As System.Windows.Forms.ComboBox
    Friend WithEvents swfcbTraceur As System.Windows.Forms.ComboBox
    Friend WithEvents swflStyleDWG As System.Windows.Forms.Label
    Friend WithEvents swflTraceurDWG As System.Windows.Forms.Label
    Friend WithEvents swfcbStartMacro As System.Windows.Forms.CheckBox
    Friend WithEvents swftxtMacroName As System.Windows.Forms.TextBox
    Friend WithEvents swfbTamponParam As System.Windows.Forms.Button
    Friend WithEvents swfAddTamponLayout As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbPrintLayer As System.Windows.Forms.CheckBox
    Friend WithEvents swfupDuringCheck As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents swfcbAnalyseBlock As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelMo As System.Windows.Forms.Label
    Friend WithEvents swfnudTempoMo As System.Windows.Forms.NumericUpDown
    Friend WithEvents swfExportNoMark As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swflVersionSW As System.Windows.Forms.Label
    Friend WithEvents swfbVersionSW As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swflNameSheetPDF As System.Windows.Forms.Label
    Friend WithEvents swflNameSheetJPG As System.Windows.Forms.Label
    Friend WithEvents swftxtNameSheetPDF As System.Windows.Forms.TextBox
    Friend WithEvents swftxtNameSheetJPG As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swflNameSheetDXF As System.Windows.Forms.Label
    Friend WithEvents swftxtNameSheetDXF As System.Windows.Forms.TextBox
    Friend WithEvents swflNameSheetTIF As System.Windows.Forms.Label
    Friend WithEvents Label3TIF As System.Windows.Forms.Label
    Friend WithEvents swfcbExportTIF As System.Windows.Forms.ComboBox
    Friend WithEvents swftxtNameSheetTIF As System.Windows.Forms.TextBox
    Friend WithEvents swfcbIdSheetConfig As System.Windows.Forms.ComboBox
    Friend WithEvents swflIDNameMulti As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swflJoker1 As System.Windows.Forms.Label
    Friend WithEvents swflJoker2 As System.Windows.Forms.Label
    Friend WithEvents swflJoker3 As System.Windows.Forms.Label
    Friend WithEvents swflJoker0 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swflConfigInfo As System.Windows.Forms.Label
    Friend WithEvents swfcbRebuild As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents upOptionDraftSight As Panel
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents tlpDraftSight As TableLayoutPanel
    Friend WithEvents swfcbDraftPPP As CheckBox
    Friend WithEvents swfcbLayerStyleName As ComboBox
    Friend WithEvents swfcbDraftUseStyle As CheckBox
    Friend WithEvents swftxtDraftPPP As TextBox
    Friend WithEvents swfcbDraftUseLayerPDF As CheckBox
    Friend WithEvents swfcbVersionDraftsight As ComboBox
    Friend WithEvents swflVersionDraftsight As Label
    Friend WithEvents TableLayoutPanel19 As TableLayoutPanel
End Class
End Namespace

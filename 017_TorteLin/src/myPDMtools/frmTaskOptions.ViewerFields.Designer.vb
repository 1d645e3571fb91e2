Namespace myPDMtools
Partial Class frmTaskOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents Viewer_swfcbShowAttribut As System.Windows.Forms.CheckBox
    Friend WithEvents Viewer_swfcbShowToolbar As System.Windows.Forms.CheckBox
    Friend WithEvents upPDMViewerAttribut As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UpViewer As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Viewer_NameContext As System.Windows.Forms.TextBox
    Friend WithEvents Viewer_ActiveContextMenu As System.Windows.Forms.CheckBox
    Friend WithEvents Viewer_swfuccName001 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents upViewerForm As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfrbOpenAllInstance As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbOpenInstanceUnique As System.Windows.Forms.RadioButton
    Friend WithEvents swfnudNumberProperties As System.Windows.Forms.NumericUpDown
    Friend WithEvents ViewerlgNumber As System.Windows.Forms.Label
    Friend WithEvents swpViewerAttribut As System.Windows.Forms.Panel
    Friend WithEvents swflViewerLigne001 As System.Windows.Forms.Label
    Friend WithEvents swfcbViewerConfigOrPerso As System.Windows.Forms.CheckBox
    Friend WithEvents UserPanel5 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents tpPDMReport As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UcPDMReport1 As PDMReport.ucPDMReport
    Friend WithEvents CuControlPDMCheck1 As PDMCheck.cuControlPDMCheck
    Friend WithEvents swfcbRecurcive As System.Windows.Forms.CheckBox
    Friend WithEvents tpDocBundle As System.Windows.Forms.TabPage
    Friend WithEvents UpDocBundle As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftxtNameMenuDocBundle As System.Windows.Forms.TextBox
    Friend WithEvents swfcbActiveDocBundle As System.Windows.Forms.CheckBox
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CuSerialNumber1 As TorteLin.SerialNumber.cuSerialNumber
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents swflDocBundleFavorite As System.Windows.Forms.Label
    Private WithEvents swfcbDocBundleFavorites As System.Windows.Forms.ComboBox
    Friend WithEvents tpTraceWorkflow As System.Windows.Forms.TabPage
    Friend WithEvents epdmTraceWorkflowUserPanel As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swftxtNameMenuEpdmTraceWorkflow As System.Windows.Forms.TextBox
    Friend WithEvents swfcbEpdmTraceWorkflow As System.Windows.Forms.CheckBox
    Friend WithEvents upPathTask As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbSelectTask As System.Windows.Forms.Button
    Friend WithEvents swftbGlobTask As System.Windows.Forms.TextBox
    Friend WithEvents tpRangeCounter As System.Windows.Forms.TabPage
    Friend WithEvents swfUpRangeCounter As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Range_UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbContextMenuRangeImport As System.Windows.Forms.TextBox
    Friend WithEvents swfcbActiveImportRange As System.Windows.Forms.CheckBox
    Friend WithEvents Range_UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbLstCounter As System.Windows.Forms.ComboBox
    Friend WithEvents swfcbRangeForceCounter As System.Windows.Forms.CheckBox
    Friend WithEvents swftbContextMenuRange As System.Windows.Forms.TextBox
    Friend WithEvents swfcbActiveRange As System.Windows.Forms.CheckBox
    Friend WithEvents Range_UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Range_Label2 As System.Windows.Forms.Label
End Class
End Namespace

Namespace TaskProperties
Partial Class ucTaskProperties
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents swftbVarMAJ As System.Windows.Forms.TextBox
    Friend WithEvents swfrbVarMAJ As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbAllVarMAJ As System.Windows.Forms.RadioButton
    Friend WithEvents swUpUpdate As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbVarUpdate As System.Windows.Forms.TextBox
    Friend WithEvents swfrbVarUpdate As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbAllVarUpdate As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents swUpReplace As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbVarReplace As System.Windows.Forms.TextBox
    Friend WithEvents swfrbVarReplace As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbAllVarReplace As System.Windows.Forms.RadioButton
    Friend WithEvents upReplaceChar As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbReplaceBy As System.Windows.Forms.TextBox
    Friend WithEvents swflReplaceBy As System.Windows.Forms.Label
    Friend WithEvents swftbReplace As System.Windows.Forms.TextBox
    Friend WithEvents swflReplace As System.Windows.Forms.Label
    Friend WithEvents swfupFile As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swUpSQL As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents upValuePropSQL As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UpNamePropSQL As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents swftbLinkOleDB As System.Windows.Forms.TextBox
    Friend WithEvents swfcbTypeQuery As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents swfPanelExemples As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents swfcbExemplesSQL As System.Windows.Forms.ComboBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents swftbQuery As System.Windows.Forms.TextBox
    Friend WithEvents swfbTESTConnexion As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents swflQueryInfo As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents upPropUpper As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents upPropFolder As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents swfcbListVarSQL As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents swfcbListVarMAJ As ComboBox
    Friend WithEvents swfcbListVarUpdate As ComboBox
    Friend WithEvents swfcbListVarReplace As ComboBox
End Class
End Namespace

' A Windows Forms user control's designer half: it declares the child controls as WithEvents
' fields and overrides Dispose so the designer's component container is released along with the
' control. It also holds the state the rest of the class works with: a TaskPropertiesService
' instance, a vault reference from the EPDM interop library, a myPDMStandard2013 Standard object
' and a Boolean flag.
Imports TorteLin.TaskProperties
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports Microsoft.Win32

Namespace TaskProperties
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTaskProperties
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base class Dispose still runs if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, and the null check
            ' avoids an exception when no container was ever assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs on both the disposing and non-disposing paths, so the control's own handle
            ' and child controls are always released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles clauses attach to these controls' events
    ''' without wiring them by hand.
    ''' </summary>
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents swflInfoAddPropUpper As Label
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents swflAddPropReplace As Label
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents swflAddPropFolder As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents swlSQL As Label
    Friend WithEvents swUpChilds As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbUpdateChildsName As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents swfcbCustomizeValues As CheckBox
    Friend WithEvents swfnudNumberProperties As NumericUpDown
    Friend WithEvents swfpGroupe As Panel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Panel6 As Panel
    Friend WithEvents swftbPropertyName001 As ComboBox
    Friend WithEvents swfcbPropertyCheck001 As CheckBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents UcConcatFileName001 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents RichTextBox2 As RichTextBox
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents swflValue2 As Label
    Friend WithEvents swflCondition2 As Label
    Friend WithEvents swflValCal As Label
    Friend WithEvents swflAtt As Label
    Friend WithEvents swflValue As Label
    Friend WithEvents swflCondition As Label
    Friend WithEvents Panel1 As TableLayoutPanel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents upConfigOptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents rbFirstConfig As System.Windows.Forms.RadioButton
    Friend WithEvents rbAllConfig As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents swfcbNumberForEachConfig As CheckBox

    ''' <summary>
    ''' These fields are not designer controls, so they hold state shared by the other members of
    ''' this partial class.
    ''' </summary>
    Private clTaskPropertiesService As TaskPropertiesService
    Private EdmVault As IEdmVault5
    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' A Boolean field starts as False until some code assigns it.
    ''' </summary>
    Private blFirst As Boolean

End Class
End Namespace

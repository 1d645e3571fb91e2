' Dialog that lists a vault file's configurations in a combo box and hands the chosen one back to
' its caller. The caller runs LoadData before showing the form, which translates the labels, fills
' the list and preselects the first entry. OK or Cancel sets DialogResult and closes, after which
' SelectConfig reads the combo text.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.myPDMPanel
Class swffDocBundleSelectConfig

#Region "Private Declaration"
    Private _oVault As EPDM.Interop.epdm.IEdmVault10
    Private _myPDMStandard As myPDMStandard2013.Standard
#End Region

#Region "Public Property"
    ''' <summary>
    ''' Reads the combo's current text, so it reflects the final choice once the dialog has closed.
    ''' </summary>
    Public ReadOnly Property SelectConfig() As String
        Get
            Return swfcbxConfig.Text
        End Get
    End Property
#End Region

#Region "Public Method"
    Public Sub LoadData(ByVal myPDMStandard As myPDMStandard2013.Standard, ByVal oVault As EPDM.Interop.epdm.IEdmVault10, ByVal ofile As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile)
        _oVault = oVault
        _myPDMStandard = myPDMStandard
        myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
        ' Ajout des config
        For Each config As String In ofile.GetConfigurations
            swfcbxConfig.Items.Add(config)
        Next
        lNameFile.Text = ofile.Name
        ' If the file has no configurations, index 0 does not exist and this assignment raises an
        ' out-of-range error.
        swfcbxConfig.SelectedIndex = 0
    End Sub
#End Region '============================================================================================================

#Region "Private Method"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' This value is what ShowDialog returns to the caller, telling it to read SelectConfig.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub swffAddState_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

#End Region '============================================================================================================

End Class

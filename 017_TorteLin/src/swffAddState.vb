' Dialog for picking a PDM vault workflow and one of its states. The caller must call LoadData
' before showing the form: it keeps the vault and standard object, translates the form and fills
' the workflow list. Choosing a workflow then reloads the state list through those stored fields.
' OK and Cancel close the form with the matching DialogResult.
Imports EPDM.Interop.epdm
Imports System.Collections.Generic
Friend Class swffAddState

    ' variable
    Dim _oVault As IEdmVault10
    Dim _myPDMStandard As myPDMStandard2013.Standard
    ' load form
    Public Sub LoadData(ByVal myPDMStandard As myPDMStandard2013.Standard, oVault As IEdmVault10)
        ' recuperation des variables
        _oVault = oVault
        _myPDMStandard = myPDMStandard
        ' traduction
        Call myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
        Dim tabWorkFlows() As String
        tabWorkFlows = myPDMStandard.mcPdm.FillWorkFlows(_oVault)
        swfcbxWorkFlowsSucces.Items.AddRange(tabWorkFlows)
    End Sub
    ' selectionne un flux de travail et charge ses etats
    Private Sub swfcbxWorkFlowsSucces_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbxWorkFlowsSucces.SelectedIndexChanged
        swfcbxStatesSucces.Items.Clear()
        ' This needs the fields set by LoadData. The states are looked up by the workflow's
        ' displayed name, and the list is cleared first so earlier states are not kept.
        swfcbxStatesSucces.Items.AddRange(_myPDMStandard.mcPdm.FillWorkFlowState(_oVault, swfcbxWorkFlowsSucces.Text))
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swffAddState_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub
End Class

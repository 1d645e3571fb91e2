''' <summary>
''' A context-menu report: its name, the menu it is shown under, its Excel model, the groups
''' allowed to run it and its list of queries.
''' </summary>
Public Class swffNewReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents swftbName As New TextBox With {.Dock = DockStyle.Top}
    Friend WithEvents swftbContextMenu As New TextBox With {.Dock = DockStyle.Top}
    ''' <summary>
    ''' DropDownList limits the model to the names loaded from the configuration; StoreData reads
    ''' the choice through Text, which is empty when nothing is selected.
    ''' </summary>
    Friend WithEvents swfcbModel As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents swfclbPermission As New CheckedListBox With {.Dock = DockStyle.Top, .Height = 60}
    Friend WithEvents UcAddQuery21 As New ucAddQuery2 With {.Dock = DockStyle.Fill}
    Friend WithEvents swfbOK As New Button With {.Name = "swfbOK", .Text = "OK", .Dock = DockStyle.Bottom}

    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Command ID of the report being edited, handed back unchanged by StoreData; it stays 0 for a
    ''' new report.
    ''' </summary>
    Private iCmdID As Integer

    Public Sub New(ByVal PDMReport_rtcmTaskConfigMng As PDMReportConfigurationManagement(Of PDMReportConfigData),
                   ByVal rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData),
                   ByVal edmVault As EdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal clRapport As PDMReportConfigData.clRapport)
        myPDMStandard = _myPDMStandard
        Me.Name = "swffNewReport"
        Me.Text = "PDMReport"
        Me.Size = New Size(800, 700)
        ' WinForms docks from the back of the z-order forward, so listing the query editor first
        ' and the name box last stacks name, context menu, model and permissions from the top,
        ' puts OK at the bottom, and gives the editor the space left.
        Me.Controls.AddRange(New Control() {UcAddQuery21, swfbOK, swfclbPermission, swfcbModel, swftbContextMenu, swftbName})
        For Each oModel In PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstModel
            swfcbModel.Items.Add(oModel.ModelName)
        Next
        ' The vault is cast to its user manager interface; GetNextUserGroup advances pos until
        ' IsNull ends the walk.
        Dim oUserMgr As IEdmUserMgr5 = edmVault
        Dim pos As IEdmPos5 = oUserMgr.GetFirstUserGroupPosition
        While Not pos.IsNull
            swfclbPermission.Items.Add(oUserMgr.GetNextUserGroup(pos).Name)
        End While
        Dim lstQueries As New List(Of PDMReportConfigData.clQuery)
        If clRapport IsNot Nothing Then
            swftbName.Text = clRapport.sName
            swftbContextMenu.Text = clRapport.sContextMenu
            swfcbModel.SelectedItem = clRapport.sModele
            For i As Integer = 0 To swfclbPermission.Items.Count - 1
                ' Groups are matched by name: a stored group no longer in the vault is not shown,
                ' so saving drops it, and a null permission list leaves every box unchecked.
                If clRapport.lstPermission IsNot Nothing AndAlso clRapport.lstPermission.Contains(swfclbPermission.Items(i)) Then swfclbPermission.SetItemChecked(i, True)
            Next
            lstQueries = clRapport.lstQuery
            iCmdID = clRapport.CmdID
        ElseIf swfcbModel.Items.Count > 0 Then
            swfcbModel.SelectedIndex = 0
        End If
        ' Runs last so the editor gets the edited report's queries, or an empty list for a new
        ' report.
        UcAddQuery21.LoadData(edmVault, myPDMStandard, lstQueries, rtcmTaskConfigMng)
    End Sub

    ''' <summary>A report needs a name and at least one query.</summary>
    Private Sub swfbOK_Click(sender As Object, e As EventArgs) Handles swfbOK.Click
        ' The name is trimmed, so spaces alone count as empty; OrElse calls the editor's StoreData
        ' only when the name is filled.
        If swftbName.Text.Trim = "" OrElse UcAddQuery21.StoreData.Count = 0 Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg021"), "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The OK button has no DialogResult of its own, so only this line closes a modal form with
        ' OK; failed checks leave it open.
        DialogResult = DialogResult.OK
    End Sub

    Public Function StoreData() As PDMReportConfigData.clRapport
        Return New PDMReportConfigData.clRapport(swftbName.Text.Trim, swftbContextMenu.Text, swfclbPermission.CheckedItems.Cast(Of String).ToList, swfcbModel.Text, UcAddQuery21.StoreData, iCmdID)
    End Function
End Class

''' <summary>
''' The options of the reports: the variable columns shown beside each file (in their display
''' order), the CSV separator and whether CSV files begin with the column names.
''' </summary>
Public Class swffOptions_PDMReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each column is one variable shown beside the files; AllowColumnReorder lets the user drag
    ''' them, which changes display order but not collection order.
    ''' </summary>
    Friend WithEvents swflvColumnsResult As New ListView With {.Dock = DockStyle.Top, .Height = 60, .View = View.Details, .AllowColumnReorder = True}
    Friend WithEvents swfcbVariables As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents swfbAdd As New Button With {.Name = "swfbAdd", .Text = "+", .Dock = DockStyle.Top}
    Friend WithEvents swfbRemove As New Button With {.Name = "swfbRemove", .Text = "-", .Dock = DockStyle.Top}
    ''' <summary>
    ''' Holds the CSV separator.
    ''' </summary>
    Friend WithEvents TextBox1 As New TextBox With {.Dock = DockStyle.Top}
    Friend WithEvents swfcbExportColCSV As New CheckBox With {.Name = "swfcbExportColCSV", .Text = "CSV", .Dock = DockStyle.Top}
    Friend WithEvents swfbOK As New Button With {.Name = "swfbOK", .Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}

    Public Sub New(ByVal edmVault As IEdmVault5, ByVal rtcmConfigMng As PDMReportConfigurationManagement(Of PDMReportConfigData), ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal blTask As Boolean)
        Me.Name = "swffOptions_PDMReport"
        Me.Text = "PDMReport"
        ' Docking runs from the last control added to the first, so the column list sits at the
        ' top, then variables, add, remove, separator and CSV box, with OK at the bottom.
        Me.Controls.AddRange(New Control() {swfbOK, swfcbExportColCSV, TextBox1, swfbRemove, swfbAdd, swfcbVariables, swflvColumnsResult})
        ' AcceptButton plus the OK button's DialogResult close the form with OK on Enter or click,
        ' with no handler.
        Me.AcceptButton = swfbOK
        Dim oVarMgr As IEdmVariableMgr5 = edmVault
        Dim pos As IEdmPos5 = oVarMgr.GetFirstVariablePosition
        While Not pos.IsNull
            swfcbVariables.Items.Add(oVarMgr.GetNextVariable(pos).Name)
        End While
        ' A null preview list leaves the column list empty.
        If rtcmConfigMng.Configuration.PDMReport_lstPreview IsNot Nothing Then
            For Each sCol In rtcmConfigMng.Configuration.PDMReport_lstPreview
                swflvColumnsResult.Columns.Add(sCol, 100)
            Next
        End If
        ' The two-argument If returns ";" only when the stored separator is Nothing.
        TextBox1.Text = If(rtcmConfigMng.Configuration.PDMReport_SeparatorCSV, ";")
        swfcbExportColCSV.Checked = rtcmConfigMng.Configuration.PDMReport_ExportColCSV
    End Sub

    Private Sub swfbAdd_Click(sender As Object, e As EventArgs) Handles swfbAdd.Click
        ' An empty Text means no variable is chosen; a variable already listed is not checked and
        ' can be added again.
        If swfcbVariables.Text <> "" Then swflvColumnsResult.Columns.Add(swfcbVariables.Text, 100)
    End Sub

    Private Sub swfbRemove_Click(sender As Object, e As EventArgs) Handles swfbRemove.Click
        ' Removes the last column in collection order, which after the user drags columns may not
        ' be the rightmost one shown.
        If swflvColumnsResult.Columns.Count > 0 Then swflvColumnsResult.Columns.RemoveAt(swflvColumnsResult.Columns.Count - 1)
    End Sub
End Class

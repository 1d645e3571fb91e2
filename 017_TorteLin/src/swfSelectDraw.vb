''' <summary>
''' Dialog that lists drawings so the user can pick some of them. LoadData must be called before the
''' dialog is shown: it keeps the Standard object and restores the saved form state. It then
''' rebuilds two columns with translated headers and adds one row per drawing, showing its name and
''' full path, with the drawing object stored in Tag. It sizes the columns to their content and
''' preselects the first row; a Nothing list leaves the list empty. Ctrl+A selects every row. OK
''' returns OK, and All selects every row first; both save the form state, while Cancel does not.
''' </summary>
Class swfSelectDraw

    Private _myPDMStandard As myPDMStandard2013.Standard

    Private Sub swfSelectDraw_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub
    Public Sub LoadData(myPDMStandard As myPDMStandard2013.Standard, olistdraw As List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMSWDrawing))
        Me._myPDMStandard = myPDMStandard

        Me._myPDMStandard.mcControl.GetFormState3(Me, False, "", "", "", "", False)
        Me.swflvDraw.Columns.Clear()
        Me.swflvDraw.Items.Clear()
        Me.swflvDraw.Columns.Add(Me._myPDMStandard.mcmyCAD.Traduction2("swfSelectDraw.swflvDraw.Colunm.1", "", "", "", "", "", ""))
        Me.swflvDraw.Columns.Add(Me._myPDMStandard.mcmyCAD.Traduction2("swfSelectDraw.swflvDraw.Colunm.2", "", "", "", "", "", ""))


        Me.swfupplan.Text = Me._myPDMStandard.mcmyCAD.Traduction2("swfSelectDraw.swfupplan.Text", "", "", "", "", "", "")
        Me.swfbOk.Text = Me._myPDMStandard.mcmyCAD.Traduction2("swfSelectDraw.swfbOk.Text", "", "", "", "", "", "")
        Me.swfbCancel.Text = Me._myPDMStandard.mcmyCAD.Traduction2("swfSelectDraw.swfbCancel.Text", "", "", "", "", "", "")

        Me.Text = Me._myPDMStandard.mcmyCAD.Traduction2("swfSelectDraw.Text", "", "", "", "", "", "")
        Me.swfbAll.Text = Me._myPDMStandard.mcmyCAD.Traduction2("swfSelectDraw.swfbAll.Text", "", "", "", "", "", "")

        If Not olistdraw Is Nothing Then
            For Each opDF As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMSWDrawing In olistdraw
                Dim oItem = Me.swflvDraw.Items.Add(opDF.Name, 0)
                oItem.SubItems.Add(opDF.FullPath)
                oItem.Tag = opDF
            Next
        End If
        Me.swflvDraw.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        Me.swflvDraw.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)

        ' Row 0 is selected when the list holds at least one drawing.
        If Me.swflvDraw.Items.Count > 0 Then Me.swflvDraw.Items(0).Selected = True

    End Sub

    Private Sub swfbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swfbOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOk.Click
        Me._myPDMStandard.mcControl.SaveFormState2(Me, False, "", "", "", "")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


    Private Sub swflvDraw_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvDraw.KeyDown
        If e.KeyCode = Keys.A AndAlso e.Control Then
            For Each item As ListViewItem In Me.swflvDraw.Items
                item.Selected = True
            Next
        End If
    End Sub

    Private Sub swflvDraw_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvDraw.SelectedIndexChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles swfbAll.Click
        Me._myPDMStandard.mcControl.SaveFormState2(Me, False, "", "", "", "")
        For Each item As ListViewItem In Me.swflvDraw.Items
            item.Selected = True
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

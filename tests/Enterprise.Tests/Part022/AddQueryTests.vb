Imports System.Windows.Forms
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMReport
Imports PDMReport
Imports Xunit

Namespace Part022

    Public Class AddQueryTests

        ''' <summary>The query editor's Add button, once a query type is chosen, adds that query to the list.</summary>
        <Fact>
        Public Sub TheAddButtonAddsTheChosenQuery()
            Dim uc = Report022.NewControl(Of ucAddQuery2)()
            Using f As New Form
                f.Controls.Add(uc)
                f.Show()
                uc.LoadData(Part016.Vault016.NewVault(), Report022.Std(), New List(Of PDMReportConfigData.clQuery), New myPDMtools_SaveLoadOptions(Of TaskConfigData))
                Dim add = CType(uc.Controls.Find("swfbAdd", True)(0), Button)
                ' The caption as the translations give it, the insert one.
                add.Text = "PDMReport.msg202"
                CType(uc.Controls.Find("swfcbQueries", True)(0), ComboBox).SelectedItem = "PDMReport.msg001"
                add.PerformClick()
            End Using
            Assert.Equal("QueryToDetermineIfReorderRebuildShrinkAreRequired.sql", Assert.Single(uc.StoreData()).Name)
        End Sub

    End Class
End Namespace

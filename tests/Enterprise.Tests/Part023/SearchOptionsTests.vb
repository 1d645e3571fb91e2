Imports System.Windows.Forms
Imports myPDMStandard2013.myPDMtools
Imports PDMSearch_2014
Imports Xunit

Namespace Part023

    Public Class SearchOptionsTests

        <Fact>
        Public Sub TheOptionsPageKeepsTheRightsOfEachVaultGroupWithItsID()
            Dim vault = Part016.Vault016.NewVault()
            Dim options As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            options.Configuration.PDMSearch_GroupRights = New List(Of TaskConfigData.PDMSearchGroupRights) From {
                New TaskConfigData.PDMSearchGroupRights("Admins", True, False, True), New TaskConfigData.PDMSearchGroupRights("Gone", True, True, True)}
            Dim page = Part022.Report022.NewControl(Of cuControlPDMSearch)()
            Dim std = Part022.Report022.Std()
            page.loadData(vault, options, std)
            Dim groups = CType(page.Controls.Find("swflvGroupsUsers", True)(0), ListView)
            Assert.Equal({"Admins"}, groups.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
            Assert.True(page.storeData(options, std))
            Dim rights = Assert.Single(options.Configuration.PDMSearch_GroupRights)
            Assert.Equal(CType(vault, EPDM.Interop.epdm.IEdmUserMgr5).GetUserGroup("Admins").ID, rights.GroupID)
            Assert.True(rights.SeePDMSearch)
            Assert.False(rights.SeePublicFavorites)
            Assert.True(rights.AddPublicSearch)
        End Sub
    End Class
End Namespace

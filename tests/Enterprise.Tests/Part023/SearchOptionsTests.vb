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

        <Fact>
        Public Sub FavouritesAreListedPublicOrPrivateAndOnlyTheOnesLeftInTheTreeAreKept()
            Dim options As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            options.Configuration.PDMSearch_lstFavorite = New List(Of TaskConfigData.PDMSearchFavorite) From {
                New TaskConfigData.PDMSearchFavorite("Released parts", "Public", Nothing, 15, "1", False),
                New TaskConfigData.PDMSearchFavorite("My drawings", "Private", Nothing, 16, "1", False),
                New TaskConfigData.PDMSearchFavorite("Old", "Private", Nothing, 17, "1", False)}
            Dim page = Part022.Report022.NewControl(Of cuControlPDMSearch)()
            Dim std = Part022.Report022.Std()
            page.loadData(Part016.Vault016.NewVault(), options, std)
            Dim tree = CType(page.Controls.Find("swftvFavorite", True)(0), TreeView)
            Assert.Equal({"Released parts"}, tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            Assert.Equal({"My drawings", "Old"}, tree.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            tree.SelectedNode = tree.Nodes(1).Nodes(1)
            CType(page.Controls.Find("ToolStrip1", True)(0), ToolStrip).Items("PDMSearch_swftsbDeleteFavorite").PerformClick()
            tree.SelectedNode = tree.Nodes(0)
            CType(page.Controls.Find("ToolStrip1", True)(0), ToolStrip).Items("PDMSearch_swftsbDeleteFavorite").PerformClick()
            Assert.True(page.storeData(options, std))
            Assert.Equal({"Released parts", "My drawings"}, options.Configuration.PDMSearch_lstFavorite.Select(Function(f) f.NameSearch).ToArray())
        End Sub

        <Fact>
        Public Sub TheColumnChoiceListsEachVaultVariableOnceHoweverOftenItIsOpened()
            Dim vault = Part016.Vault016.NewVault()
            Part016.Vault016.AddData(vault, "variables", <variable id="901" name="Description" type="1"/>, <variable id="902" name="Weight" type="3"/>)
            Dim page = Part022.Report022.NewControl(Of cuControlPDMSearch)()
            page.loadData(vault, New myPDMtools_SaveLoadOptions(Of TaskConfigData), Part022.Report022.Std())
            Dim addColumn = CType(page.Controls.Find("swftsIco", True)(0), ToolStrip).Items("PDMSearch_swftsAddColumn")
            Dim choice = CType(page.Controls.Find("swfcbVar", True)(0), ComboBox)
            addColumn.PerformClick()
            Dim once = choice.Items.Cast(Of String).ToArray()
            addColumn.PerformClick()
            Assert.Contains("Weight", once)
            Assert.Equal(once, choice.Items.Cast(Of String).ToArray())
        End Sub

        ''' <summary>The state change dialog offers the transitions of the batch and gives back the one chosen.</summary>
        <Fact>
        Public Sub TheStateChangeDialogOffersTheTransitionsAndNeedsAChoice()
            Using dlg As New swffChangeState(Part022.Report022.Std(), New List(Of String) From {"Approve", "Reject"})
                dlg.Show()
                Dim list = dlg.Controls.OfType(Of ListView).Single()
                Assert.Equal({"Approve", "Reject"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
                Assert.Equal("Approve", list.SelectedItems(0).Text)
                list.SelectedItems.Clear()
                Assert.False(CType(dlg.AcceptButton, Button).Enabled)
            End Using
        End Sub
    End Class
End Namespace

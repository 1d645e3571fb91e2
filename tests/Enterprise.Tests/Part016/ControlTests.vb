Imports System.IO
Imports System.Reflection
Imports myPDMStandard2013
Imports myPDMStandard2013.ControlIFC
Imports myPDMStandard2013.myPDMTreeListView
Imports myPDMStandard2013.myPDMtools.TaskConfigData
Imports myPDMStandard2013.PDMMessage.Context
Imports myPDMStandard2013.PDMMessage.Models
Imports Xunit

Namespace Part016

    ''' <summary>Reaches the controls' inner parts, as the designer keeps them for the library's own use.</summary>
    Friend Module Ui016
        Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static

        Function Member(Of T)(ByVal owner As Object, ByVal name As String) As T
            Dim p = owner.GetType().GetProperty(name, Flags)
            If p IsNot Nothing Then Return CType(p.GetValue(owner), T)
            Return CType(owner.GetType().GetField(name, Flags).GetValue(owner), T)
        End Function

        Sub SetField(ByVal type As Type, ByVal owner As Object, ByVal name As String, ByVal value As Object)
            type.GetField(name, Flags).SetValue(owner, value)
        End Sub

        Sub Invoke(ByVal owner As Object, ByVal name As String, ParamArray args() As Object)
            owner.GetType().GetMethod(name, Flags).Invoke(owner, args)
        End Sub

        ''' <summary>A form that shows the control, as its host would.</summary>
        Function Host(ByVal ctrl As Control) As Form
            Dim f As New Form With {.Width = 700, .Height = 400}
            ctrl.Dock = DockStyle.Fill
            f.Controls.Add(ctrl)
            f.Show()
            Return f
        End Function
    End Module

    Public Class ControlTests

        <Fact>
        Public Sub APatternIsShownAsFieldsAndReadBack()
            Dim uc As New ucConcatFileName
            Using Host(uc)
                ' What loadData keeps once the library's password check has let it through.
                Dim s = Std016.Create()
                Dim vault = Vault016.NewVault()
                SetField(GetType(ucConcatFileName), uc, "myPDMStandard", s)
                SetField(GetType(ucConcatFileName), uc, "edmVault", vault)
                Invoke(Member(Of UCConcatButton)(uc, "UcConcatValue"), "loadData", s, vault, uc)
                Dim changes As Integer = 0
                AddHandler uc.ucConcatFileName_textChanged, Sub(sender, e) changes += 1
                uc.TextValue = "PRJ-|Number|_|D#Project|.|SO#Material|"
                Assert.Equal("PRJ-|Number|_|D#Project|.|SO#Material|", uc.TextValue)
                Assert.Equal(6, Member(Of Panel)(Member(Of UCConcatButton)(uc, "UcConcatValue"), "swfpDefineName").Controls.Count)
                Assert.True(changes > 0)
                Assert.False(uc.IsCounterInText)
            End Using
        End Sub

        <Fact>
        Public Sub AFieldTurnedIntoFixedTextKeepsItsPlaceInThePattern()
            Dim uc As New ucConcatFileName
            Using shown = Host(uc), closer As New Timer With {.Interval = 200}
                Dim s = Std016.Create()
                SetField(GetType(ucConcatFileName), uc, "myPDMStandard", s)
                Dim fields = Member(Of UCConcatButton)(uc, "UcConcatValue")
                Invoke(fields, "loadData", s, Nothing, uc)
                uc.TextValue = "A-|Number|-|D#Project|"
                ' The user picks fixed text "N" in the field's dialog and clicks OK.
                AddHandler closer.Tick, Sub()
                                            For Each f In Application.OpenForms.OfType(Of swffProperties)().ToList()
                                                Member(Of RadioButton)(f, "swfrbFixe").Checked = True
                                                Member(Of TextBox)(f, "swftbFixe").Text = "N"
                                                Member(Of Button)(f, "Button_OK").PerformClick()
                                            Next
                                        End Sub
                closer.Start()
                Dim number = Member(Of Panel)(fields, "swfpDefineName").Controls.OfType(Of Button)().First(Function(b) CStr(b.Tag) = "|Number|")
                Invoke(uc, "UcConcatValue_ButtonC_Click", number)
                Assert.Equal("A-N-|D#Project|", uc.TextValue)
            End Using
        End Sub

        <Fact>
        Public Sub CheckInOptionsAreSavedAsTextAndLoadedBack()
            Dim saved As New ucCheckinOptions.SettingCheckIn With {.CommentCheckIn = "nightly", .KeepLocked = True, .AnalyseDependencies = True, .CheckExtension = True, .ListExtension = "sldprt;sldasm"}
            Dim text As String = ""
            Assert.True(ucCheckinOptions.SaveConfigurationToConfigString(text, saved))
            Using uc As New ucCheckinOptions
                ' What LoadData does with the saved text once the password check has let it through.
                uc.LoadCheckInOptions(CType(ucCheckinOptions.DeSerialize(text, GetType(ucCheckinOptions)), ucCheckinOptions.SettingCheckIn))
                Dim back = CType(ucCheckinOptions.DeSerialize(uc.StoreData(), GetType(ucCheckinOptions)), ucCheckinOptions.SettingCheckIn)
                Assert.Equal("nightly", back.CommentCheckIn)
                Assert.True(back.KeepLocked AndAlso back.AnalyseDependencies AndAlso back.CheckExtension)
                Assert.False(back.RemoveLocalCopy)
                Assert.Equal("sldprt;sldasm", back.ListExtension)
            End Using
        End Sub

        <Fact>
        Public Sub BadStatusPairsKeepTheKnownWorkflowsAndTheirRowsGoTogether()
            Using uc As New ucBadStatus
                uc.LoadData(Std016.Create(), Vault016.NewVault(), New List(Of PDMCheckBomBadStatus) From {
                    New PDMCheckBomBadStatus("Default Workflow;Approved", "Default Workflow;Work in progress"),
                    New PDMCheckBomBadStatus("Removed;Old", "Default Workflow;Approved"),
                    New PDMCheckBomBadStatus("Default Workflow;Work in progress", "Default Workflow;Approved")}, True)
                Dim kept = uc.StoreData()
                Assert.Equal({"Default Workflow;Approved", "Default Workflow;Work in progress"}, kept.Select(Function(p) p.sParent).ToArray())
                Assert.Equal({"Default Workflow;Work in progress", "Default Workflow;Approved"}, kept.Select(Function(p) p.sChild).ToArray())
                ' A click on the header of the current row of one grid selects the other half of the pair.
                Dim parents = Member(Of DataGridView)(uc, "DataGridView1")
                Dim children = Member(Of DataGridView)(uc, "DataGridView3")
                For Each grids In {(parents, children), (children, parents)}
                    ' No cell edit on entering the cell: Mono's grid would loop between EndEdit and CellValidated.
                    grids.Item1.EditMode = DataGridViewEditMode.EditProgrammatically
                    grids.Item1.CurrentCell = grids.Item1(0, 1)
                    grids.Item2.ClearSelection()
                    Invoke(grids.Item1, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, 1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
                    Assert.True(grids.Item2.Rows(1).Selected)
                Next
            End Using
        End Sub

        <Fact>
        Public Sub WorkflowStatePairsKeepTheKnownWorkflows()
            Using uc As New ucDrw3D
                uc.LoadData(Std016.Create(), Vault016.NewVault(), New List(Of PDMCheckBomBadStatus) From {
                    New PDMCheckBomBadStatus("Removed;Old", Nothing), New PDMCheckBomBadStatus("Default Workflow;Approved", Nothing)}, True)
                Assert.Equal({"Default Workflow;Approved"}, uc.StoreData().Select(Function(p) p.sParent).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub NamingRulesAreKeptAndTheirNameBoxOffersTheVaultsVariables()
            Dim vault = Vault016.NewVault()
            Dim f = Vault016.AddFile(vault, "A.txt")
            Dim vars As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = f.File.GetEnumeratorVariable()
            vars.SetVar("Number", "@", "N-1")
            vars.CloseFile(True)
            Dim s = Std016.Create()
            Dim uc As New ucVerifyName
            Using Host(uc)
                uc.LoadData(s, vault, New List(Of PDMCheckNamesFiles) From {New PDMCheckNamesFiles("\Projects\", "PART-|Number|"), New PDMCheckNamesFiles("*.SLDDRW", "|Number|")}, True)
                Assert.Equal({"\Projects\=PART-|Number|", "*.SLDDRW=|Number|"}, uc.StoreData().Select(Function(r) r.sEmplacement & "=" & r.sConcat).ToArray())
            End Using
            ' The box of the name column: a variable picked in its menu goes in between pipes.
            Dim box As New ucFileNameField
            Using Host(box)
                box.loadData(vault, s)
                Member(Of TextBox)(box, "txtFields").Text = "PART-"
                Dim menu = Member(Of ToolStripMenuItem)(box, "VariablesToolStripMenuItem")
                CType(menu.DropDownItems(0), ToolStripMenuItem).DropDownItems(0).PerformClick()
                Assert.Equal("PART-|Number|", Member(Of TextBox)(box, "txtFields").Text)
                ' A function of its menu goes in where the caret is; the seconds as well.
                Dim text = Member(Of TextBox)(box, "txtFields")
                text.SelectionStart = text.TextLength
                Member(Of ToolStripMenuItem)(box, "SecondesToolStripMenuItem").PerformClick()
                Assert.Equal("PART-|Number||I#Secondes|", text.Text)
            End Using
        End Sub

        <Fact>
        Public Sub TheEditorsLinkDialogGivesTheLinkAndRemembersItsAddress()
            ' The editor's own facade, built behind the password check.
            EditorCommon.Standard = Std016.Create()
            Dim address = "example.test/docs/" & Guid.NewGuid().ToString("N")
            Using link As New LinkDialog
                link.Show()
                link.Scheme = "https://"
                link.URL = address
                Member(Of Button)(link, "OkBtn").PerformClick()
                Assert.True(link.Accepted)
                Assert.Equal("https://" & address, link.FullUrl)
            End Using
            Using again As New LinkDialog
                Assert.Contains(address, Member(Of ComboBox)(again, "UrlComboBox").Items.Cast(Of String)())
            End Using
        End Sub

        <Fact>
        Public Sub AnAddressThatBeginsALongerStoredOneIsStillRemembered()
            EditorCommon.Standard = Std016.Create()
            Dim address = "example.test/" & Guid.NewGuid().ToString("N")
            For Each url In {address & "/docs", address}
                Using link As New LinkDialog
                    link.Show()
                    link.Scheme = "https://"
                    link.URL = url
                    Member(Of Button)(link, "OkBtn").PerformClick()
                End Using
            Next
            Using again As New LinkDialog
                Assert.Contains(address, Member(Of ComboBox)(again, "UrlComboBox").Items.Cast(Of String)())
            End Using
        End Sub

        <Fact>
        Public Sub TheMessageTaskPageListsTheVaultsModelsAndChoosesOne()
            Dim vault = Vault016.NewVault()
            Dim released As New MsgModel With {.Id = Guid.NewGuid(), .Name = "Released"}
            Dim rejected As New MsgModel With {.Id = Guid.NewGuid(), .Name = "Rejected"}
            Dim models As New ListOfModelContext(vault) With {.SerializedItemValue = New List(Of MsgModel) From {released, rejected}}
            models.SaveChanges()
            Using uc As New PDMmessageTaskUc
                Dim changed As Integer = 0
                AddHandler uc.SelectedMsgModelChaged, Sub(s, e) changed += 1
                uc.InitMsgModels(vault)
                Assert.Equal(released.Id, CType(uc.SelectMsgModelUc1.SelectedValue, MsgModel).Id)
                Assert.True(uc.SelectMsgModelUc1.SelectItem(rejected.Id))
                Assert.Equal(rejected.Id, CType(uc.SelectMsgModelUc1.SelectedValue, MsgModel).Id)
                Assert.True(changed >= 2)
                Assert.False(uc.SelectMsgModelUc1.SelectItem(Guid.NewGuid()))
            End Using
        End Sub

        <Fact>
        Public Sub RecipientsArePickedAmongTheVaultsUsersAndGroups()
            PDMMessageCommon.Standard = Std016.Create()
            Dim vault = Vault016.NewVault()
            Dim owner As New SelectUsersAndGroups With {.Vault = vault, .Recipients = "qa@example.test;not an address", .EdmUsers = New List(Of Integer) From {1}}
            Dim picker As New SelectPdmRecipientsForm With {.OwnerView = owner, .Vault = vault}
            ' What OpenSelectPdmRecipientsView shows, here without waiting on the dialog.
            picker.Show()
            Dim until = Now.AddSeconds(20)
            While (picker.Users.Count = 0 OrElse Not picker.Enabled) AndAlso Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            Assert.True(picker.Users.Single(Function(u) u.Name = "Admin").Selected)
            Member(Of Button)(picker, "btnAllGroups").PerformClick()
            Member(Of Button)(picker, "btnOK").PerformClick()
            Assert.Equal({1}, owner.EdmUsers.ToArray())
            Assert.Equal({2}, owner.EdmGroups.ToArray())
            Assert.Equal("qa@example.test;Administrator;Admins", owner.Recipients)
            Assert.True(picker.IsDisposed OrElse Not picker.Visible)
        End Sub

        <Fact>
        Public Sub ALoadOfTheRecipientsThatFailsEndsInError()
            PDMMessageCommon.Standard = Std016.Create()
            ' A vault that nobody logged in to: its users cannot be read.
            Using picker As New SelectPdmRecipientsForm With {.OwnerView = New SelectUsersAndGroups, .Vault = New EPDM.Interop.epdm.EdmVault5}
                Dim loading = PDMMessage.Presenters.SelectPdmRecipientsPresenter.CreateAsync(picker)
                Dim until = Now.AddSeconds(20)
                While Not loading.IsCompleted AndAlso Now < until
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                End While
                Assert.True(loading.IsFaulted)
            End Using
        End Sub

        <Fact>
        Public Sub TheTreeListFoldsAndUnfoldsItsNodes()
            Dim tree As New TreeListView
            Using Host(tree)
                Dim lv = tree.mcListTreeView
                lv.Columns.Add("Name")
                For Each item In {("ASM-1", 0), ("PART-1", 1), ("PART-2", 1), ("ASM-2", 0)}
                    lv.Items.Add(New ListViewItem(item.Item1) With {.IndentCount = item.Item2})
                Next
                ' Back from the flat list, the icons follow the indents: open parents, then leaves.
                tree.mcListType = TreeListView.e_ListType.List
                tree.mcListType = TreeListView.e_ListType.Tree
                Assert.Equal({1, 2, 2, 2}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.StateImageIndex).ToArray())
                Dim asm = lv.Items(0)
                tree.CollapseNode(asm)
                Assert.Equal({"ASM-1", "ASM-2"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
                tree.ExpandNode(asm)
                Assert.Equal({"ASM-1", "PART-1", "PART-2", "ASM-2"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub AFoldedNodeKeepsItsChildrenInTheFlatList()
            Dim tree As New TreeListView
            Using Host(tree)
                Dim lv = tree.mcListTreeView
                lv.Columns.Add("Name")
                For Each item In {("ASM-1", 0), ("PART-1", 1), ("PART-2", 1), ("ASM-2", 0)}
                    lv.Items.Add(New ListViewItem(item.Item1) With {.IndentCount = item.Item2})
                Next
                tree.mcListType = TreeListView.e_ListType.List
                tree.mcListType = TreeListView.e_ListType.Tree
                Dim asm = lv.Items(0)
                tree.CollapseNode(asm)
                tree.mcListType = TreeListView.e_ListType.List
                Assert.Equal({"ASM-1", "PART-1", "PART-2", "ASM-2"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub APatternWithACounterNotInTheListReadsBackWhole()
            ' The counters' list is one per process; the one this vault opens is put back after.
            Dim counters = GetType(torneLix.RD.Tools.SmartCounter.ClCounters).GetField("instance", BindingFlags.NonPublic Or BindingFlags.Static)
            Dim before = counters.GetValue(Nothing)
            Dim uc As New ucConcatFileName
            Try
                Using Host(uc)
                    Dim s = Std016.Create()
                    Dim vault = Vault016.NewVault()
                    SetField(GetType(ucConcatFileName), uc, "myPDMStandard", s)
                    SetField(GetType(ucConcatFileName), uc, "edmVault", vault)
                    Invoke(Member(Of UCConcatButton)(uc, "UcConcatValue"), "loadData", s, vault, uc)
                    ' The pattern as the tools save it, counters by their ID.
                    uc.TextValueWithIDCounter = "PRJ-|Counter#7|-A"
                    Assert.Equal("PRJ-|Counter#7|-A", uc.TextValueWithIDCounter)
                End Using
            Finally
                counters.SetValue(Nothing, before)
            End Try
        End Sub

        <Fact>
        Public Sub BadStatusPairsWhoseChildWorkflowIsGoneAreDropped()
            Using uc As New ucBadStatus
                uc.LoadData(Std016.Create(), Vault016.NewVault(), New List(Of PDMCheckBomBadStatus) From {
                    New PDMCheckBomBadStatus("Default Workflow;Approved", "Removed;Old"),
                    New PDMCheckBomBadStatus("Default Workflow;Work in progress", "Default Workflow;Approved")}, True)
                Dim kept = uc.StoreData()
                Assert.Equal({"Default Workflow;Work in progress"}, kept.Select(Function(p) p.sParent).ToArray())
                Assert.Equal({"Default Workflow;Approved"}, kept.Select(Function(p) p.sChild).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub TheIfcPickerShowsTheClassificationAndGivesTheLeafClicked()
            Dim folder = Std016.NewFolder()
            File.WriteAllLines(Path.Combine(folder, "aec_classification.txt"), {
                "IfcBuildingElement" & vbTab & "Building elements" & vbTab & "1", "IfcWall" & vbTab & "Wall" & vbTab & "2", "IfcDoor" & vbTab & "Door" & vbTab & "2", "",
                "IfcSpace" & vbTab & "Space" & vbTab & "1"})
            ControlIFC.Service.IFCPath = folder
            ' The dialog keeps its place through the library's facade, built behind its password check.
            SetField(GetType(RD_GLOBAL), Nothing, "_rdStandard", Std016.Create())
            ' No earlier choice is found in the tree: Mono's tree can wait on the X server when it scrolls a node into view.
            Using picker As New swffAllValues With {.IFCCategory = ControlIFC.Service.IFCCategories.IFC, .SelectedName = "none"}
                ' Its Load, without the window.
                Invoke(picker, "OnLoad", EventArgs.Empty)
                Dim tree = Member(Of TreeView)(picker, "swftvAllValues")
                Assert.Equal({"IfcBuildingElement - Building elements", "IfcSpace - Space"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                Dim wall = tree.Nodes(0).Nodes(0)
                Invoke(picker, "swftvAllValues_NodeMouseClick", tree, New TreeNodeMouseClickEventArgs(wall, MouseButtons.Left, 1, 0, 0))
                Assert.Equal("IfcWall - Wall", picker.SelectedName)
                Assert.Equal(DialogResult.OK, picker.DialogResult)
            End Using
        End Sub

        <Fact>
        Public Sub TheColourOfASelectionOfSeveralColoursReadsAsTheDefault()
            Using ed As New Editor
                ' The document answers no single colour (null) for such a selection.
                SetField(GetType(Editor), ed, "domdocument", New MixedColourDocument)
                Assert.Equal(Drawing.Color.Black, ed.EditorForeColor)
            End Using
        End Sub

        Private Class MixedColourDocument
            Implements mshtml.IHTMLDocument2
            Public Function queryCommandValue(cmdID As String) As Object Implements mshtml.IHTMLDocument2.queryCommandValue
                Return DBNull.Value
            End Function
            Public Function queryCommandState(cmdID As String) As Boolean Implements mshtml.IHTMLDocument2.queryCommandState
                Return False
            End Function
            Public ReadOnly Property readyState As String = "complete" Implements mshtml.IHTMLDocument2.readyState
            Public Property designMode As String Implements mshtml.IHTMLDocument2.designMode
            Public ReadOnly Property selection As mshtml.IHTMLSelectionObject Implements mshtml.IHTMLDocument2.selection
        End Class

    End Class

End Namespace

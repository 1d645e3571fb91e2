Imports System.IO
Imports System.Windows.Forms
Imports CardActions
Imports DynamicList_2014
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myPDMtools.TaskConfigData
Imports Xunit

Namespace Part007

    ''' <summary>A card's file in a stand-in vault, and the pick dialog answered as a user would.</summary>
    Friend Class Card007
        Public ReadOnly Root As String = Part016.Std016.NewFolder()
        Public ReadOnly Vault As New EdmVault5
        Public ReadOnly Data(0) As EdmCmdData
        Public ReadOnly File As IEdmFile5

        Public Sub New()
            Vault.Login("Admin", "", Root)
            Dim source As String = Path.Combine(Part016.Std016.NewFolder(), "A100.sldprt")
            IO.File.WriteAllText(source, "part")
            Data(0).mlObjectID1 = Vault.RootFolder.AddFile(0, source)
            Data(0).mlObjectID2 = Vault.RootFolderID
            File = CType(Vault.GetObject(EdmObjectType.EdmObject_File, Data(0).mlObjectID1), IEdmFile5)
        End Sub

        Public Function Value(name As String, Optional cfg As String = "@") As Object
            Dim v As Object = Nothing
            File.GetEnumeratorVariable().GetVar(name, cfg, v)
            Return v
        End Function

        ''' <summary>The card button as the add-in runs it: the group's list on the card of the file.</summary>
        Public Function Button(group As DynamicListGroup, onlyActiveConfig As Boolean, card As IEdmEnumeratorVariable5) As clDynamicList
            Dim cmd As New EdmCmd With {.mpoVault = Vault, .mbsComment = "myPDMtools.DynamicList." & group.Name, .mpoExtra = card}
            Dim list As New clDynamicList(group, Vault, Data, Part016.Std016.Create(), onlyActiveConfig, cmd)
            Return list
        End Function

        ''' <summary>Once the dialog has filled its lists: picks each value in turn (a level left by itself keeps its single value), then presses OK or Cancel.</summary>
        Public Shared Function Answer(picks As String(), Optional ok As Boolean = True, Optional seen As List(Of String) = Nothing) As Timer
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of swffShow)().FirstOrDefault()
                                   If Not Ready(f) Then Return
                                   t.Stop()
                                   For i As Integer = 0 To picks.Length - 1
                                       Dim cb = CType(Find(f, "swfcbValue" & Format(i + 1, "00#")), ComboBox)
                                       seen?.Add(String.Join(",", cb.Items.Cast(Of Object)))
                                       If picks(i) IsNot Nothing Then cb.SelectedItem = picks(i)
                                   Next
                                   CType(Find(f, If(ok, "OK_Button", "Cancel_Button")), Button).PerformClick()
                               End Sub
            t.Start()
            Return t
        End Function

        ''' <summary>The dialog has read its source and filled its lists (its buttons are enabled again).</summary>
        Public Shared Function Ready(f As Form) As Boolean
            Return f IsNot Nothing AndAlso f.Visible AndAlso Find(f, "TableLayoutPanel1").Enabled AndAlso CType(Find(f, "swfcbValue001"), ComboBox).Items.Count > 0
        End Function

        Public Shared Function Find(f As Control, name As String) As Control
            Return f.Controls.Find(name, True).FirstOrDefault()
        End Function
    End Class

    Public Class DynamicListTests

        Private Shared Function Group(source As String, Optional name As String = "Materials") As DynamicListGroup
            Return New DynamicListGroup(name, "Choose the material", "", Type_DynamiqueList.Text, source, "",
                                        "Material=Material=True=False=False;Grade=Grade=True=False=False", ";", False, ";", Type_Query.OleDB, "", "", "")
        End Function

        Private Shared Function TextSource() As String
            Dim p = Path.Combine(Part016.Std016.NewFolder(), "materials.txt")
            File.WriteAllText(p, "Steel" & vbLf & vbTab & "S235" & vbLf & vbTab & "S355" & vbLf & "Aluminium" & vbLf & vbTab & "6061" & vbLf)
            Return p
        End Function

        <Fact>
        Public Sub CardActionFillsTheCardFromATextList()
            Dim card As New Card007
            Dim buttons As New Dictionary(Of String, List(Of CardAction))(StringComparer.OrdinalIgnoreCase)
            buttons.Add("Release", New List(Of CardAction) From {New CardAction With {.Command = ECardActionsCommands.DynamicList, .Name = "Materials",
                                                                                          .SerializedActionSetting = [Shared].SerializeObject(Group(TextSource()))}})
            Dim config As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            config.Configuration.CardActions_Datas = [Shared].SerializeObject(buttons)
            config.Configuration.DynamicList_OnlyActiveConfig = True
            Dim model As New CardActionsModel(card.Vault, Part016.Std016.Create(), config, New List(Of ICardActionsCommand) From {New CardActionsCommandDynamicList}, 0)
            Dim cmd As New EdmCmd With {.mpoVault = card.Vault, .mbsComment = "myPDMtools.CardActions.Release", .mpoExtra = card.File.GetEnumeratorVariable()}
            Dim seen As New List(Of String)

            Dim answer = Card007.Answer({"Steel", "S355"}, True, seen)
            Assert.True(model.RunCommands(cmd, card.Data, cmd.mpoExtra))
            answer.Dispose()

            Assert.Equal({"Steel,Aluminium", "S235,S355"}, seen.ToArray())
            Assert.Equal(ActionStatus.Executed, model.CardButtons("Release")(0).ActionStatus)
            ' The host keeps the card's values when the card is saved.
            CType(cmd.mpoExtra, IEdmEnumeratorVariable5).Flush()
            Assert.Equal("Steel", card.Value("Material"))
            Assert.Equal("S355", card.Value("Grade"))
        End Sub

        <Fact>
        Public Sub CardButtonFillsEveryConfigurationFromAnExcelListInTheVault()
            Dim card As New Card007
            Dim enumVar = card.File.GetEnumeratorVariable()
            enumVar.SetVar("Material", "Default", "none")
            enumVar.Flush()
            Dim xlsx = Path.Combine(Part016.Std016.NewFolder(), "materials.xlsx")
            Using p As New OfficeOpenXml.ExcelPackage(New FileInfo(xlsx))
                Dim ws = p.Workbook.Worksheets.Add("List")
                ws.Cells("A1").Value = "Steel" : ws.Cells("B1").Value = "S235"
                ws.Cells("A2").Value = "Steel" : ws.Cells("B2").Value = "S355"
                ws.Cells("A3").Value = "Aluminium" : ws.Cells("B3").Value = "6061"
                p.Save()
            End Using
            card.Vault.RootFolder.AddFolder(0, "lists").AddFile(0, xlsx)
            ' The last level is hidden when it has a single value, which is then taken.
            Dim group As New DynamicListGroup("Excel", "", "", Type_DynamiqueList.TextExcel, "\lists\materials.xlsx", "",
                                              "Material=Material=True=False=False;Grade=Grade=True=False=True", ";", False, ";", Type_Query.OleDB, "", "", "")
            Dim seen As New List(Of String)

            Dim answer = Card007.Answer({"Aluminium", Nothing}, True, seen)
            Dim list = card.Button(group, False, enumVar)
            Assert.True(list.DynamicList_Work(enumVar, 0, False))
            answer.Dispose()

            Assert.Equal({"Steel,Aluminium", "6061"}, seen.ToArray())
            enumVar.Flush()
            For Each cfg In {"@", "Default"}
                Assert.Equal("Aluminium", card.Value("Material", cfg))
                Assert.Equal("6061", card.Value("Grade", cfg))
            Next
            Assert.True(list.RefreshExplorer)
            Assert.Equal(card.Vault.RootFolderPath, list.PathFolder)
        End Sub

        <Fact>
        Public Sub CancelledPickWritesNothingAndACheckedInCardIsFlagged()
            Dim card As New Card007
            card.File.UnlockFile(0, "in")
            Dim enumVar = card.File.GetEnumeratorVariable()
            Dim flagged As Boolean
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of swffShow)().FirstOrDefault()
                                   If Not Card007.Ready(f) Then Return
                                   flagged = Card007.Find(f, "swflCheckIn").Visible
                               End Sub
            t.Start()
            Dim answer = Card007.Answer({"Steel", "S235"}, False)

            Assert.False(card.Button(Group(TextSource()), True, enumVar).DynamicList_Work(enumVar, 0, False))
            t.Dispose() : answer.Dispose()

            Assert.True(flagged)
            enumVar.Flush()
            Assert.Null(card.Value("Material"))
        End Sub

        <Fact>
        Public Sub CardActionIsConfiguredWithItsGroup()
            Dim card As New Card007
            Dim enumVar = card.File.GetEnumeratorVariable()
            enumVar.SetVar("Material", "@", "")
            enumVar.SetVar("Grade", "@", "")
            enumVar.Flush()
            Dim source = TextSource()
            Dim action As New CardAction With {.Command = ECardActionsCommands.DynamicList, .Name = "Materials"}
            Dim form = New CardActionsCommandDynamicList().Config(action, Part016.Std016.Create(), card.Vault)
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   If Not form.Visible Then Return
                                   t.Stop()
                                   Dim editor = CType(form, swffAddGroup)
                                   CType(Card007.Find(form, "swfrbTypeText"), RadioButton).Checked = True
                                   editor.CreateComboWithFile2(source)
                                   Dim grid = CType(Card007.Find(form, "swfdvgComboFile"), DataGridView)
                                   grid(1, 0).Value = "Material" : grid(2, 0).Value = "Matter" : grid(3, 0).Value = True
                                   grid(1, 1).Value = "Grade"
                                   CType(Card007.Find(form, "OK_Button"), Button).PerformClick()
                               End Sub
            t.Start()
            form.ShowDialog()
            t.Dispose()

            Dim group = CType([Shared].DeserializeObject(action.SerializedActionSetting), DynamicListGroup)
            Assert.Equal("Materials", action.Name)
            Assert.Equal(Type_DynamiqueList.Text, group.Type)
            Assert.Equal(source, group.PathName)
            Assert.Equal("Material=Matter=True=False=False;Grade==False=False=False", group.Var)
        End Sub

        <Fact>
        Public Sub OptionsPageReordersTheGroupsAndKeepsThem()
            Dim card As New Card007
            Dim config As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            config.Configuration.DynamicList_GroupList = New List(Of DynamicListGroup) From {Group("a.txt"), Group("b.txt", "Finishes")}
            config.Configuration.DynamicList_OnlyActiveConfig = True
            Using host As New Form
                Dim page As New cuGroup With {.Dock = DockStyle.Fill}
                host.Controls.Add(page)
                host.Show()
                page.loadData(card.Vault, config, Part016.Std016.Create())
                Dim groups = CType(Card007.Find(page, "swflvGroup"), ListView)
                groups.Items(1).Selected = True
                CType(Card007.Find(page, "btnUpItem"), Button).PerformClick()

                Dim saved As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
                Assert.True(page.storeData(saved))
                Assert.Equal({"Finishes", "Materials"}, saved.Configuration.DynamicList_GroupList.Select(Function(g) g.Name).ToArray())
                Assert.Equal("b.txt", saved.Configuration.DynamicList_GroupList(0).PathName)
                Assert.True(saved.Configuration.DynamicList_OnlyActiveConfig)
            End Using
        End Sub

        <Fact>
        Public Sub OptionsPageKeepsAPastedGroupUnderItsNewNameAndTheCheckBoxWithoutGroups()
            Dim card As New Card007
            Dim config As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            config.Configuration.DynamicList_GroupList = New List(Of DynamicListGroup) From {Group("a.txt")}
            Using host As New Form
                Dim page As New cuGroup With {.Dock = DockStyle.Fill}
                host.Controls.Add(page)
                host.Show()
                page.loadData(card.Vault, config, Part016.Std016.Create())
                Dim groups = CType(Card007.Find(page, "swflvGroup"), ListView)
                groups.Items(0).Selected = True
                Dim menu = Function(name As String) GetType(cuGroup).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                menu("CopierToolStripMenuItem_Click").Invoke(page, {Nothing, EventArgs.Empty})
                menu("CollerToolStripMenuItem_Click").Invoke(page, {Nothing, EventArgs.Empty})

                Dim saved As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
                Assert.True(page.storeData(saved))
                Assert.NotEqual("Materials", groups.Items(1).Text)
                Assert.Equal({"Materials", groups.Items(1).Text}, saved.Configuration.DynamicList_GroupList.Select(Function(g) g.Name).ToArray())
                Assert.Equal("a.txt", saved.Configuration.DynamicList_GroupList(1).PathName)

                ' A page with no group still keeps the only-active-configuration choice.
                page.loadData(card.Vault, New myPDMtools_SaveLoadOptions(Of TaskConfigData), Part016.Std016.Create())
                CType(Card007.Find(page, "DynamicList_swfcbOnlyActiveConfig"), CheckBox).Checked = True
                Assert.True(page.storeData(saved))
                Assert.Null(saved.Configuration.DynamicList_GroupList)
                Assert.True(saved.Configuration.DynamicList_OnlyActiveConfig)
            End Using
        End Sub

        <Fact>
        Public Sub LastLevelAsAListGivesItsCheckedValuesJoined()
            Dim card As New Card007
            Dim enumVar = card.File.GetEnumeratorVariable()
            Dim group As New DynamicListGroup("Materials", "", "", Type_DynamiqueList.Text, TextSource(),
                                              "", "Material;Grade", ";", True, ",", Type_Query.OleDB, "", "", "")
            Dim listed As String = Nothing
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of swffShow)().FirstOrDefault()
                                   If Not Card007.Ready(f) Then Return
                                   t.Stop()
                                   Dim ok As Boolean
                                   Try
                                       CType(Card007.Find(f, "swfcbValue001"), ComboBox).SelectedItem = "Steel"
                                       Dim items = CType(Card007.Find(Card007.Find(f, "swfcbValue002"), "swflbItems"), ListView).Items
                                       listed = String.Join(",", items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                                       For Each item As ListViewItem In items
                                           item.Checked = True
                                       Next
                                       ok = True
                                   Catch ex As Exception
                                       listed = ex.Message
                                   End Try
                                   CType(Card007.Find(f, If(ok, "OK_Button", "Cancel_Button")), Button).PerformClick()
                               End Sub
            t.Start()
            Dim done = card.Button(group, True, enumVar).DynamicList_Work(enumVar, 0, False)
            t.Dispose()

            Assert.Equal("S235,S355", listed)
            Assert.True(done)
            enumVar.Flush()
            Assert.Equal("Steel", card.Value("Material"))
            Assert.Equal("S235,S355", card.Value("Grade"))
        End Sub

        <Fact>
        Public Sub PicksFromACsvListAreHandedToTheCallerAsNameValuePairs()
            Dim card As New Card007
            Dim csv = Path.Combine(Part016.Std016.NewFolder(), "materials.csv")
            File.WriteAllText(csv, "Steel;S235" & vbLf & "Steel;S355" & vbLf & """Alu; cast"";6061" & vbLf)
            Dim group As New DynamicListGroup("Materials", "", "", Type_DynamiqueList.Text, csv, "", "Material=Matter;Grade", ";", False, ";", Type_Query.OleDB, "", "", "")
            Dim seen As New List(Of String)
            ' As the properties tool (020) shows the list without a card and reads the picks back.
            Using show As New swffShow(card.Vault, Part016.Std016.Create(), group, Nothing)
                Dim answer = Card007.Answer({"Alu; cast", "6061"}, True, seen)
                Assert.Equal(DialogResult.OK, show.ShowDialog())
                answer.Dispose()
                Assert.Equal({"Steel,Alu; cast", "6061"}, seen.ToArray())
                Assert.Equal({"Material=Alu; cast", "Grade=6061"}, show.GetVarAndValuesControls().Select(Function(nv) nv.name & "=" & nv.value).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub ATextListKeepsItsAccentsAndPlusSigns()
            Dim card As New Card007
            Dim p = Path.Combine(Part016.Std016.NewFolder(), "finishes.txt")
            File.WriteAllText(p, "Peint+vernis" & vbLf & vbTab & "Gris clair" & vbLf & "Zingué" & vbLf & vbTab & "Électrolytique" & vbLf)
            Dim seen As New List(Of String)
            Using show As New swffShow(card.Vault, Part016.Std016.Create(), Group(p), Nothing)
                Dim answer = Card007.Answer({"Zingué", "Électrolytique"}, True, seen)
                Assert.Equal(DialogResult.OK, show.ShowDialog())
                answer.Dispose()
                Assert.Equal({"Peint+vernis,Zingué", "Électrolytique"}, seen.ToArray())
                Assert.Equal({"Material=Zingué", "Grade=Électrolytique"}, show.GetVarAndValuesControls().Select(Function(nv) nv.name & "=" & nv.value).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub OptionsPagePreviewsTheListOfAGroup()
            Dim card As New Card007
            Dim config As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            config.Configuration.DynamicList_GroupList = New List(Of DynamicListGroup) From {Group(TextSource())}
            Dim listed As String = Nothing
            Using host As New Form
                Dim page As New cuGroup With {.Dock = DockStyle.Fill}
                host.Controls.Add(page)
                host.Show()
                page.loadData(card.Vault, config, Part016.Std016.Create())
                CType(Card007.Find(page, "swflvGroup"), ListView).Items(0).Selected = True
                Dim ticks As Integer
                Dim t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       ticks += 1
                                       Dim f = Application.OpenForms.OfType(Of swffShow)().FirstOrDefault()
                                       If f Is Nothing OrElse (Not Card007.Ready(f) AndAlso ticks < 50) Then Return
                                       t.Stop()
                                       Try
                                           listed = String.Join(",", CType(Card007.Find(f, "swfcbValue001"), ComboBox).Items.Cast(Of Object))
                                       Catch ex As Exception
                                           listed = ex.Message
                                       End Try
                                       f.Close()
                                   End Sub
                t.Start()
                GetType(cuGroup).GetMethod("ToolStripButton1_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(page, {Nothing, EventArgs.Empty})
                t.Dispose()
            End Using
            Assert.Equal("Steel,Aluminium", listed)
        End Sub
    End Class
End Namespace

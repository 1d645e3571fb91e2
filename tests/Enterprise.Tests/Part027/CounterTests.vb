Imports System.IO
Imports System.Xml
Imports torneLix.RD.Tools.SmartCounter
Imports Xunit

Namespace Part027

    ''' <summary>The counters kept in the XML file store that the vault's dictionary names.</summary>
    Public Class CounterTests

        Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "SmartCounterTests-" & Guid.NewGuid().ToString("N"))
        Private Shared ReadOnly Counters As ClCounters = Start()
        Private Shared ReadOnly Library As New ClLightLibrary

        Private Shared Function Start() As ClCounters
            ' The daily backup of the store goes to %Temp%, which the PDM host's system always defines.
            If Environment.GetEnvironmentVariable("Temp") Is Nothing Then Environment.SetEnvironmentVariable("Temp", Path.GetTempPath())
            Directory.CreateDirectory(Path.Combine(Folder, "vault"))
            Dim stXml As String = Path.Combine(Folder, "SmartCounter.xml")
            File.WriteAllText(stXml, "<Counters></Counters>")
            Dim vault As New EPDM.Interop.epdm.EdmVault5
            vault.LoginAuto(Path.Combine(Folder, "vault"), 0)
            vault.GetDictionary("tormeLor-SmartCounter", True).StringSetAt("PathXmlSmartCounter", stXml)
            Return ClCounters.GetInstance(vault, False)
        End Function

        ''' <summary>Writes the counter into the store as the counter editor saves it.</summary>
        Private Shared Function Add(oCounter As clTypeCounter) As clTypeCounter
            SyncLock Counters
                Dim doc As New XmlDocument
                doc.Load(Counters._PathXmlCounter)
                doc.DocumentElement.AppendChild(oCounter.SaveCounter(doc, False, True))
                doc.Save(Counters._PathXmlCounter)
            End SyncLock
            Return oCounter
        End Function

        Private Shared Function NewCounter(stName As String, enType As clTypeCounter.enmTypeCounter, stStart As String, stValue As String,
                                           Optional stEnd As String = "", Optional stList As String = "") As clTypeCounter
            Return Add(New clTypeCounter(Library, stName, enType, stStart, stValue, "1", "000#", stEnd, stList))
        End Function

        <Fact>
        Public Sub NextValue_IsIssuedAndKeptInTheStore()
            Dim oCounter = NewCounter("Drawings", clTypeCounter.enmTypeCounter._Number, "1", "")
            Assert.Equal(Path.Combine(Folder, "SmartCounter.xml"), Counters._PathXmlCounter)
            Assert.Equal("0001", Counters.GetNextValue(oCounter.ID, New List(Of Tuple(Of String, String))))
            Assert.Equal("0002", Counters.GetNextValue(oCounter.ID, New List(Of Tuple(Of String, String))))
            Assert.Equal("2", Counters.GetCounterbyId(oCounter.ID).ValueCounter)
        End Sub

        <Fact>
        Public Sub Preview_GivesTheNextValueWithoutIssuingIt()
            Dim oCounter = NewCounter("Parts", clTypeCounter.enmTypeCounter._Number, "1", "41")
            Counters.bRefreshPreview = True
            Assert.Equal("0042", Counters.GetPreviewNextValue(oCounter.ID, ""))
            Assert.Equal("0042", Counters.GetPreviewNextValue(oCounter.ID, ""))
            Assert.Equal("41", Counters.GetCounterbyId(oCounter.ID).ValueCounter)
        End Sub

        <Fact>
        Public Sub Letters_AndLists_StepThroughTheirValues()
            Dim oLetters = NewCounter("Revisions", clTypeCounter.enmTypeCounter._Char, "A", "Z")
            Dim oList = NewCounter("Colours", clTypeCounter.enmTypeCounter._List, "Red", "Red", "", "Red;Green;Blue")
            Assert.Equal("AA", Counters.GetNextValue(oLetters.ID, New List(Of Tuple(Of String, String))))
            Assert.Equal("Green", Counters.GetNextValue(oList.ID, New List(Of Tuple(Of String, String))))
        End Sub

        <Fact>
        Public Sub Counters_AreListedAndLookedUp()
            Dim oCounter = NewCounter("Listed", clTypeCounter.enmTypeCounter._Number, "1", "")
            Assert.Contains("Listed", Counters.GetAllCounterName())
            Assert.Contains(Counters.GetAllCounter(), Function(c) c.ID = oCounter.ID AndAlso c.Name = "Listed")
            Assert.Null(Counters.GetCounterbyId("IDunknown"))
            Library.LoadXml("torneLix.RD.Tools.SmartCounter.NLSSmartCounter.xml")
            Assert.StartsWith(Library.Traduction2("msg018") & Library.Traduction2("msg021"), Counters.GetNextValue("IDunknown", New List(Of Tuple(Of String, String))) & "")
        End Sub

        <Fact>
        Public Sub Editor_ListsTheCounters_AndSavesAnEditedOne()
            Dim oCounter = NewCounter("EditedHere", clTypeCounter.enmTypeCounter._Number, "1", "")
            Using frm As New Form, editor As New UcSmartCounter
                frm.Controls.Add(editor)
                frm.Show()
                Assert.True(editor.LoadData(Library, CType(Counters._ovault, EPDM.Interop.epdm.EdmVault5), Counters))
                Dim combo = CType(editor.Controls.Find("swfcbCounter", True).Single(), ComboBox)
                Assert.Contains("EditedHere", combo.Items.Cast(Of String))
                combo.SelectedItem = "EditedHere"
                editor.Controls.Find("swftbValueStart", True).Single().Text = "500"
                Assert.True(editor.SaveData())
            End Using
            Assert.Equal("500", Counters.GetCounterbyId(oCounter.ID).StartCounter)
        End Sub

        <Fact>
        Public Sub SettingsWindow_OpensOnTheStoreOfTheVault()
            NewCounter("InSettings", clTypeCounter.enmTypeCounter._Number, "1", "")
            Using frm As New swffSettingsCounter()
                frm.Traduction(Library)
                frm.LoadData(Library, Counters._ovault, Nothing, "", "")
                frm.Show()
                Dim combo = CType(frm.Controls.Find("swfcbCounter", True).Single(), ComboBox)
                Assert.Contains("InSettings", combo.Items.Cast(Of String))
            End Using
        End Sub

        <Fact>
        Public Sub AutoCounter_KeepsOneValuePerName()
            Dim oCounter = New clTypeCounter(Library, "PerProject", clTypeCounter.enmTypeCounter._Number, "1", "", "1", "0#", "", "") With {
                .Auto = clTypeCounter.enmAuto._True, .AutoName = "P-<And><EPDM:Project>"}
            Add(oCounter)
            Dim lstA = New List(Of Tuple(Of String, String)) From {Tuple.Create("Project", "A")}
            Dim lstB = New List(Of Tuple(Of String, String)) From {Tuple.Create("Project", "B")}
            Assert.Equal("01", Counters.GetNextValue(oCounter.ID, lstA))
            Assert.Equal("02", Counters.GetNextValue(oCounter.ID, lstA))
            Assert.Equal("01", Counters.GetNextValue(oCounter.ID, lstB))
            Dim oStored = Counters.GetCounterbyId(oCounter.ID)
            Assert.Equal("2", oStored.ValueCounter("P-A"))
            Assert.Equal("1", oStored.ValueCounter("P-B"))
        End Sub

        <Fact>
        Public Sub Picker_ListsTheCountersAndPreviewsTheChosenOne()
            Dim oCounter = NewCounter("Picked", clTypeCounter.enmTypeCounter._Number, "5", "")
            Using picker As New ucListCounter
                picker.LoadData(CType(Counters._ovault, EPDM.Interop.epdm.EdmVault5))
                Assert.True(picker.m_SelectCounter(oCounter.ID))
                Assert.Equal(oCounter.ID, picker.m_IDSelectCounter)
                Assert.Equal("0005", picker.PreviewNewValue())
                Assert.False(picker.m_SelectCounter("IDunknown"))
            End Using
        End Sub

        ''' <summary>Reserves values as the range form does when its OK is pressed.</summary>
        Private Shared Function Reserve(oCounter As clTypeCounter, stName As String, iCount As Integer, ByRef stValues As String) As String
            Dim stScxml As String = Path.Combine(Folder, stName & ".scxml")
            Using frm As New frmRangeCounter(Library, Counters.GetAllCounter(), Counters._ovault, oCounter.Name, Counters)
                frm.NumericUpDown1.Value = iCount
                frm.swftbReserveName.Text = stName
                frm.swftbUserID.Text = "Admin"
                frm.swftbComment.Text = "for " & stName
                Assert.True(Counters.CreateReservRange(frm, Counters.GetCounterbyId(oCounter.ID), stScxml, Counters, Library, stValues))
            End Using
            Return stScxml
        End Function

        <Fact>
        Public Sub ReservedRange_IsWrittenToScxmlAndCsv_AndReadBack()
            Dim oCounter = NewCounter("Reserved", clTypeCounter.enmTypeCounter._Number, "1", "")
            Dim stValues As String = ""
            Dim stScxml As String = Reserve(oCounter, "Batch1", 3, stValues)
            Assert.Equal("0001;0002;0003", stValues)
            Assert.Equal("3", Counters.GetCounterbyId(oCounter.ID).ValueCounter)
            Assert.Equal("Batch1", Counters.GetCounterbyId(oCounter.ID)._lstRangeCounter.Single().Name)

            Dim oRange = Counters.GetRangeCounter(stScxml).Single()
            Assert.Equal(oCounter.ID, oRange.ID)
            Assert.True(oRange.RangeCounter)
            Assert.Equal("0001;0002;0003", oRange.List)

            Counters.CreateRangeValuesCSV("Reserved", "", "Batch1", 3, "Admin", "three", Date.Today, stValues, Folder, True)
            Dim lines = File.ReadAllLines(Path.Combine(Folder, "Batch1.csv"))
            Assert.Equal({"Reserved0001", "Reserved0002", "Reserved0003"}, lines.Skip(4).ToArray())
        End Sub

        <Fact>
        Public Sub ReservedRange_IsNotTaken_WhenItsFileCannotBeWritten()
            Dim oCounter = NewCounter("Unreserved", clTypeCounter.enmTypeCounter._Number, "1", "")
            Dim shown As New List(Of String)
            Using frm As New frmRangeCounter(Library, Counters.GetAllCounter(), Counters._ovault, oCounter.Name, Counters),
                  closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                shown.Add(f.Text)
                                                f.Close()
                                            Next
                                        End Sub
                frm.NumericUpDown1.Value = 2
                frm.swftbReserveName.Text = "Lost"
                frm.swftbUserID.Text = "Admin"
                closer.Start()
                Assert.False(Counters.CreateReservRange(frm, Counters.GetCounterbyId(oCounter.ID), Path.Combine(Folder, "missing", "Lost.scxml"), Counters, Library, ""))
            End Using
            Assert.Single(shown)
            Assert.Equal("", Counters.GetCounterbyId(oCounter.ID).ValueCounter)
        End Sub

        <Fact>
        Public Sub ListOfCounters_LevelsKeepTheirOwnListSeparator()
            Dim oSizes As New clhigthCounter(Library, "Sizes", clTypeCounter.enmTypeCounter._List, "S", "S", "1", "", "", "S,M,L", 1) With {.SeparatorList = ","}
            Dim oCounter = Add(New clTypeCounter(Library, "Sized", clTypeCounter.enmTypeCounter._ListOfCounter, "", "", "1", "", "", "") With {
                .HightCounter = New List(Of clhigthCounter) From {oSizes}})
            Assert.Equal(",", Counters.GetCounterbyId(oCounter.ID).HightCounter.Single().SeparatorList)
            Assert.Equal("M", Counters.GetNextValue(oCounter.ID, New List(Of Tuple(Of String, String))))
        End Sub

        <Fact>
        Public Sub Reservations_AreListedAndSearched()
            Dim oCounter = NewCounter("Watched", clTypeCounter.enmTypeCounter._Number, "1", "")
            Reserve(oCounter, "First", 2, "")
            Reserve(oCounter, "Second", 5, "")
            Using frm As New frmWatchReservations(Counters.GetCounterbyId(oCounter.ID), Library, Counters)
                frm.Show()
                Dim list = CType(frm.Controls.Find("swflvReserv", True).Single(), ListView)
                Assert.Equal({"First", "Second"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray())
                Assert.Equal("0007", list.Items(1).SubItems(4).Text)
                frm.Controls.Find("swftbSearch", True).Single().Text = "SECOND"
                Assert.Equal("Second", list.Items.Cast(Of ListViewItem).Single().SubItems(1).Text)
            End Using
        End Sub

        <Fact>
        Public Sub AddCounterDialog_ShowsTheNameBox()
            Using frm = CType(Activator.CreateInstance(GetType(UcSmartCounter).Assembly.GetType("torneLix.RD.Tools.SmartCounter.frmAddTypeCounter")), Form)
                frm.Show()
                Dim box = frm.Controls.Find("swftxtName", True).Single()
                Assert.Same(box, frm.GetChildAtPoint(New Drawing.Point(box.Left + 5, box.Top + 5)))
            End Using
        End Sub

        <Fact>
        Public Sub Options_KeepTheStoredSqlDatabaseName()
            Dim stStored = Counters._sDatabaseNameSQL, stShown As String = Nothing
            Counters._sDatabaseNameSQL = "Counters2024"
            Try
                Using settings As New ucSettingsCounter, closer As New Timer With {.Interval = 200}
                    AddHandler closer.Tick, Sub()
                                                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.Name = "swffOptions").ToList()
                                                    stShown = f.Controls.Find("swftxtDatabaseName", True).Single().Text
                                                    f.Close()
                                                Next
                                            End Sub
                    closer.Start()
                    settings.Process_swfbOptions(Library, Counters)
                End Using
            Finally
                Counters._sDatabaseNameSQL = stStored
            End Try
            Assert.Equal("Counters2024", stShown)
        End Sub

    End Class

End Namespace

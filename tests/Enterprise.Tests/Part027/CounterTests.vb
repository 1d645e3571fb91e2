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

        <Fact>
        Public Sub ReservedRange_IsWrittenToScxmlAndCsv_AndReadBack()
            Dim oCounter = NewCounter("Reserved", clTypeCounter.enmTypeCounter._Number, "1", "")
            Dim stScxml As String = Path.Combine(Folder, "Batch1.scxml")
            Dim stValues As String = ""
            Using frm As New frmRangeCounter(Library, Counters.GetAllCounter(), Counters._ovault, "Reserved", Counters)
                frm.NumericUpDown1.Value = 3
                frm.swftbReserveName.Text = "Batch1"
                frm.swftbUserID.Text = "Admin"
                frm.swftbComment.Text = "three"
                Assert.True(Counters.CreateReservRange(frm, Counters.GetCounterbyId(oCounter.ID), stScxml, Counters, Library, stValues))
            End Using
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

    End Class

End Namespace

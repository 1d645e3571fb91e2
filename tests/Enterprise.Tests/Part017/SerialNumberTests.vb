' Holds Addin017, helpers that reach the add-in's private steps, and the serial-number tests that
' use them. Create gives a new add-in the cached vault, Data adds a file to the vault root and
' returns the command data the host would send, and Var reads one of that file's card variables
' back. Serial builds a counter store in a temporary XML file, points the vault at it and replaces
' the process-wide ClCounters instance; Dispose puts back the instance in use at construction. The
' tests drive SerialService and the card-button handlers and check the numbers and names left on
' files.
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports torneLix.RD.Tools.SmartCounter
Imports Xunit

Namespace Part017

    ''' <summary>Behind the licence check: the add-in's private steps, given the objects its checks let through.</summary>
    Friend Module Addin017

        Function Invoke(addIn As TorteLin.myPDMtools.Generate, name As String, ParamArray args() As Object) As Object
            ' GetMethod by name finds a non-public instance method. An overloaded name would throw
            ' AmbiguousMatchException, and a missing one returns Nothing, which then fails at
            ' Invoke.
            Dim m = GetType(TorteLin.myPDMtools.Generate).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance)
            Return m.Invoke(addIn, args)
        End Function

        ''' <summary>The add-in once OnCmd has cached the vault.</summary>
        Function Create(vault As IEdmVault5) As TorteLin.myPDMtools.Generate
            Dim g As New TorteLin.myPDMtools.Generate()
            ' Setting the private _riedmGlobalVault field gives the add-in the vault that OnCmd
            ' would have cached, so its private steps can run directly.
            GetType(TorteLin.myPDMtools.Generate).GetField("_riedmGlobalVault", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(g, vault)
            Return g
        End Function

        ''' <summary>A file of the vault root, as the host sends it in a command's data.</summary>
        Function Data(vault As EdmVault5, name As String, Optional checkIn As Boolean = True) As EdmCmdData()
            Dim src = Path.Combine(Part016.Std016.NewFolder(), name)
            File.WriteAllText(src, name)
            Dim f As IEdmFile5 = vault.GetObject(EdmObjectType.EdmObject_File, vault.RootFolder.AddFile(0, src))
            If checkIn Then f.UnlockFile(0, "added")
            ' Only the file and folder IDs are filled, and mbsStrData1 is an empty string rather
            ' than Nothing.
            Return {New EdmCmdData With {.mlObjectID1 = f.ID, .mlObjectID2 = vault.RootFolder.ID, .mbsStrData1 = ""}}
        End Function

        ''' <summary>The vault's database as the PDM client records it for the user, and usage statistics turned off as the user can.</summary>
        Sub Client(std As myPDMStandard2013.Standard, vault As EdmVault5)
            ' Records the vault's database the same way the licence test does, then saves the
            ' statistics checkbox as checked under MyCADpassport.
            Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Vaults\" & vault.Name)
                key.SetValue("DbServer", "localhost")
                key.SetValue("DbName", vault.Name)
            End Using
            std.mcmyCAD.SaveXMLSetting("Settings", "swfcbStatTools.Checked", "True", "2025", "MyCADpassport")
        End Sub

        Function Var(vault As EdmVault5, data As EdmCmdData(), name As String) As String
            Dim v As Object = Nothing
            CType(vault.GetObject(EdmObjectType.EdmObject_File, data(0).mlObjectID1), IEdmFile5).GetEnumeratorVariable().GetVar(name, "", v)
            ' An unset variable reads as an empty string.
            Return If(v Is Nothing, "", CStr(v))
        End Function
    End Module

    ''' <summary>Serial numbers: given when files are added and from a card's buttons, and files renamed after them.</summary>
    Public Class SerialNumberTests
        Implements IDisposable

        Private ReadOnly _vault As EdmVault5 = Part016.Vault016.NewVault()
        Private ReadOnly _std As myPDMStandard2013.Standard = Part016.Std016.Create()
        Private ReadOnly _config As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
        ' The counters' store is one for the process: this vault's is used here, the one before it afterwards.
        Private Shared ReadOnly Instance As FieldInfo = GetType(ClCounters).GetField("instance", BindingFlags.NonPublic Or BindingFlags.Static)
        ''' <summary>
        ''' xUnit builds one instance per test and disposes it afterwards, so each test's store is
        ''' swapped back for the one in use before it.
        ''' </summary>
        Private ReadOnly _counters As Object = Instance.GetValue(Nothing)

        Public Sub Dispose() Implements IDisposable.Dispose
            Instance.SetValue(Nothing, _counters)
        End Sub

        ''' <summary>A serial "PN-&lt;counter&gt;" kept in variable Number, its counter in variable Counter, from a new counter of the store.</summary>
        Private Function Serial(name As String) As TaskConfigData.clSerialNumber
            ' "Temp" is set only when missing, to the system temporary path, before the counter
            ' store is built.
            If Environment.GetEnvironmentVariable("Temp") Is Nothing Then Environment.SetEnvironmentVariable("Temp", Path.GetTempPath())
            Dim store = Path.Combine(Part016.Std016.NewFolder(), "SmartCounter.xml")
            File.WriteAllText(store, "<Counters></Counters>")
            _vault.GetDictionary("tormeLor-SmartCounter", True).StringSetAt("PathXmlSmartCounter", store)
            ' The dictionary points the store at this XML file. Clearing the static instance makes
            ' GetInstance build a new store that reads this file.
            Instance.SetValue(Nothing, Nothing)
            Dim counters = ClCounters.GetInstance(_vault, False)
            ' A numeric counter with format "000#"; the tests show its values as 0001, then 0002.
            Dim counter As New clTypeCounter(New ClLightLibrary, name, clTypeCounter.enmTypeCounter._Number, "1", "", "1", "000#", "", "")
            Dim doc As New XmlDocument
            doc.Load(counters._PathXmlCounter)
            ' The counter is written straight into the store's file, where the new store instance
            ' finds it.
            doc.DocumentElement.AppendChild(counter.SaveCounter(doc, False, True))
            doc.Save(counters._PathXmlCounter)
            ' The two card variables, as the vault defines them.
            Dim card = CType(_vault.GetObject(EdmObjectType.EdmObject_File, Data(_vault, "template.txt", False)(0).mlObjectID1), IEdmFile5).GetEnumeratorVariable()
            ' Setting both variables on a template file makes the vault know Number and Counter,
            ' whose IDs are read below.
            card.SetVar("Number", "", "") : card.SetVar("Counter", "", "") : card.Flush()
            ' In "PN-|Counter#<id>|", the part between bars becomes the counter's value, so
            ' counter 1 gives PN-0001. Number gets the whole serial and Counter gets the bare
            ' value.
            Dim s As New TaskConfigData.clSerialNumber(name, "PN-|Counter#" & counter.ID & "|", "", "Number", "Counter", False, "", False, "", False, "", False, False, False, 0, 0, TaskConfigData.SerialNumberConfiguration.FirstConfig)
            s.VarSaveCounterID = _vault.GetVariable("Counter").ID
            s.VarSerialNumberID = CStr(_vault.GetVariable("Number").ID)
            ' The list is replaced, so only this serial is configured.
            _config.Configuration.SerialNumber_lst = New List(Of TaskConfigData.clSerialNumber) From {s}
            Return s
        End Function

        Private Function Service() As TorteLin.SerialNumber.SerialService
            ' Each call makes a new service, but _config and the counter store are shared, so
            ' numbering carries on from call to call.
            Return New TorteLin.SerialNumber.SerialService With {._myPDMStandard = _std, ._riedmGlobalVault = _vault, ._rcmConfigManagement = _config}
        End Function

        <Fact>
        Public Sub AddedFilesGetTheNextNumbersAndKeepTheirs()
            Serial("Parts")
            Dim a = Data(_vault, "a.sldprt", False)
            Dim b = Data(_vault, "b.sldprt", False)
            Dim cmd As New EdmCmd With {.mpoVault = _vault, .meCmdType = EdmCmdType.EdmCmd_PreAdd}

            ' On PreAdd, a gets 0001 and b gets the next value, 0002.
            Assert.True(Service().ProcessSerialNumber(cmd, a, False, False))
            Assert.True(Service().ProcessSerialNumber(cmd, b, False, False))

            Assert.Equal("PN-0001", Var(_vault, a, "Number"))
            Assert.Equal("0001", Var(_vault, a, "Counter"))
            Assert.Equal("PN-0002", Var(_vault, b, "Number"))
            ' Added again, a numbered file keeps its number.
            Service().ProcessSerialNumber(cmd, a, False, False)
            Assert.Equal("PN-0001", Var(_vault, a, "Number"))
        End Sub

        <Fact>
        Public Sub CardButtonsAllocateThenRecomputeTheNumberOnTheCard()
            Dim s = Serial("Button")
            Dim a = Data(_vault, "a.sldprt", False)
            Dim addIn = Addin017.Create(_vault)
            Dim file As IEdmFile5 = _vault.GetObject(EdmObjectType.EdmObject_File, a(0).mlObjectID1)
            ' The comment names the serial, Button, after "SerialNumber.Increment.". mpoExtra
            ' carries the card's variables and is fetched fresh before each call.
            Dim cmd As New EdmCmd With {.mpoVault = _vault, .meCmdType = EdmCmdType.EdmCmd_CardButton, .mbsComment = "SerialNumber.Increment.Button.silent", .mpoExtra = file.GetEnumeratorVariable()}

            Addin017.Invoke(addIn, "StartSerialNumberIncrement", cmd, a, _std, _config)
            Assert.Equal("PN-0001", Var(_vault, a, "Number"))
            cmd.mpoExtra = file.GetEnumeratorVariable()
            Addin017.Invoke(addIn, "StartSerialNumberIncrement", cmd, a, _std, _config)
            Assert.Equal("PN-0002", Var(_vault, a, "Number"))

            ' Only the prefix changes, and the counter reference after "#" is kept. Update
            ' rebuilds Number from the stored counter value, so the second number gives PX-0002
            ' without taking a new one.
            s.Format = "PX-|Counter#" & s.Format.Split("#"c)(1)
            cmd.mbsComment = "SerialNumber.Update.Button"
            cmd.mpoExtra = file.GetEnumeratorVariable()
            Addin017.Invoke(addIn, "StartSerialNumberUpdate", cmd, a, _std, _config)
            Assert.Equal("PX-0002", Var(_vault, a, "Number"))
        End Sub

        <Fact>
        Public Sub RenameGivesCheckedInFilesTheirSerialNumberAsName()
            Dim s = Serial("Rename")
            Dim files = {Data(_vault, "a.sldprt", False), Data(_vault, "b.sldprt", False), Data(_vault, "c.sldprt", False)}
            For Each d In files.Take(2)
                Dim card = CType(_vault.GetObject(EdmObjectType.EdmObject_File, d(0).mlObjectID1), IEdmFile5).GetEnumeratorVariable()
                ' a and b both carry PN-0007, while c has no number.
                card.SetVar("Number", "", "PN-0007") : card.Flush()
            Next
            Dim report = Part016.Report016.Create(Part016.Std016.NewFolder())
            Dim ok = report.AddGroup("OK"), errors = report.AddGroup("KO"), filtered = report.AddGroup("Filter")

            Dim renamed As New List(Of String)
            For Each d In files
                Dim f As IEdmFile8 = _vault.GetObject(EdmObjectType.EdmObject_File, d(0).mlObjectID1)
                ' Each file is checked in before RenameFilePDM, which is given the error, OK and
                ' filter groups.
                f.UnlockFile(0, "in")
                Service().RenameFilePDM(f, _vault.RootFolder, s, Nothing, errors, ok, filtered)
                renamed.Add(CType(_vault.GetObject(EdmObjectType.EdmObject_File, d(0).mlObjectID1), IEdmFile5).Name)
            Next

            ' The second file with that number takes the next free name; the file with none is reported.
            Assert.Equal({"PN-0007.sldprt", "PN-0007-1.sldprt", "c.sldprt"}, renamed.ToArray())
            Assert.Equal(2, ok.GetItems().Count)
            ' The file with no number keeps its name and is the single error, listed by its full
            ' path in the root.
            Assert.Equal(Path.Combine(_vault.RootFolderPath, "c.sldprt"), Assert.Single(errors.GetItems()).NameFile)
        End Sub

        <Fact>
        Public Sub RenamingChildFilesTakesTheReferencesAndTheirDrawings()
            ' These CAD files are added without being checked in.
            Dim add = Function(name As String, body As String) As IEdmFile5
                          Dim src = Path.Combine(Part016.Std016.NewFolder(), name)
                          File.WriteAllText(src, "<CadDocument version=""2015""><Summary/><Properties/><Configuration name=""Default""/>" & body & "</CadDocument>")
                          Return _vault.GetObject(EdmObjectType.EdmObject_File, _vault.RootFolder.AddFile(0, src))
                      End Function
            Dim part = add("bracket.sldprt", "")
            Dim drawing = add("bracket.slddrw", "<Reference path=""bracket.sldprt""/>")
            Dim asm = add("frame.sldasm", "<Reference path=""bracket.sldprt""/>")
            Using form As New TorteLin.SerialNumber.swffRename()
                ' The field search includes public and non-public fields, so it finds
                ' myPDMStandard either way.
                GetType(TorteLin.SerialNumber.swffRename).GetField("myPDMStandard", BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).SetValue(form, _std)
                Dim children As New List(Of TorteLin.SerialNumber.swffRename.FileAndParent)
                ' Starting from the assembly at depth 0 in the root folder, GetReferencedFiles
                ' collects the files it references into children, giving only the part.
                GetType(TorteLin.SerialNumber.swffRename).GetMethod("GetReferencedFiles", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form,
                    {Nothing, New TorteLin.SerialNumber.swffRename.FileAndParent(asm, _vault.RootFolder), 0, _vault.RootFolder.Name, children})

                Assert.Equal(part.ID, Assert.Single(children).EpdmFile.ID)
                ' GetDrawDocument then finds the drawing that references that part.
                Assert.Equal(drawing.ID, Assert.Single(form.GetDrawDocument(_vault, children(0))).EpdmFile.ID)
            End Using
        End Sub

    End Class

End Namespace

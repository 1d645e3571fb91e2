Imports System.IO
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMSWManager
Imports PDMViewer
Imports Xunit

Namespace Part014

    ''' <summary>The viewer's helper as its form builds it (translations of the viewer, document manager), on CAD documents of the stand-in.</summary>
    Friend Module Viewer014
        Function Info() As clInfo
            rd_Global.GetRDStandard = Part016.Std016.Create()
            Dim s = Part016.Std016.Create(1)
            Dim nls = Path.Combine(Part016.Std016.NewFolder(), "NLSViewer.xml")
            Using r = GetType(clInfo).Assembly.GetManifestResourceStream("PDMViewer.NLSViewer.xml"), w = File.Create(nls)
                r.CopyTo(w)
            End Using
            s.mcmyCAD.LoadXmlFromPath(nls)
            Return New clInfo(s, New SWDocumentManager("key", Nothing, ""))
        End Function

        Function Write(ByVal folder As String, ByVal name As String, ByVal body As String) As String
            Dim p = Path.Combine(folder, name)
            File.WriteAllText(p, "<CadDocument version=""2015"">" & body & "</CadDocument>")
            Return p
        End Function

        Function Rows(ByVal lv As ListView) As String()
            Return lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text))).ToArray()
        End Function
    End Module

    Public Class ViewerInfoTests

        <Fact>
        Public Sub PropertiesAreShownForTheDocumentAndEachConfiguration()
            Dim info = Viewer014.Info()
            Dim part = Viewer014.Write(Part016.Std016.NewFolder(), "bracket.sldprt",
                "<Properties><Property name=""Material"" type=""text"" value=""Steel""/></Properties>" &
                "<Configuration name=""Default"" active=""true""/><Configuration name=""Alt""><Property name=""Finish"" type=""text"" value=""Painted""/></Configuration>")
            Dim configs As New ComboBox, configsPdm As New ComboBox, lv As New ListView
            Assert.True(info.DefineConfigurationsList(configs, configsPdm, part))
            Assert.Equal({"Custom properties", "Default", "Alt"}, configs.Items.Cast(Of String).ToArray())
            Assert.Equal({"@", "Default", "Alt"}, configsPdm.Items.Cast(Of String).ToArray())
            Assert.True(info.GetListProperties(lv, part, configs.Text))
            Assert.Equal({"Material|Text|Steel|Steel"}, Viewer014.Rows(lv))
            Assert.True(info.GetListProperties(lv, part, "Alt"))
            Assert.Equal({"Finish|Text|Painted|Painted"}, Viewer014.Rows(lv))
        End Sub

        <Fact>
        Public Sub SummaryAndFileInformationAreRead()
            Dim info = Viewer014.Info()
            Dim part = Viewer014.Write(Part016.Std016.NewFolder(), "bracket.sldprt", "<Summary Author=""Ann"" Title=""Bracket"" Keywords=""steel""/>")
            Dim lv As New ListView
            Assert.True(info.DefineSummary(lv, part))
            Assert.Contains("Author|Ann", Viewer014.Rows(lv))
            Assert.Contains("Keywords|steel", Viewer014.Rows(lv))
            Assert.Contains("Title|Bracket", Viewer014.Rows(lv))
            info.DefineInfoFile(lv, part)
            Assert.Contains("Name|bracket.sldprt", Viewer014.Rows(lv))
            Assert.Contains("Folder|" & Path.GetDirectoryName(part), Viewer014.Rows(lv))
            Assert.False(info.DefineSummary(lv, part & ".missing"))
            Assert.False(lv.Enabled)
        End Sub

        <Fact>
        Public Sub ReferencesAreIntactOrBrokenAndWhereUsedFindsTheDrawing()
            Dim info = Viewer014.Info()
            Dim folder = Part016.Std016.NewFolder()
            Dim part = Viewer014.Write(folder, "bracket.sldprt", "<Configuration name=""Default"" active=""true""/>")
            Dim missing = Path.Combine(folder, "gone.sldprt")
            Dim drawing = Viewer014.Write(folder, "bracket.slddrw", "<Reference path=""" & part & """/><Reference path=""" & missing & """/>")
            Dim lv As New ListView
            info.ReferencesExterne(drawing, lv)
            Assert.Equal({"Part|" & part & "|Intact", "Part|" & missing & "|Broken"}, Viewer014.Rows(lv))
            info.DefineWhereUsed(lv, part, folder, New ProgressBar)
            Assert.Equal({"Drawing|" & drawing & "|Found"}, Viewer014.Rows(lv))
        End Sub

        <Fact>
        Public Sub VaultReferencesReportSuccessOnlyForAVaultFile()
            Dim info = Viewer014.Info()
            Dim vault = Part016.Vault016.NewVault()
            Part016.Vault016.AddFile(vault, "bracket.sldprt")
            Dim refs As New ListView, used As New ListView
            Assert.True(info.AllReferencesPDM(Path.Combine(vault.RootFolderPath, "bracket.sldprt"), refs, used, vault))
            Assert.False(info.AllReferencesPDM(Path.Combine(vault.RootFolderPath, "gone.sldprt"), refs, used, vault))
        End Sub

        <Fact>
        Public Sub DataCardValuesOfTheVaultFileAreListed()
            Dim info = Viewer014.Info()
            Dim vault = Part016.Vault016.NewVault()
            Dim f = Part016.Vault016.AddFile(vault, "bracket.sldprt")
            Dim vars As IEdmEnumeratorVariable5 = f.File.GetEnumeratorVariable()
            vars.SetVar("Number", "@", "N-42")
            vars.SetVar("Description", "@", "Bracket")
            vars.CloseFile(True)
            ' The card of the part files, as the vault's data file defines cards: two edit boxes and a label.
            Dim data = Path.Combine(vault.RootFolderPath, "vault.pdm.xml")
            Dim x = XDocument.Load(data)
            If x.Root.Element("cards") Is Nothing Then x.Root.Add(<cards/>)
            x.Root.Element("cards").Add(<card id="900" name="Part" extensions="sldprt">
                                            <control id="901" name="Number" type="4" variable="Number"/>
                                            <control id="902" name="Title" type="1"/>
                                            <control id="903" name="Description" type="4" variable="Description"/>
                                        </card>)
            x.Save(data)
            File.SetLastWriteTimeUtc(data, DateTime.UtcNow.AddSeconds(5))
            Dim lv As New ListView
            info.DefineInfoPDM(lv, Path.Combine(vault.RootFolderPath, "bracket.sldprt"), vault, "@")
            Assert.Equal({"Number|N-42", "Description|Bracket"}, Viewer014.Rows(lv))
            info.DefineInfoPDM(lv, Path.Combine(vault.RootFolderPath, "bracket.sldprt"), Nothing, "@")
            Assert.Empty(Viewer014.Rows(lv))
            Assert.False(lv.Enabled)
        End Sub

        <Fact>
        Public Sub AddressListKeepsTheLastOpenedFileFirstAndOnlyViewableFiles()
            Dim info = Viewer014.Info()
            Dim address As New ComboBox
            info.AddFileToList(address, "C:\a\one.sldprt")
            info.AddFileToList(address, "C:\a\two.easm")
            info.AddFileToList(address, "C:\a\one.sldprt")
            info.AddFileToList(address, "C:\a\notes.txt")
            Assert.Equal({"C:\a\one.sldprt", "C:\a\two.easm"}, address.Items.Cast(Of String).ToArray())
            Assert.Equal("C:\a\one.sldprt", address.Text)
            Assert.True(info.isValideFile("C:\a\plan.DWG"))
            Assert.False(info.isValideFile("C:\a\notes.txt"))
        End Sub

        <Fact>
        Public Sub ThePropertyListOfANewerCadVersionIsFound()
            Dim folder = Part016.Std016.NewFolder()
            File.WriteAllText(Path.Combine(folder, "properties.txt"), "Material")
            Dim key = "Software\SolidWorks\SolidWorks 2020"
            Try
                Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(key & "\ExtReferences")
                    k.SetValue("Custom Property Folders", folder)
                End Using
                Assert.Equal(Path.Combine(folder, "properties.txt"), Viewer014.Info().GetPropertiesPathName())
            Finally
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(key)
            End Try
        End Sub

    End Class

End Namespace

Imports System.IO
Imports System.Runtime.Serialization
Imports myPDMStandard2013
Imports Xunit

Namespace Part016

    ''' <summary>The library's facade as its callers build it, once its password check has let it through.</summary>
    Friend Module Std016
        Function Create(Optional ByVal language As Integer = 1) As Standard
            Dim s = CType(FormatterServices.GetUninitializedObject(GetType(Standard)), Standard)
            s.mcMath = New clMath
            s.mcDisplay = New clDisplay
            s.mcStrings = New clStrings
            s.mcRegister = New clRegister()
            s.mcStandard = New clStandard(s.mcRegister)
            s.mcIO = New clIO(s.mcRegister)
            s.mcPdm = New clPDM(s)
            s.mcmyCAD = New clmyCAD(s.mcRegister, s.mcStrings, s.mcStandard, s.mcIO, s.mcMath, s.mcPdm, Standard.VERSION, language)
            s.mcControl = New clControl(s.mcmyCAD)
            s.mcTaskPlanner = New ClTaskPlanner(s.mcIO, s.mcRegister)
            ' The translations the constructor loads by name, from the library's own resources.
            Dim nls = Path.Combine(NewFolder(), "NLSTraduction.xml")
            Using r = GetType(Standard).Assembly.GetManifestResourceStream("myPDMStandard2013.NLSTraduction.xml"), w = File.Create(nls)
                r.CopyTo(w)
            End Using
            s.mcmyCAD.LoadXmlFromPath(nls)
            s.iLanguage = language
            s.pLanguage = s.mcmyCAD.Language
            Return s
        End Function

        Function NewFolder() As String
            Dim d = Path.Combine(Path.GetTempPath(), "e016-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(d)
            Return d
        End Function
    End Module

    Public Class StandardTests

        <Fact>
        Public Sub WrongPasswordIsRefused()
            Dim ex = Assert.Throws(Of Exception)(Function() New Standard("not the password", 1))
            Assert.Contains("Invalid password", ex.Message)
        End Sub

        <Fact>
        Public Sub LogFileTakesMessagesAndErrors()
            Dim s = Std016.Create()
            Dim folder = Std016.NewFolder()
            Assert.NotNull(s.CreateLogFile("Tests", folder, 5))
            Assert.True(s.myCAD_WriteInLog("first step done"))
            Try
                Throw New InvalidOperationException("vault not reachable")
            Catch ex As Exception
                s.ralreTia_WriteErrInLog(ex, Err)
            End Try
            Dim text = s.GetLogString()
            Assert.Equal(folder, Path.GetDirectoryName(s.LogPath))
            Assert.Contains("first step done", text)
            Assert.Contains("Message : vault not reachable", text)
        End Sub

        <Fact>
        Public Sub OldLogFilesArePurged()
            Dim s = Std016.Create()
            Dim folder = Std016.NewFolder()
            Dim old = Path.Combine(folder, "old.log")
            File.WriteAllText(old, "x")
            File.SetCreationTime(old, Now.AddDays(-10))
            File.SetLastWriteTime(old, Now.AddDays(-10))
            Dim recent = Path.Combine(folder, "recent.log")
            File.WriteAllText(recent, "x")
            s.DeleteLogFile(folder, 5)
            Assert.False(File.Exists(old))
            Assert.True(File.Exists(recent))
        End Sub

        <Fact>
        Public Sub TextsAreTranslatedWithFallbackToEnglish()
            Dim s = Std016.Create(0)
            Assert.Equal("fr", s.pLanguage)
            Assert.Equal("Le fichier A.sldprt est passé à l'état Approuvé", s.mcmyCAD.Traduction2("Message19", "A.sldprt", "Approuvé"))
            s.SetLanguage(2)
            Assert.Equal("The file A.sldprt moved to the state Released", s.mcmyCAD.Traduction2("Message19", "A.sldprt", "Released"))
            Assert.Equal("", s.mcmyCAD.Traduction2("NoSuchLabel"))
        End Sub

        <Fact>
        Public Sub SettingsAreSavedAndReadBackWithFolderPlaceholders()
            Dim s = Std016.Create()
            Dim folder = Std016.NewFolder()
            Dim target = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Exports")
            s.mcmyCAD.SaveXMLSetting("Settings", "swfTbPathExport.Text", target, "2025", "Tests", folder)
            Assert.Equal(target, s.mcmyCAD.GetXMLSetting("Settings", "swfTbPathExport.Text", "", "2025", "Tests", folder))
            Assert.DoesNotContain(target, File.ReadAllText(Path.Combine(folder, "DataSettings.xml")))
            Assert.Equal("default", s.mcmyCAD.GetXMLSetting("Settings", "Missing.Text", "default", "2025", "Tests", folder))
        End Sub

        <Fact>
        Public Sub SettingsOfThePreviousVersionAreReadUntilTheNewOneHasItsOwn()
            Dim s = Std016.Create()
            Dim product = "Tests-" & Guid.NewGuid().ToString("N")
            s.mcmyCAD.SaveXMLSetting("Settings", "swfcbStatTools.Checked", "False", "2024", product)
            Assert.Equal("False", s.mcmyCAD.GetXMLSetting("Settings", "swfcbStatTools.Checked", "True", "2025", product))
            s.mcmyCAD.SaveXMLSetting("Settings", "swfcbStatTools.Checked", "True", "2025", product)
            Assert.Equal("True", s.mcmyCAD.GetXMLSetting("Settings", "swfcbStatTools.Checked", "", "2025", product))
            Directory.Delete(Path.GetDirectoryName(s.mcmyCAD.GetXMLSettingPath("2025", product)), True)
            Directory.Delete(Path.GetDirectoryName(s.mcmyCAD.GetXMLSettingPath("2024", product)), True)
        End Sub

        <Fact>
        Public Sub WindowPlaceIsKept()
            Dim s = Std016.Create()
            Dim folder = Std016.NewFolder()
            Using f As New Form With {.Name = "frmTest", .StartPosition = FormStartPosition.Manual, .Left = 40, .Top = 30, .Width = 500, .Height = 300}
                s.mcControl.SaveFormState(f, "", "2025", "Tests", folder)
            End Using
            Using g As New Form With {.Name = "frmTest"}
                s.mcControl.GetFormState(g, "", "2025", "Tests", folder)
                Assert.Equal(New Rectangle(40, 30, 500, 300), g.Bounds)
            End Using
        End Sub

        <Fact>
        Public Sub TextEncodingNeedsTheSameKey()
            Dim s = Std016.Create()
            Dim coded = s.EncodingText("vault:Prod;user:admin", "K1")
            Assert.NotEqual("vault:Prod;user:admin", coded)
            Assert.Equal("vault:Prod;user:admin", s.DecodingText(coded, "K1"))
            Assert.NotEqual("vault:Prod;user:admin", s.DecodingText(coded, "K2"))
        End Sub

        <Fact>
        Public Sub WildcardMatching()
            Dim s = Std016.Create()
            Assert.True(s.mcStrings.CheckEgalityWithJoker("PART-001.SLDPRT", "PART-*.SLDPRT"))
            Assert.False(s.mcStrings.CheckEgalityWithJoker("ASM-001.SLDASM", "PART-*.SLDPRT"))
        End Sub

        <Fact>
        Public Sub PerUserRegistryValues()
            Dim s = Std016.Create()
            Dim key = "Software\EnterpriseTests\" & Guid.NewGuid().ToString("N")
            Assert.True(s.mcRegister.SetValue(clRegister.e_RootRegistry.CurrentUser, key, "Path", "C:\Vault"))
            Assert.Equal("C:\Vault", s.mcRegister.GetValue(clRegister.e_RootRegistry.CurrentUser, key, "Path"))
            Assert.True(s.mcRegister.KeyExist(clRegister.e_RootRegistry.CurrentUser, key))
        End Sub

        <Fact>
        Public Sub WildcardsWithSeveralStarsMatchEachPart()
            Dim s = Std016.Create()
            Assert.True(s.mcStrings.CheckEgalityWithJoker("ASM-PRJ1-PART-001", "*PRJ1*PART*"))
            Assert.True(s.mcStrings.CheckEgalityWithJoker("PART-001-A.SLDPRT", "PART-*-*.SLDPRT"))
            Assert.False(s.mcStrings.CheckEgalityWithJoker("REV", "REV*REV"))
        End Sub

        <Fact>
        Public Sub ARenamedRegistryKeyKeepsItsValuesAsStored()
            Dim s = Std016.Create()
            Environment.SetEnvironmentVariable("E016_TOOLS", Std016.NewFolder())
            Using parent = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\EnterpriseTests\" & Guid.NewGuid().ToString("N"))
                Using k = parent.CreateSubKey("Sysaza")
                    k.SetValue("AddInPath", "%E016_TOOLS%\AddIn.dll", Microsoft.Win32.RegistryValueKind.ExpandString)
                End Using
                Assert.True(s.mcRegister.RenameSubKey(parent, "Sysaza", "Sysaza-PDM"))
                Assert.Null(parent.OpenSubKey("Sysaza"))
                Using k = parent.OpenSubKey("Sysaza-PDM")
                    Assert.Equal("%E016_TOOLS%\AddIn.dll", k.GetValue("AddInPath", Nothing, Microsoft.Win32.RegistryValueOptions.DoNotExpandEnvironmentNames))
                End Using
            End Using
        End Sub

    End Class

End Namespace

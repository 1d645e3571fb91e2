Imports System.IO
Imports System.Runtime.Serialization
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports Xunit
Imports myPDMSWManager
Imports myPDMSWManager.myPDMSolidWorks
Imports SwApplication = myPDMSWManager.myPDMSolidWorks.Application

Namespace Part013

    ''' <summary>CAD documents for the stand-in, and 013's shared Standard as 016's tests make it, from behind its password check.</summary>
    Friend Module Cad013
        Private Folder As String

        Friend Function Dir() As String
            If Folder Is Nothing Then
                Folder = Path.Combine(Path.GetTempPath(), "p013-" & Guid.NewGuid().ToString("N"))
                Directory.CreateDirectory(Folder)
                rd_Global.GetRDStandard = Part016.Std016.Create()
            End If
            Return Folder
        End Function

        ''' <summary>A part with a custom property and two configurations, and a drawing of its "Alt" configuration on two sheets.</summary>
        Friend Function Part() As String
            Return Write("bracket.sldprt", "<Properties><Property name=""Material"" type=""text"" value=""Steel""/></Properties>" &
                         "<Configuration name=""Default"" active=""true""/><Configuration name=""Alt""/>")
        End Function

        Friend Function Drawing(part As String) As String
            Return Write("bracket.slddrw", "<Properties/><Reference path=""" & part & """ configuration=""Alt""/>" &
                         "<Sheet name=""Sheet1"" paper=""6"" width=""0.42"" height=""0.297""><View name=""View1"" document=""" & part & """ configuration=""Alt""/>" &
                         "<Table name=""BOM1"" type=""BOM""><Row><Cell>1</Cell><Cell>bracket</Cell></Row></Table></Sheet>" &
                         "<Sheet name=""Sheet2"" paper=""6"" width=""0.297"" height=""0.21""/>")
        End Function

        Friend Function Write(name As String, body As String) As String
            Dim p = Path.Combine(Dir(), name)
            File.WriteAllText(p, "<CadDocument version=""2015""><Summary/>" & body & "</CadDocument>")
            Return p
        End Function

        Friend Function StartProcess(name As String) As Process
            Dim exe = Path.Combine(Dir(), name)
            If Not File.Exists(exe) Then File.Copy("/bin/sleep", exe)
            Dim p = Process.Start(exe, "60")
            ' Until the new process has loaded its program it is not listed under its name.
            Dim until = DateTime.Now.AddSeconds(5)
            While Not Process.GetProcessesByName(name).Any(Function(q) q.Id = p.Id) AndAlso DateTime.Now < until
                Threading.Thread.Sleep(20)
            End While
            Return p
        End Function
    End Module

    Public Class CadHelperTests

        <Fact>
        Public Sub OpenDocument2_opens_a_part_and_gives_readable_texts_for_a_reopen_and_a_missing_file()
            Dim part = Cad013.Part()
            Dim app As New SldWorks
            Dim sw As New SwApplication
            Dim comments = ""
            Dim doc = sw.OpenDocument2(app, part, comments)
            Assert.NotNull(doc)
            Assert.Equal("", comments)
            Assert.Same(doc, sw.OpenDocument2(app, part, comments))
            Assert.Equal("The document is already open", comments.TrimEnd())
            comments = ""
            Assert.Null(sw.OpenDocument2(app, Path.Combine(Cad013.Dir(), "missing.sldprt"), comments))
            Assert.Contains("Errors : File not found", comments)
            Assert.Equal("The file is read-only", sw.ErrorSavingFile(swFileSaveError_e.swReadOnlySaveError).TrimEnd())
        End Sub

        <Fact>
        Public Sub GetSolidWorks_checks_the_minimum_version_and_the_saved_active_part()
            Dim app As New SldWorks
            Dim sw As New SwApplication
            sw.OpenDocument2(app, Cad013.Part())
            Dim attached = app
            Assert.True(sw.GetSolidWorks(attached, SwApplication.e_swVersion.sw2013, swDocTemplateTypes_e.swDocTemplateTypePART, True, False, False))
            Assert.Same(app, attached)
            Assert.False(sw.GetSolidWorks(attached, SwApplication.e_swVersion.sw2020, swDocTemplateTypes_e.swDocTemplateTypeInContext, False, False, False))
            Assert.Null(attached)
        End Sub

        <Fact>
        Public Sub KillSolidWorks_ends_the_CAD_processes_started_after_CreateNewSolidWorks_and_spares_the_earlier_ones()
            Dim earlier = Cad013.StartProcess("SldWorks")
            Dim sw As New SwApplication
            Dim later As Process = Nothing
            Try
                sw.CreateNewSolidWorks()
                later = Cad013.StartProcess("SldWorks")
                sw.KillSolidWorks(True)
                Assert.True(later.WaitForExit(10000))
                Assert.False(earlier.HasExited)
            Finally
                earlier.Kill()
                If Not later.HasExited Then later.Kill()
            End Try
        End Sub

        <Fact>
        Public Sub The_watchdog_refuses_a_wrong_password_and_ends_the_frozen_CAD_process_it_watches()
            Cad013.Dir()
            Assert.Throws(Of Exception)(Function() New SolidWorksResponding("wrong"))
            ' Built from behind the password check, with the probe its field initializer makes.
            Dim watchdog = CType(FormatterServices.GetUninitializedObject(GetType(SolidWorksResponding)), SolidWorksResponding)
            Dim probe = Activator.CreateInstance(GetType(SolidWorksResponding).Assembly.GetType("myPDMSWManager.myPDMSolidWorks.SwResponding"), True)
            GetType(SolidWorksResponding).GetField("oSWResponding", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(watchdog, probe)
            Dim cad = Cad013.StartProcess("SldWorksFrozen")
            ' The watchdog closes the Process it is handed, so the test watches its own.
            Dim watched = Process.GetProcessById(cad.Id)
            Try
                watchdog.StartCheckingSolidworksState(New SldWorks, cad, Nothing, 1)
                Assert.True(watched.WaitForExit(60000))
                Assert.True(watchdog.IsKillSolidWorks)
            Finally
                watchdog.StopCheckingSolidworksState()
                ' Checks already running pump window messages for five seconds more; let them end first.
                Threading.Thread.Sleep(6000)
                If Not watched.HasExited Then watched.Kill()
            End Try
        End Sub

        <Fact>
        Public Sub Drawing_helpers_walk_the_sheets_from_the_first_and_export_the_BOM_tables_to_csv()
            Dim app As New SldWorks
            Dim drw As DrawingDoc = New SwApplication().OpenDocument2(app, Cad013.Drawing(Cad013.Part()))
            drw.ActivateSheet("Sheet2")
            Dim helper As New myPDMSWManager.myPDMSolidWorks.Drawing
            helper.ActivateFirstSheet(drw)
            Assert.Equal("Sheet1", CType(drw.GetCurrentSheet(), Sheet).GetName())
            Assert.Equal("Sheet2", helper.GetNextSheet(drw).GetName())
            Assert.Equal(1, helper.ExportBomTable(drw, Cad013.Dir()))
            Assert.Equal({"1;bracket"}, File.ReadAllLines(Path.Combine(Cad013.Dir(), "bracket-Sheet1-1.csv")))
        End Sub

        <Fact>
        Public Sub Document_dependencies_keep_the_full_paths_only()
            Dim asm = Cad013.Write("top.sldasm", "<Reference path=""C:\Vault\bracket.sldprt""/><Reference path=""C:\Vault\sub.sldasm""/>")
            Dim deps As String() = New SwApplication().GetAllDocumentDependencies(New SldWorks, asm)
            Assert.Equal({"C:\Vault\bracket.sldprt", "C:\Vault\sub.sldasm"}, deps)
        End Sub

        <Fact>
        Public Sub Property_names_come_from_the_CAD_programs_properties_txt_and_a_missing_file_keeps_the_list()
            Dim app As New SldWorks
            Dim folder = Path.Combine(Cad013.Dir(), "lang")
            Directory.CreateDirectory(folder)
            File.WriteAllLines(Path.Combine(folder, "properties.txt"), {"Material", "Weight"})
            app.SetUserPreferenceStringValue(25, folder)
            Dim combo As New ComboBox
            combo.Items.Add("old")
            Dim sw As New SwApplication
            sw.AddListPropertiesInCombo2(app, combo, "", True)
            Assert.Equal({"old", "Material", "Weight"}, combo.Items.Cast(Of String)().ToArray())
            sw.AddListPropertiesInCombo(New SldWorks, combo, Path.Combine(folder, "none.txt"))
            Assert.Equal(3, combo.Items.Count)
        End Sub

        <Fact>
        Public Sub Export_options_are_read_from_the_CAD_program_and_kept_through_the_options_dialog()
            Dim app As New SldWorks
            app.SetUserPreferenceToggle(323, True)
            Cad013.Dir()
            Dim options As New ucSWOptions
            Assert.True(options.LoadData(Nothing, True, 0, app, SwApplication.e_swVersion.sw2015))
            Dim saved = options.SaveData()
            Dim pdf = New Xml.Serialization.XmlSerializer(GetType(valdaRix.talriRoSolidWorks.SettingsExportPDF)).Deserialize(saved("PDF"))
            Assert.True(pdf.rdPDFInColor)
            Assert.Equal(96, pdf.rdPDFSharpenedOLEDPI)
            pdf.ApplySettings()
            Assert.Equal(96, app.GetUserPreferenceIntegerValue(535))
            app.SetUserPreferenceToggle(323, False)
            Assert.True(options.LoadData(saved, True, 0, app, SwApplication.e_swVersion.sw2015))
            pdf = New Xml.Serialization.XmlSerializer(GetType(valdaRix.talriRoSolidWorks.SettingsExportPDF)).Deserialize(options.SaveData()("PDF"))
            Assert.True(pdf.rdPDFInColor)
            Dim dialog As New swffOptionSW(SwApplication.e_swVersion.sw2015) With {.swapp = app, .stFormat = "PDF", .sOptions = saved}
            Assert.True(dialog.loadData())
            Assert.Equal("Export options", dialog.Text)
        End Sub

        <Fact>
        Public Sub The_document_manager_facade_reads_configurations_properties_and_references_without_the_CAD_program()
            Dim part = Cad013.Part()
            Dim drawing = Cad013.Drawing(part)
            Dim dm As New SWDocumentManager("key", Nothing, "")
            Assert.Equal({"Default", "Alt"}, dm.mcConfiguration.GetConfigurationNames(part))
            Assert.Equal("Steel", dm.mcProperties.GetCustomProperty(dm.mcDocument.GetDocument(part), "Material"))
            Assert.True(dm.mcDrawing.IsConfigIsUsedInDraw(drawing, "Alt", part))
            Assert.False(dm.mcDrawing.IsConfigIsUsedInDraw(drawing, "Default", part))
            Dim sheets As List(Of ClDmDrawing.SheetFormat) = Nothing
            Assert.True(dm.mcDrawing.GetSizeSheets(drawing, sheets))
            Assert.Equal({"Sheet1", "Sheet2"}, sheets.Select(Function(s) s.name).ToArray())
            Assert.Equal({0.42, 0.297, 0.297, 0.21}, {sheets(0).sheetWidth, sheets(0).sheetHeight, sheets(1).sheetWidth, sheets(1).sheetHeight})
            Dim refs = dm.mcDrawing.GetReferencedDocumentsInDrawing(drawing)
            Assert.Equal(part, CType(refs(1), SolidWorks.Interop.swdocumentmgr.SwDMDocument13).FullName)
            Dim openError As SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError
            Assert.Null(dm.mcDocument.GetDocument(Path.Combine(Cad013.Dir(), "missing.sldprt"), True, openError))
            Assert.Equal(SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFileNotFound, openError)
        End Sub

        <Fact>
        Public Sub Model_helpers_count_assembly_levels_keep_the_top_level_and_find_the_first_feature_by_name()
            Dim part = Cad013.Part()
            Dim subAsm = Cad013.Write("sub.sldasm", "<Configuration name=""Default"" active=""true""/><Reference path=""" & part & """/>")
            Dim top = Cad013.Write("levels.sldasm", "<Configuration name=""Default"" active=""true""/><Reference path=""" & subAsm & """/><Reference path=""" & part & """/>" &
                                   "<Feature name=""Origin"" type=""OriginProfileFeature""/><Feature name=""Mate1"" type=""MateCoincident""/>")
            Dim doc As ModelDoc2 = New SwApplication().OpenDocument2(New SldWorks, top)
            Dim helper As New myPDMSWManager.myPDMSolidWorks.Assembly(Nothing)
            Assert.Equal(2, helper.GetAssemblyLevelCount(doc))
            Assert.Equal(2, helper.GetComponentsInCollection(doc, False).Count)
            Assert.Equal(3, helper.GetComponentsInCollection(doc, True).Count)
            Assert.Equal("Origin", New myPDMSWManager.myPDMSolidWorks.Feature().GetFeatureByName(doc, "Origin").Name)
        End Sub

        <Fact>
        Public Sub Raster_export_settings_for_the_current_sheet_only_apply_as_the_current_sheet()
            Dim app As New SldWorks
            app.SetUserPreferenceToggle(405, True)
            rd_Global.swApp = app
            Dim tif As New SettingsExportTIFPSDJPG
            tif.ReadSettings()
            tif.rdTIFPSDJPGAllSheets = False
            tif.rdTIFPSDJPGCurrentSheet = True
            tif.ApplySettings()
            Assert.False(app.GetUserPreferenceToggle(405))
        End Sub

        <Fact>
        Public Sub A_document_saved_by_the_2015_program_reads_its_version_name()
            Dim dm As New SWDocumentManager("key", Nothing, "")
            Assert.Equal("SolidWorks 2015", dm.mcDocument.GetFileVersionNameByPathName(Cad013.Part()))
        End Sub
    End Class
End Namespace

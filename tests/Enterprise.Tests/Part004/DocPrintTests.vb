Imports System.IO
Imports System.Runtime.Serialization
Imports DocPrinter.DocPrint
Imports SolidWorks.Interop.sldworks
Imports Xunit

Namespace Part004

    ''' <summary>
    ''' The print engine as PrintDoc.DoWork makes it, from behind the password checks of 013 and 016:
    ''' the task's settings, the shared Standard and a CAD program of the stand-in already running.
    ''' </summary>
    Friend Class Print004
        Public ReadOnly App As New SldWorks
        Public ReadOnly Settings As New DocPrintTaskConfigData.SettingsPrintSW
        Public ReadOnly Engine As ClPrintSW

        Sub New()
            Part013.Cad013.Dir()
            Dim sw = CType(FormatterServices.GetUninitializedObject(GetType(myPDMSWManager.myPDMSolidWorks.SolidWorks)), myPDMSWManager.myPDMSolidWorks.SolidWorks)
            sw.mcSolidWorks = New myPDMSWManager.myPDMSolidWorks.Application
            sw.mcDrawing = New myPDMSWManager.myPDMSolidWorks.Drawing
            Engine = CType(FormatterServices.GetUninitializedObject(GetType(ClPrintSW)), ClPrintSW)
            SetField("myPDMStandard", Part016.Std016.Create())
            SetField("myCADSolidWorks", sw)
            Engine.AllSettings = Settings
            Engine.g_swApp = App
        End Sub

        Sub SetField(ByVal name As String, ByVal value As Object)
            GetType(ClPrintSW).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Engine, value)
        End Sub

        ''' <summary>A drawing whose sheets have the given paper sizes and sides in metres.</summary>
        Function Drawing(ParamArray sheets() As String) As String
            Dim body = String.Join("", sheets.Select(Function(s, i) "<Sheet name=""Sheet" & (i + 1) & """ " & s & "/>"))
            Return Part013.Cad013.Write("plan" & Guid.NewGuid().ToString("N") & ".slddrw", body)
        End Function
    End Class

    Public Class DocPrintTests

        <Fact>
        Public Sub The_task_panel_keeps_its_choices_and_the_print_settings_and_names_the_context_menu_after_the_task()
            Dim config As New DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
            config.Configuration.AddMenuEntry = True
            config.Configuration.GetRefVersion = True
            config.Configuration.oOptionsPrintSolidWorks.PrintersListOne = "PDF"
            config.Configuration.oOptionsPrintSolidWorks.PrinterSetting = New MemoryStream(Text.Encoding.UTF8.GetBytes("<Printers/>"))
            Dim stored = ""
            Assert.True(config.SaveConfigurationToConfigString(stored))

            Dim panel As New ucDocPrintOptions
            panel.LoadData(stored, Part016.Vault016.NewVault(), Part016.Std016.Create(), "Plans")
            Assert.True(panel.IsContextMenuActive)
            Assert.Equal("DocPrinter-Plans", panel.getNameContextMenu)

            Dim back As New DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
            Assert.True(back.LoadConfigurationFromConfigString(panel.StoreData()))
            Assert.True(back.Configuration.GetRefVersion)
            Assert.True(back.Configuration.blGenerateSW)
            Assert.Equal("PDF", back.Configuration.oOptionsPrintSolidWorks.PrintersListOne)
            Assert.Equal("<Printers/>", New StreamReader(back.Configuration.oOptionsPrintSolidWorks.PrinterSetting).ReadToEnd())
        End Sub

        <Fact>
        Public Sub A_part_gets_its_properties_updated_before_it_is_printed_and_closed()
            Dim p As New Print004()
            Dim part = Part013.Cad013.Part()
            Dim doc = CType(p.App.OpenDoc6(part, 1, 0, "", 0, 0), ModelDoc2)
            p.Settings.UpdateProperties = True
            p.Settings.UpdatePropertiesList = New List(Of String()) From {({"Material copy", "$Material"}), ({"Name", "07@Windows"}), ({"Checked", "OK"})}
            Assert.True(p.Engine.SWGenerate(part, "", ""))
            Assert.Equal("Steel", doc.CustomInfo2("", "Material copy"))
            Assert.Equal("bracket", doc.CustomInfo2("", "Name"))
            Assert.Equal("OK", doc.CustomInfo2("", "Checked"))
            Assert.Null(p.App.ActiveDoc)
        End Sub

        <Fact>
        Public Sub A_property_copied_from_a_property_the_part_lacks_is_written_empty()
            Dim p As New Print004()
            Dim part = Part013.Cad013.Part()
            Dim doc = CType(p.App.OpenDoc6(part, 1, 0, "", 0, 0), ModelDoc2)
            p.Settings.UpdateProperties = True
            p.Settings.UpdatePropertiesList = New List(Of String()) From {({"Finish copy", "$Finish"})}
            Assert.True(p.Engine.SWGenerate(part, "", ""))
            Assert.Equal("", doc.CustomInfo2("", "Finish copy"))
        End Sub

        <Fact>
        Public Sub Sheets_are_chosen_by_the_numbers_given_all_or_the_active_one()
            Dim s = New Print004().Settings
            s.PrintAllSheets = False
            s.PrintNumberSheet = True
            s.PrintValueNumberSheet = "1,3"
            Dim engine = New Print004().Engine
            engine.AllSettings = s
            Assert.True(engine.GetPrintThisSheet(3, "Sheet1", "Sheet3"))
            Assert.False(engine.GetPrintThisSheet(13, "Sheet1", "Sheet13"))
            Assert.False(engine.GetPrintThisSheet(2, "Sheet1", "Sheet2"))
            s.PrintActiveSheet = True
            Assert.True(engine.GetPrintThisSheet(2, "Sheet2", "Sheet2"))
        End Sub

        <Fact>
        Public Sub A_sheet_of_its_own_size_takes_the_format_of_the_mapping_and_a_reduction_thickens_the_lines()
            Dim p As New Print004()
            Dim drw = CType(p.App.OpenDoc6(p.Drawing("paper=""12"" width=""0.421"" height=""0.296""", "paper=""12"" width=""0.297"" height=""0.420""",
                                                     "paper=""12"" width=""0.5"" height=""0.5""", "paper=""10"" width=""0.841"" height=""0.594"""), 3, 0, "", 0, 0), DrawingDoc)
            Dim sheet = Function(n As String) As Sheet
                            drw.ActivateSheet(n)
                            Return CType(drw.GetCurrentSheet(), Sheet)
                        End Function
            Dim weight = Function(n As Integer) As Double
                             Dim low, current, high As Double
                             drw.Extension.GetUserPreferenceDoubleValueRange(n, low, current, high)
                             Return current
                         End Function
            Assert.Equal(frmDocPrintOptionSW.enFormatSize.A3, p.Engine.GetFormatSizeName(sheet("Sheet1")))
            Assert.Equal(frmDocPrintOptionSW.enFormatSize.A3, p.Engine.GetFormatSizeName(sheet("Sheet2")))
            Assert.Equal(frmDocPrintOptionSW.enFormatSize.Other, p.Engine.GetFormatSizeName(sheet("Sheet3")))
            ' An A1 sheet printed on A3 (the second format of the list).
            p.Settings.PrintToFormat = True
            p.Settings.PrintToFormatIndex = 1
            p.Engine.SetThickness(sheet("Sheet4"), frmDocPrintOptionSW.enFormatSize.A1, frmDocPrintOptionSW.enFormatSize.A3)
            Assert.Equal(0.00036, weight(48), 6)
            Assert.Equal(0.004, weight(55), 6)
            p.Settings.ReducePrinter = True
            Assert.Equal(frmDocPrintOptionSW.enFormatSize.A3, p.Engine.GetFormatSizeName(sheet("Sheet4")))
        End Sub

        <Fact>
        Public Sub A_line_weight_missing_from_the_saved_mapping_leaves_the_others_on_their_own_weights()
            Dim p As New Print004()
            Dim drw = CType(p.App.OpenDoc6(p.Drawing("paper=""10"" width=""0.841"" height=""0.594"""), 3, 0, "", 0, 0), DrawingDoc)
            ' The saved widths of an A1 sheet printed on A3 give no value for the first weight, Thin.
            p.Settings.MappingFormat_MappingFormatWidth = New MemoryStream(Text.Encoding.UTF8.GetBytes(
                "<Formats><Format Name=""A1""><Convert Size=""A1-&gt;A3""><Normal>0.5</Normal><Thick6>4</Thick6></Convert></Format></Formats>"))
            p.Engine.SetThickness(CType(drw.GetCurrentSheet(), Sheet), frmDocPrintOptionSW.enFormatSize.A1, frmDocPrintOptionSW.enFormatSize.A3)
            Dim low, current, high As Double
            drw.Extension.GetUserPreferenceDoubleValueRange(49, low, current, high)
            Assert.Equal(0.0005, current, 6)
            drw.Extension.GetUserPreferenceDoubleValueRange(55, low, current, high)
            Assert.Equal(0.004, current, 6)
        End Sub

        <Fact>
        Public Sub The_settings_stay_saveable_after_the_mapping_dialogs_are_opened_and_closed_unsaved()
            Dim config As New DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
            config.Configuration.oOptionsPrintSolidWorks.PrintersListOne = "PDF"
            Using sizes As New frmMappingSizes(Part016.Std016.Create(), config)
                sizes.Show()
                sizes.Close()
            End Using
            Using widths As New frmMappingWidth(Part016.Std016.Create(), config)
                widths.Show()
                widths.Close()
            End Using
            Dim stored = ""
            Assert.True(config.SaveConfigurationToConfigString(stored))
            Dim back As New DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
            Assert.True(back.LoadConfigurationFromConfigString(stored))
            Assert.Equal("PDF", back.Configuration.oOptionsPrintSolidWorks.PrintersListOne)
        End Sub

        <Fact>
        Public Sub The_standard_line_width_conversion_turned_off_can_be_turned_on_again()
            Dim config As New DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
            config.Configuration.oOptionsPrintSolidWorks.MappingFormat_ConvertWidth = False
            Using dialog As New frmMappingWidth(Part016.Std016.Create(), config)
                dialog.Show()
                CType(dialog.Controls.Find("swfcbConvertWidth", True).Single(), Windows.Forms.CheckBox).Checked = True
                CType(dialog.Controls.Find("swfbSavePrinterFormats", True).Single(), Windows.Forms.Button).PerformClick()
            End Using
            Assert.True(config.Configuration.oOptionsPrintSolidWorks.MappingFormat_ConvertWidth)
        End Sub

        <Fact>
        Public Sub Each_file_of_the_task_is_printed_by_its_kind_and_reported_in_its_group()
            Dim p As New Print004()
            Dim vault = Part016.Vault016.NewVault()
            Dim part = Part016.Vault016.AddFile(vault, "bracket.sldprt")
            Dim text = Part016.Vault016.AddFile(vault, "notes.txt")
            Dim std = Part016.Std016.Create()
            Dim options As New myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
            ' The task as 017 builds it; its start stops at 013's password check and the test goes on behind it.
            Dim task As New PrintDoc(vault, New EPDM.Interop.epdm.EdmCmd, std, "", "", options, options)
            Dim config As New DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
            GetType(PrintDoc).GetField("_getOptions", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(task, config)
            Dim printFile = GetType(PrintDoc).GetMethod("PrintFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim ok As New myPDMStandard2013.myPDMReport.MyReportGroup("", 0, "ok", Nothing)
            Dim failed As New myPDMStandard2013.myPDMReport.MyReportGroup("", 1, "failed", Nothing)
            Dim other As New myPDMStandard2013.myPDMReport.MyReportGroup("", 2, "other", Nothing)
            Dim run = Function(f As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile) CBool(printFile.Invoke(task, {f, p.Engine, ok, failed, other}))
            Assert.True(run(part))
            Assert.True(run(text))
            config.Configuration.blGenerateSW = False
            Assert.False(run(part))
            Assert.Equal(1, ok.GetItems.Count)
            Assert.Equal(1, other.GetItems.Count)
            Assert.Equal(1, failed.GetItems.Count)
        End Sub
        <Fact>
        Public Sub A_file_the_task_may_not_print_goes_to_the_failure_state_and_the_user_who_launched_it_is_told()
            Dim vault = Part016.Vault016.NewVault()
            Dim std = Part016.Std016.Create()
            Dim part = Part016.Vault016.AddFile(vault, "bracket.sldprt")
            Dim target As String = Nothing
            Dim taskOptions = Part016.Task016.FailureNotice(vault, std, "Not printed |I#name|", target)
            ' The task as 017 builds it; its start stops at 013's password check and the test goes on behind it.
            Dim task As New PrintDoc(vault, New EPDM.Interop.epdm.EdmCmd, std, "", "", New myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), taskOptions)
            Dim config As New DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
            config.Configuration.blGenerateSW = False
            GetType(PrintDoc).GetField("_getOptions", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(task, config)
            task.UserToLaunchTaskID = CType(vault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser().ID
            ' The run's report stops at 016's password check, which the task's caller passes.
            Assert.False(task.DoWork(New List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile) From {part}, ""))
            part.File.Refresh()
            Assert.Equal(target, part.File.CurrentState.Name)
            Dim message = XDocument.Load(Path.Combine(vault.RootFolderPath, "vault.pdm.xml")).Root.Element("messages").Elements("message").Single()
            Assert.Equal("Not printed bracket", message.@subject)
        End Sub

        <Fact>
        Public Sub A_sheet_format_finds_its_printer_and_paper_in_the_saved_printer_settings()
            Dim p As New Print004()
            ' The per-format store as the print dialog's save buttons write it (the dialog hosts a WPF title: not loaded here).
            Dim s = p.Settings
            s.OnlyOnePrinter = False
            s.PrinterSetting = New MemoryStream(Text.Encoding.UTF8.GetBytes(
                "<XML><Settings name=""A3""><swfcbPrintersListThis.Text>Plotter</swfcbPrintersListThis.Text></Settings>" &
                "<PrinterFormat name=""Plotter""><swfcbFormatA4.Format>9</swfcbFormatA4.Format></PrinterFormat></XML>"))
            Assert.Equal("Plotter", p.Engine.GetXMLPrinterSetting("Settings", "a3", "swfcbPrintersListThis.Text"))
            Assert.Equal("", p.Engine.GetXMLPrinterSetting("Settings", "A1", "swfcbPrintersListThis.Text"))
            Assert.Equal(9, p.Engine.GetInfosByPrinter("Plotter", frmDocPrintOptionSW.enFormatSize.A4))
            Assert.Equal(8, p.Engine.GetInfosByPrinter("Plotter", frmDocPrintOptionSW.enFormatSize.A1))
            ' No printer of that name here: the sheet is reported as not printed.
            Dim doc = CType(p.App.OpenDoc6(p.Drawing("paper=""12"" width=""0.42"" height=""0.297"""), 3, 0, "", 0, 0), ModelDoc2)
            Assert.Equal(0, p.Engine.PrintThisSheet(doc, CType(CType(doc, DrawingDoc).GetCurrentSheet(), Sheet), 1, Nothing))
        End Sub

        <Fact>
        Public Sub The_format_table_and_tolerance_saved_in_the_mapping_dialog_decide_the_format_of_a_sheet()
            Dim p As New Print004()
            Dim config As New DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
            Dim drw = CType(p.App.OpenDoc6(p.Drawing("paper=""12"" width=""0.5"" height=""0.3"""), 3, 0, "", 0, 0), DrawingDoc)
            Dim sheet = CType(drw.GetCurrentSheet(), Sheet)
            p.Engine.AllSettings = config.Configuration.oOptionsPrintSolidWorks
            Assert.Equal(frmDocPrintOptionSW.enFormatSize.Other, p.Engine.GetFormatSizeName(sheet))
            Using dialog As New frmMappingSizes(Part016.Std016.Create(), config)
                dialog.Show()
                Dim grid = CType(dialog.Controls.Find("swfdgvFormats", True).Single(), Windows.Forms.DataGridView)
                CType(grid.DataSource, Data.DataSet).Tables("Format").Select("Name='A3'")(0)("Width") = 500
                CType(dialog.Controls.Find("swfnudToleranceValue", True).Single(), Windows.Forms.NumericUpDown).Value = 5
                CType(dialog.Controls.Find("swfbSavePrinterFormats", True).Single(), Windows.Forms.Button).PerformClick()
                dialog.Close()
            End Using
            Assert.Equal(5D, config.Configuration.oOptionsPrintSolidWorks.MappingFormat_ToleranceValue)
            Assert.Equal(frmDocPrintOptionSW.enFormatSize.A3, p.Engine.GetFormatSizeName(sheet))
        End Sub
    End Class
End Namespace

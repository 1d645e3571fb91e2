Imports System.IO
Imports DocPublication_2014
Imports DocPublication_2014.DocPublication
Imports DocPrinter.DocPrint
Imports Xunit

Namespace Part005

    Public Class RuleTests

        <Fact>
        Public Sub TheOptionPageKeepsTheMenuEntryAndRulesOfTheOptionString()
            Dim page As New ucDocPublicationOptions
            page.LoadData(Pub005.Options(Sub(c)
                                             c.AddMenuEntry = True
                                             c.StNameMenuEntry = "Publish"
                                             c.PDFDirectory = "out"
                                         End Sub), Part016.Vault016.NewVault(), Part016.Std016.Create(), "Task", "")
            Assert.True(page.IsContextMenuActive())
            Assert.Equal("Publish", page.getNameContextMenu())
            Assert.True(page.IsRuleExist())
            CType(page.Controls.Find("swcbGenerateOffice", True).Single(), Windows.Forms.CheckBox).Checked = True
            Dim back As New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
            back.LoadConfigurationFromConfigString(page.StoreData())
            Assert.True(back.Configuration.blGenerateOffice)
            Assert.Equal("Publish", back.Configuration.StNameMenuEntry)
            Assert.Equal("out", back.Configuration.lstExportPath.Single().Path_Directory)
        End Sub

        <Fact>
        Public Sub AnOldOptionStringIsUpgradedToItsFlagFormatAndFolderRules()
            Dim old = Pub005.Options(Sub(c)
                                         c.tasGenrationMethode = eTaskGenerateMethode.SolidWorks
                                         c.tefExportFormat = DocPublicationTaskConfigData.ExportFormat.dxf
                                         c.PDFDirectory = "out"
                                         c.SecondaryPDFDirectory = "copy"
                                         c.OverWriteOldVersion = True
                                     End Sub)
            Dim mng As New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
            Assert.True(mng.LoadConfigurationFromConfigString(old))
            mng.Configuration.ConvertOldOptionsFormat()
            Assert.True(mng.Configuration.blGenerateSW)
            Assert.Equal({"Dxf (*.dxf)"}, mng.Configuration.GetListFormatExport())
            Dim rules = mng.Configuration.ConvertOptionToSettingsExportPath()
            Assert.Equal({"copy", "out"}, rules.Select(Function(r) r.Path_Directory).OrderBy(Function(d) d))
            Assert.All(rules, Sub(r) Assert.Equal(DocPublicationTaskConfigData.enmReplaceType.Replace, r.OverWriteOldVersion))
            ' Upgraded once: a later choice is kept.
            mng.Configuration.StListExportSW = "PDF (*.pdf)"
            mng.Configuration.ConvertOldOptionsFormat()
            Assert.Equal("PDF (*.pdf)", mng.Configuration.StListExportSW)
        End Sub

        <Fact>
        Public Sub AnOldOptionStringThatGeneratedWithDraftSightStillDoesAfterTheUpgrade()
            Dim old = Pub005.Options(Sub(c) c.tasGenrationMethode = eTaskGenerateMethode.DrafSight)
            Dim mng As New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
            Assert.True(mng.LoadConfigurationFromConfigString(old))
            mng.Configuration.ConvertOldOptionsFormat()
            Assert.True(mng.Configuration.blGenerateDrafsight)
        End Sub

        <Fact>
        Public Sub APngFormatChosenInTheFormatDialogIsStillChosenWhenTheDialogOpensAgain()
            Dim mng As New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
            For Each run In {1, 2}
                Using dialog As New swfAddFormat(Part016.Std016.Create())
                    dialog.loadData(mng)
                    dialog.Show()
                    Windows.Forms.Application.DoEvents()
                    Dim formats = CType(dialog.Controls.Find("swflvExportFormats", True).Single(), Windows.Forms.ListView)
                    If run = 1 Then formats.Items.Cast(Of Windows.Forms.ListViewItem)().Single(Function(i) i.Text = "PNG (*.png)").Checked = True
                    mng = dialog.getOptionsFormat
                    dialog.Close()
                End Using
            Next
            Assert.Contains("PNG (*.png)", mng.Configuration.StListExportSW.Split("|"c))
        End Sub

        <Fact>
        Public Sub TheCadOptionDialogKeepsTheLayersAndTheCardVariablesThatSwitchThem()
            Dim mng As New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
            Dim vault = Part016.Vault016.NewVault()
            Using dialog As New swffOptionPDF
                dialog.EnTypeOption = swffOptionPDF.enmTypeOption.SolidWorks
                ' loadData stops at 016's password check in its name-pattern control: the dialog's state as loadData leaves it.
                For Each f In {"rtcmTaskConfigMng", "myCADStandard", "edmVault"}
                    GetType(swffOptionPDF).GetField(f, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(dialog, If(f = "edmVault", CObj(vault), If(f = "myCADStandard", CObj(Part016.Std016.Create()), mng)))
                Next
                CType(dialog.Controls.Find("swfcbGenerateByLayer", True).Single(), Windows.Forms.CheckBox).Checked = True
                CType(dialog.Controls.Find("swfdgvMappingVar", True).Single(), Windows.Forms.DataGridView).Rows.Add("CutOn", "Cut")
                Dim sw = dialog.getOptionsFormat.Configuration.oOptionsSolidWorks
                Assert.True(sw.GenerateByLayer)
                Assert.Equal({"CutOn", "Cut"}, sw.LayerMappingVar_Items.Single())
            End Using
        End Sub

        <Fact>
        Public Sub SheetModesComeFromTheToolThenTheTaskThenSeparateSheet()
            Dim c As New DocPublicationTaskConfigData With {.PDF_MultipleSheets = -1, .PDF_MultipleSheets_Excel = -1, .SeparateSheet = True}
            Assert.Equal(CInt(eTaskGenerateMultiSheetMethodePDF.GeneratePDF_MultiSheet_MultipleFile), c.GetOptionMultiSheets(eTaskGenerateMethode.Excel))
            c.SeparateSheet = False
            Assert.Equal(CInt(eTaskGenerateMultiSheetMethodePDF.GeneratePDF_MultiSheet_OneFile), c.GetOptionMultiSheets(eTaskGenerateMethode.Excel))
            c.PDF_MultipleSheets = 3
            Assert.Equal(3, c.GetOptionMultiSheets(eTaskGenerateMethode.Excel))
            c.PDF_MultipleSheets_Excel = 0
            Assert.Equal(0, c.GetOptionMultiSheets(eTaskGenerateMethode.Excel))
            Assert.Equal(0, c.GetOptionMultiSheets(eTaskGenerateMethode.Word))
        End Sub

        <Fact>
        Public Sub AnOutputNameTakesCardValuesReplacesForbiddenCharactersAndAddsTheSheetSuffix()
            Dim vault = Part016.Vault016.NewVault()
            Dim file = Pub005.AddFile(vault, Part013.Cad013.Part())
            Dim fields As New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(file.File, file.ParentFolder, "")
            Dim rule As New DocPublicationTaskConfigData.SettingsExportPath With {
                .Path_Directory = "out", .Path_FileName = "|I#name|:A",
                .Path_FormatExtension = DocPublicationTaskConfigData.enmFormatExtension.Minuscule}
            Dim target = rule.GetFinallyPath(fields, "PDF", "-02", "", Part016.Std016.Create(), "-")
            Assert.Equal(Path.GetFullPath(Path.Combine("out", "bracket-A-02.pdf")), target)
        End Sub

        <Fact>
        Public Sub ACadFileIsLeftAsItIsWhenCadConversionIsOff()
            Dim vault = Part016.Vault016.NewVault()
            Dim file = Pub005.AddFile(vault, Part013.Cad013.Part())
            Dim outDir = "pub005-" & Guid.NewGuid().ToString("N")
            Dim engine = Pub005.NewEngine(vault, Pub005.Options(Sub(c) c.blGenerateOffice = True))
            engine.Convert(file, Path.Combine(outDir, "bracket.pdf"))
            engine.Dispose()
            Assert.False(Directory.Exists(outDir))
            Assert.Equal(myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.NoOperation, file.Status)
        End Sub

    End Class

End Namespace

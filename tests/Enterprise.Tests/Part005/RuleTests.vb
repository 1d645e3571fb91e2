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

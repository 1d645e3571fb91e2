Imports System.IO
Imports System.Text.RegularExpressions
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports Xunit

Namespace Part016

    Public Class FieldConverterTests

        <Fact>
        Public Sub FieldsOfAPatternAreReplacedByTheFileValues()
            Dim vault = Vault016.NewVault()
            Dim f = Vault016.AddFile(vault, "PART-7.txt")
            Dim vars As IEdmEnumeratorVariable5 = f.File.GetEnumeratorVariable()
            vars.SetVar("Number", "@", "N-42")
            vars.CloseFile(True)
            Dim converter As New FieldConverter2(f.File, f.ParentFolder, "@")
            Dim result = Regex.Replace("|Number|_|I#name|.pdf", "[|]{1}([^|]*)[|]{1}", AddressOf converter.matchEvaluatorFunction)
            Assert.Equal("N-42_PART-7.pdf", result)
            ' Literal text and an unknown variable.
            Assert.Equal("rev-", Regex.Replace("|C#rev|-|Missing|", "[|]{1}([^|]*)[|]{1}", AddressOf converter.matchEvaluatorFunction))
        End Sub

    End Class

    Public Class TranslationTests

        <Fact>
        Public Sub FormControlsTakeTheTextsOfTheirLanguage()
            Dim s = Std016.Create(0)
            Dim nls = Path.Combine(Std016.NewFolder(), "NLSTest.xml")
            File.WriteAllText(nls, "<NLS><Translations>" &
                "<Translation Label=""frmTest.lblVault.Text""><fr>Coffre</fr><en>Vault</en></Translation>" &
                "<Translation Label=""frmTest.chkAll.Text""><fr></fr><en>All files</en></Translation>" &
                "</Translations></NLS>")
            Assert.True(s.mcmyCAD.LoadXmlFromPath(nls))
            Using frm As New Form With {.Name = "frmTest"}
                Dim lbl As New Label With {.Name = "lblVault", .Text = "?"}
                Dim chk As New CheckBox With {.Name = "chkAll", .Text = "?"}
                frm.Controls.Add(lbl)
                frm.Controls.Add(chk)
                s.mcmyCAD.TraductionsForm(frm, frm)
                Assert.Equal("Coffre", lbl.Text)
                Assert.Equal("All files", chk.Text)
            End Using
        End Sub

    End Class

End Namespace

Namespace Part016

    Public Class CommandAndTaskTests

        <Fact>
        Public Sub AMenuCommandGivesTheFileItNames()
            Dim vault = Vault016.NewVault()
            Dim f = Vault016.AddFile(vault, "BASE-1.txt")
            Dim data As New EPDM.Interop.epdm.EdmCmdData With {.mlObjectID1 = f.File.ID, .mlObjectID3 = f.ParentFolder.ID}
            Dim found = New ePDMManagement(vault).GetePDMFileFromCommandData(EPDM.Interop.epdm.EdmCmdType.EdmCmd_Menu, data)
            Assert.Equal("BASE-1.txt", found.Name)
            Assert.Equal(f.FullPath, found.FullPath)
            Assert.Null(New ePDMManagement(vault).GetePDMFileFromCommandData(EPDM.Interop.epdm.EdmCmdType.EdmCmd_CardButton, data))
        End Sub

        <Fact>
        Public Sub ToolSettingsAreCopiedIntoATaskFile()
            Dim s = Std016.Create()
            Dim folder = Std016.NewFolder()
            Dim settings = Path.Combine(folder, "DataSettings.xml")
            s.mcmyCAD.SaveXMLSetting("Settings", "swfcbStatTools.Checked", "False", "", "", "", settings)
            Dim task = Path.Combine(folder, "Task.xml")
            s.mcTaskPlanner.SaveXMLFile(task, "Files", "File1", "A.sldprt")
            s.mcTaskPlanner.CopyOptionSettingToolsInTask("PDMCheck", task, settings)
            Assert.Equal("A.sldprt", s.mcTaskPlanner.GetXMLFile(task, "Files", "File1"))
            Assert.Equal("False", s.mcTaskPlanner.GetXMLFile(task, "SettingTools/Settings", "swfcbStatTools.Checked"))
            Assert.Equal("none", s.mcTaskPlanner.GetXMLFile(task, "Files", "File2", "none"))
        End Sub

    End Class

End Namespace
